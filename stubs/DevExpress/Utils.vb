' Stands in for DevExpress (Utils, LookAndFeel, Skins, UserSkins): appearance, format and tooltip holders; skins are no-ops.
Namespace DevExpress.Utils
    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum
    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum
    Public Enum FormatType
        None
        Numeric
        DateTime
        Custom
    End Enum

    Public Class FormatInfo
        Public Property FormatType As FormatType = FormatType.None
        Public Property FormatString As String = ""
        Public Function GetDisplayText(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If FormatType <> FormatType.None AndAlso FormatString <> "" AndAlso TypeOf value Is IFormattable Then
                Return CType(value, IFormattable).ToString(FormatString, Nothing)
            End If
            Return value.ToString()
        End Function
    End Class

    Public Class AppearanceOptions
        Public Property UseFont As Boolean
        Public Property UseBackColor As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    Public Class TextOptions
        Friend Owner As AppearanceObject
        Private h As HorzAlignment
        Public Property HAlignment As HorzAlignment
            Get
                Return h
            End Get
            Set(ByVal value As HorzAlignment)
                h = value : Owner.OnChanged()
            End Set
        End Property
    End Class

    ' Holds the look a designer sets; the owning control applies font and colours when they change.
    Public Class AppearanceObject
        Public Event Changed As EventHandler
        Private f As Font, bc As Color = Color.Empty, fc As Color = Color.Empty
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As TextOptions
        Public Sub New()
            TextOptions = New TextOptions With {.Owner = Me}
        End Sub
        Public Property Font As Font
            Get
                Return f
            End Get
            Set(ByVal value As Font)
                ' Setting Font, BackColor or ForeColor here leaves the matching Options flag
                ' false, unlike DevExpress, where assigning an appearance property turns its Use
                ' option on.
                f = value : OnChanged()
            End Set
        End Property
        Public Property BackColor As Color
            Get
                Return bc
            End Get
            Set(ByVal value As Color)
                bc = value : OnChanged()
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return fc
            End Get
            Set(ByVal value As Color)
                fc = value : OnChanged()
            End Set
        End Property
        Friend Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
        Friend Sub ApplyTo(ByVal c As Control)
            If f IsNot Nothing Then c.Font = f
            If bc <> Color.Empty Then c.BackColor = bc
            If fc <> Color.Empty Then c.ForeColor = fc
        End Sub
    End Class

    Public Class BaseToolTipItem
        Public Property Text As String = ""
    End Class
    Public Class ToolTipItem
        Inherits BaseToolTipItem
        Public Property LeftIndent As Integer
    End Class
    Public Class ToolTipTitleItem
        Inherits BaseToolTipItem
    End Class
    Public Class SuperToolTip
        Public ReadOnly Property Items As New List(Of BaseToolTipItem)
        Public Overrides Function ToString() As String
            Return String.Join(vbCrLf, Items.ConvertAll(Function(i) i.Text.Trim()).ToArray())
        End Function
    End Class
End Namespace

Namespace DevExpress.LookAndFeel
    Public Class DefaultLookAndFeel
        Inherits Component
        Public Sub New()
        End Sub
        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub
    End Class
End Namespace

Namespace DevExpress.Skins
    Public Class SkinManager
    End Class
End Namespace

Namespace DevExpress.UserSkins
    Public Class BonusSkins
        ''' <summary>
        ''' Empty body: nothing is registered here, whereas DevExpress's Register makes the bonus
        ''' skins available to choose by name.
        ''' </summary>
        Public Shared Sub Register()
        End Sub
    End Class
End Namespace
