' Stands in for DevExpress (XtraEditors.Controls, Mask, Repository): editor settings shared by standalone and in-place editors.
Imports System.Collections.ObjectModel

Namespace DevExpress.XtraEditors.Controls
    Public Enum BorderStyles
        NoBorder
        Simple
        Flat
        HotFlat
        UltraFlat
        Style3D
        Office2003
        [Default]
    End Enum
    Public Enum ButtonPredefines
        Glyph
        Close
        Right
        Left
        Up
        Down
        Ellipsis
        Combo
        SpinUp
        SpinDown
        DropDown
    End Enum
    Public Enum TextEditStyles
        Standard
        DisableTextEditor
        HideTextEditor
    End Enum
    Public Enum PictureSizeMode
        Clip
        Stretch
        Zoom
        Squeeze
    End Enum

    Public Class EditorButton
        Public Property Kind As ButtonPredefines = ButtonPredefines.Ellipsis
        Public Property Caption As String = ""
        Public Property Width As Integer = -1
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        Public Property IsLeft As Boolean
        Public Property ImageLocation As ImageLocation
        Public Property Image As Image
        Public Property Tag As Object
        Public Sub New()
        End Sub
        Public Sub New(ByVal kind As ButtonPredefines)
            Me.Kind = kind
        End Sub
        Public Sub New(ByVal kind As ButtonPredefines, ByVal caption As String, ByVal width As Integer, ByVal enabled As Boolean, ByVal visible As Boolean, ByVal isLeft As Boolean, ByVal imageLocation As ImageLocation, ByVal image As Image)
            Me.Kind = kind : Me.Caption = caption : Me.Width = width : Me.Enabled = enabled
            Me.Visible = visible : Me.IsLeft = isLeft : Me.ImageLocation = imageLocation : Me.Image = image
        End Sub
    End Class

    ' A collection that tells its owner when it changes.
    Public Class NotifyCollection(Of T)
        Inherits Collection(Of T)
        Friend Changed As Action
        Public Sub AddRange(ByVal list As IEnumerable(Of T))
            For Each i In list
                Items.Add(i)
            Next
            Changed?.Invoke()
        End Sub
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            MyBase.InsertItem(index, item) : Changed?.Invoke()
        End Sub
        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index) : Changed?.Invoke()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems() : Changed?.Invoke()
        End Sub
        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As T)
            MyBase.SetItem(index, item) : Changed?.Invoke()
        End Sub
    End Class

    Public Class EditorButtonCollection
        Inherits NotifyCollection(Of EditorButton)
    End Class
    Public Class ComboBoxItemCollection
        Inherits NotifyCollection(Of Object)
    End Class

    Public Class ButtonPressedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Button As EditorButton
        Public Sub New(ByVal button As EditorButton)
            Me.Button = button
        End Sub
    End Class
    Public Delegate Sub ButtonPressedEventHandler(ByVal sender As Object, ByVal e As ButtonPressedEventArgs)

    Public Class LookUpColumnInfo
        Public Property FieldName As String
        Public Property Caption As String
        Public Property Width As Integer
        Public Sub New()
        End Sub
        Public Sub New(ByVal fieldName As String, ByVal caption As String)
            Me.FieldName = fieldName : Me.Caption = caption
        End Sub
        Public Sub New(ByVal fieldName As String, ByVal caption As String, ByVal width As Integer)
            Me.New(fieldName, caption) : Me.Width = width
        End Sub
    End Class
    Public Class LookUpColumnInfoCollection
        Inherits NotifyCollection(Of LookUpColumnInfo)
    End Class

    Public Class RadioGroupItem
        Public Property Value As Object
        Public Property Description As String = ""
        Public Sub New()
        End Sub
        Public Sub New(ByVal value As Object, ByVal description As String)
            Me.Value = value : Me.Description = description
        End Sub
    End Class
    Public Class RadioGroupItemCollection
        Inherits NotifyCollection(Of RadioGroupItem)
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Mask
    Public Enum MaskType
        None
        DateTime
        Numeric
        RegEx
        Simple
    End Enum
    Public Class MaskProperties
        Public Property MaskType As MaskType = MaskType.None
        Public Property UseMaskAsDisplayFormat As Boolean
        ' Whether a typed character may go into a field with this mask.
        Friend Function Accepts(ByVal c As Char) As Boolean
            If Char.IsControl(c) Then Return True
            Select Case MaskType
                Case MaskType.Numeric : Return Char.IsDigit(c) OrElse ".,-".IndexOf(c) >= 0
                Case MaskType.DateTime : Return Char.IsDigit(c) OrElse "/-.: APMapm".IndexOf(c) >= 0
            End Select
            Return True
        End Function
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Repository
    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize
        Public Event EditValueChanged As EventHandler
        Public Event Click As EventHandler
        Friend Changed As Action
        Private ro As Boolean
        Public Property Name As String = ""
        Public Property AutoHeight As Boolean = True
        Public ReadOnly Property Appearance As New Utils.AppearanceObject
        Public Property [ReadOnly] As Boolean
            Get
                Return ro
            End Get
            Set(ByVal value As Boolean)
                ro = value : OnChanged()
            End Set
        End Property
        Protected Sub OnChanged()
            Changed?.Invoke()
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
        Friend Sub RaiseEditValueChanged(ByVal sender As Object)
            RaiseEvent EditValueChanged(sender, EventArgs.Empty)
        End Sub
        Friend Sub RaiseClick(ByVal sender As Object)
            RaiseEvent Click(sender, EventArgs.Empty)
        End Sub
        ' Text shown for a value when this item edits it in a cell.
        Friend Overridable Function GetDisplayText(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            Return value.ToString()
        End Function
        ' Makes an editor driven by this item (used in bars and cells).
        Friend Overridable Function CreateEditor() As BaseEdit
            Dim e As New TextEdit
            e.SetProperties(Me)
            Return e
        End Function
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem
        Private pc As Char
        Public ReadOnly Property Mask As New Global.DevExpress.XtraEditors.Mask.MaskProperties
        Public Property PasswordChar As Char
            Get
                Return pc
            End Get
            Set(ByVal value As Char)
                pc = value : OnChanged()
            End Set
        End Property
    End Class

    Public Class RepositoryItemMemoEdit
        Inherits RepositoryItemTextEdit
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit
        Public Event ButtonClick As Controls.ButtonPressedEventHandler
        Public Event ButtonPressed As Controls.ButtonPressedEventHandler
        Private tes As Controls.TextEditStyles
        Public ReadOnly Property Buttons As New Controls.EditorButtonCollection
        Public Sub New()
            Buttons.Changed = AddressOf OnChanged
            Buttons.Add(New Controls.EditorButton(DefaultButtonKind))
        End Sub
        Protected Overridable ReadOnly Property DefaultButtonKind As Controls.ButtonPredefines
            Get
                Return Controls.ButtonPredefines.Ellipsis
            End Get
        End Property
        Public Property TextEditStyle As Controls.TextEditStyles
            Get
                Return tes
            End Get
            Set(ByVal value As Controls.TextEditStyles)
                tes = value : OnChanged()
            End Set
        End Property
        ''' <summary>
        ''' Both events fire together here with the same arguments; in DevExpress ButtonPressed
        ''' comes when the button is pushed down, and ButtonClick only after it is released over the
        ''' button.
        ''' </summary>
        Friend Sub RaiseButton(ByVal sender As Object, ByVal b As Controls.EditorButton)
            Dim e As New Controls.ButtonPressedEventArgs(b)
            RaiseEvent ButtonPressed(sender, e)
            RaiseEvent ButtonClick(sender, e)
        End Sub
        Friend Overrides Function CreateEditor() As BaseEdit
            Dim e As New ButtonEdit
            e.SetProperties(Me)
            Return e
        End Function
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItemButtonEdit
        Public ReadOnly Property Items As New Controls.ComboBoxItemCollection
        Protected Overrides ReadOnly Property DefaultButtonKind As Controls.ButtonPredefines
            Get
                Return Controls.ButtonPredefines.Combo
            End Get
        End Property
        Friend Overrides Function CreateEditor() As BaseEdit
            Dim e As New ComboBoxEdit
            e.SetProperties(Me)
            Return e
        End Function
    End Class

    Public Class RepositoryItemLookUpEdit
        Inherits RepositoryItemButtonEdit
        Private ds As Object, dm As String = "", vm As String = ""
        Public ReadOnly Property Columns As New Controls.LookUpColumnInfoCollection
        Public Property NullText As String = ""
        Public Sub New()
            TextEditStyle = Controls.TextEditStyles.DisableTextEditor
        End Sub
        Protected Overrides ReadOnly Property DefaultButtonKind As Controls.ButtonPredefines
            Get
                Return Controls.ButtonPredefines.Combo
            End Get
        End Property
        Public Property DataSource As Object
            Get
                Return ds
            End Get
            Set(ByVal value As Object)
                ds = value : OnChanged()
            End Set
        End Property
        Public Property DisplayMember As String
            Get
                Return dm
            End Get
            Set(ByVal value As String)
                dm = value : OnChanged()
            End Set
        End Property
        Public Property ValueMember As String
            Get
                Return vm
            End Get
            Set(ByVal value As String)
                vm = value : OnChanged()
            End Set
        End Property
        ''' <summary>
        ''' Here this only raises the change notification, and nothing is loaded or cached from
        ''' DataSource; in DevExpress it makes the editor set up its data binding at once.
        ''' </summary>
        Public Sub ForceInitialize()
            OnChanged()
        End Sub
        Friend Function Rows() As IList
            If ds Is Nothing Then Return New ArrayList
            Return ListBindingHelper.GetList(ds)
        End Function
        Friend Shared Function Field(ByVal row As Object, ByVal member As String) As Object
            If String.IsNullOrEmpty(member) Then Return row
            Dim p = TypeDescriptor.GetProperties(row).Find(member, True)
            Return If(p Is Nothing, Nothing, p.GetValue(row))
        End Function
        Friend Function RowValue(ByVal row As Object) As Object
            Return Field(row, vm)
        End Function
        Friend Function RowText(ByVal row As Object) As String
            Dim v = Field(row, If(dm <> "", dm, vm))
            Return If(v Is Nothing OrElse IsDBNull(v), "", v.ToString())
        End Function
        Friend Function FindRow(ByVal value As Object) As Object
            If value Is Nothing OrElse IsDBNull(value) Then Return Nothing
            For Each r In Rows()
                Dim v = RowValue(r)
                If v IsNot Nothing AndAlso (v.Equals(value) OrElse v.ToString() = value.ToString()) Then Return r
            Next
            Return Nothing
        End Function
        Friend Overrides Function GetDisplayText(ByVal value As Object) As String
            Dim r = FindRow(value)
            Return If(r Is Nothing, If(value Is Nothing OrElse IsDBNull(value), "", value.ToString()), RowText(r))
        End Function
        Friend Overrides Function CreateEditor() As BaseEdit
            Dim e As New LookUpEdit
            e.SetProperties(Me)
            Return e
        End Function
    End Class

    Public Class RepositoryItemSpinEdit
        Inherits RepositoryItemButtonEdit
        Public Property MinValue As Decimal
        Public Property MaxValue As Decimal
        Protected Overrides ReadOnly Property DefaultButtonKind As Controls.ButtonPredefines
            Get
                Return Controls.ButtonPredefines.SpinUp
            End Get
        End Property
        Friend Overrides Function CreateEditor() As BaseEdit
            Dim e As New SpinEdit
            e.SetProperties(Me)
            Return e
        End Function
    End Class

    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem
        Private c As String = "Check"
        Public Property Caption As String
            Get
                Return c
            End Get
            Set(ByVal value As String)
                c = value : OnChanged()
            End Set
        End Property
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem
        Private pa As ContentAlignment = ContentAlignment.MiddleCenter, sm As Controls.PictureSizeMode
        Public Property PictureAlignment As ContentAlignment
            Get
                Return pa
            End Get
            Set(ByVal value As ContentAlignment)
                pa = value : OnChanged()
            End Set
        End Property
        Public Property SizeMode As Controls.PictureSizeMode
            Get
                Return sm
            End Get
            Set(ByVal value As Controls.PictureSizeMode)
                sm = value : OnChanged()
            End Set
        End Property
    End Class

    Public Class RepositoryItemRadioGroup
        Inherits RepositoryItem
        Public ReadOnly Property Items As New Controls.RadioGroupItemCollection
        Public Sub New()
            Items.Changed = AddressOf OnChanged
        End Sub
    End Class

    Public Class RepositoryItemMarqueeProgressBar
        Inherits RepositoryItem
        Private st As Boolean
        Public Property Stopped As Boolean
            Get
                Return st
            End Get
            Set(ByVal value As Boolean)
                st = value : OnChanged()
            End Set
        End Property
    End Class
End Namespace
