' Stands in for DevExpress (XtraTab, XtraWizard): a TabControl with close buttons, and a wizard with Back/Next/Finish/Cancel.
Imports System.Collections.ObjectModel

Namespace DevExpress.XtraTab
    Public Enum ClosePageButtonShowMode
        [Default]
        InActiveTabPageHeader
        InAllTabPageHeaders
        InTabControlHeader
        InAllTabPagesAndTabControlHeader
        InActiveTabPageAndTabControlHeader
    End Enum
    <Flags> Public Enum TabButtons
        None = 0
        Prev = 1
        [Next] = 2
        Close = 4
        [Default] = 8
    End Enum
    Public Enum TabButtonShowMode
        [Default]
        Always
        Never
        WhenNeeded
    End Enum

    Public Class ClosePageButtonEventArgs
        Inherits EventArgs
        Public ReadOnly Property Page As XtraTabPage
        Public Sub New(ByVal page As XtraTabPage)
            Me.Page = page
        End Sub
    End Class

    Public Class XtraTabPage
        Inherits TabPage
        Private pv As Boolean = True, home As TabControl
        ''' <summary>
        ''' Hiding a page removes it from its control's TabPages, and showing it again appends it at
        ''' the end, so it loses its place and index; in DevExpress a hidden page stays in TabPages
        ''' and only its header is hidden.
        ''' </summary>
        Public Property PageVisible As Boolean
            Get
                Return pv
            End Get
            Set(ByVal value As Boolean)
                pv = value
                If Not value AndAlso TypeOf Parent Is TabControl Then
                    home = CType(Parent, TabControl) : home.TabPages.Remove(Me)
                ElseIf value AndAlso home IsNot Nothing Then
                    home.TabPages.Add(Me) : home = Nothing
                End If
            End Set
        End Property
    End Class

    ' Tabs are owner-drawn so that each header can carry an "x" that raises CloseButtonClick (a middle click does too).
    Public Class XtraTabControl
        Inherits TabControl
        Implements ISupportInitialize
        Public Event CloseButtonClick As EventHandler
        Private cpm As ClosePageButtonShowMode, header As Utils.DefaultBoolean = Utils.DefaultBoolean.Default
        ''' <summary>
        ''' This, HeaderButtonsShowMode, PaintStyleName and ShowHeaderFocus are only stored; no
        ''' header buttons, paint style or focus frame come from them here, unlike DevExpress.
        ''' </summary>
        Public Property HeaderButtons As TabButtons
        Public Property HeaderButtonsShowMode As TabButtonShowMode
        Public Property PaintStyleName As String = ""
        Public Property ShowHeaderFocus As Utils.DefaultBoolean
        Public Sub New()
            DrawMode = TabDrawMode.OwnerDrawFixed
        End Sub
        Public Property ClosePageButtonShowMode As ClosePageButtonShowMode
            Get
                Return cpm
            End Get
            Set(ByVal value As ClosePageButtonShowMode)
                cpm = value
                Padding = New Point(If(HasCloseButtons, 14, 6), 3)
                Invalidate()
            End Set
        End Property
        Public Property ShowTabHeader As Utils.DefaultBoolean
            Get
                Return header
            End Get
            Set(ByVal value As Utils.DefaultBoolean)
                header = value
                If value = Utils.DefaultBoolean.False Then
                    Appearance = TabAppearance.FlatButtons : ItemSize = New Size(0, 1) : SizeMode = TabSizeMode.Fixed
                Else
                    Appearance = TabAppearance.Normal : SizeMode = TabSizeMode.Normal
                End If
            End Set
        End Property
        Public Property SelectedTabPage As XtraTabPage
            Get
                Return TryCast(SelectedTab, XtraTabPage)
            End Get
            Set(ByVal value As XtraTabPage)
                If value IsNot Nothing AndAlso TabPages.Contains(value) Then SelectedTab = value
            End Set
        End Property
        Public Property SelectedTabPageIndex As Integer
            Get
                Return SelectedIndex
            End Get
            Set(ByVal value As Integer)
                SelectedIndex = value
            End Set
        End Property
        ''' <summary>
        ''' InTabControlHeader alone gives no close buttons here, and the two modes that name the
        ''' control header add nothing beyond page headers; DevExpress also draws a close button in
        ''' the control's header-button area for those modes.
        ''' </summary>
        Private ReadOnly Property HasCloseButtons As Boolean
            Get
                Return cpm = ClosePageButtonShowMode.InAllTabPageHeaders OrElse cpm = ClosePageButtonShowMode.InAllTabPagesAndTabControlHeader OrElse cpm = ClosePageButtonShowMode.InActiveTabPageHeader OrElse cpm = ClosePageButtonShowMode.InActiveTabPageAndTabControlHeader
            End Get
        End Property
        Private Function ShowsClose(ByVal index As Integer) As Boolean
            If Not HasCloseButtons Then Return False
            If cpm = ClosePageButtonShowMode.InActiveTabPageHeader OrElse cpm = ClosePageButtonShowMode.InActiveTabPageAndTabControlHeader Then Return index = SelectedIndex
            Return True
        End Function
        Private Function CloseRect(ByVal index As Integer) As Rectangle
            Dim r = GetTabRect(index)
            Return New Rectangle(r.Right - 15, r.Y + (r.Height - 10) \ 2, 10, 10)
        End Function
        Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
            MyBase.OnDrawItem(e)
            If e.Index < 0 OrElse e.Index >= TabPages.Count Then Return
            Dim r = e.Bounds
            Dim textR = r
            If ShowsClose(e.Index) Then textR.Width -= 14
            TextRenderer.DrawText(e.Graphics, TabPages(e.Index).Text, Font, textR, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix)
            If ShowsClose(e.Index) Then
                Dim c = CloseRect(e.Index)
                Using p As New Pen(Color.DimGray, 2)
                    e.Graphics.DrawLine(p, c.Left + 1, c.Top + 1, c.Right - 1, c.Bottom - 1)
                    e.Graphics.DrawLine(p, c.Right - 1, c.Top + 1, c.Left + 1, c.Bottom - 1)
                End Using
            End If
        End Sub
        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            For i = 0 To TabPages.Count - 1
                Dim onTab = GetTabRect(i).Contains(e.Location)
                If (e.Button = MouseButtons.Left AndAlso ShowsClose(i) AndAlso CloseRect(i).Contains(e.Location)) OrElse (e.Button = MouseButtons.Middle AndAlso onTab AndAlso HasCloseButtons) Then
                    SelectedIndex = i
                    RaiseEvent CloseButtonClick(Me, New ClosePageButtonEventArgs(TryCast(TabPages(i), XtraTabPage)))
                    Return
                End If
            Next
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraWizard
    Public Enum Direction
        Forward
        Backward
    End Enum

    Public Class WizardPageChangingEventArgs
        Inherits EventArgs
        Public ReadOnly Property PrevPage As BaseWizardPage
        Public ReadOnly Property Page As BaseWizardPage
        Public ReadOnly Property Direction As Direction
        Public Property Cancel As Boolean
        Public Sub New(ByVal prevPage As BaseWizardPage, ByVal page As BaseWizardPage, ByVal direction As Direction)
            Me.PrevPage = prevPage : Me.Page = page : Me.Direction = direction
        End Sub
    End Class
    Public Delegate Sub WizardPageChangingEventHandler(ByVal sender As Object, ByVal e As WizardPageChangingEventArgs)

    Public Class BaseWizardPage
        Inherits Panel
        Public Sub New()
            Visible = False
        End Sub
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                MyBase.Text = value
                If Parent IsNot Nothing Then Parent.Invalidate()
            End Set
        End Property
    End Class
    Public Class WizardPage
        Inherits BaseWizardPage
        Public Property DescriptionText As String = ""
    End Class
    ' Welcome and completion pages draw their title and text at the top of their own area.
    Public MustInherit Class TextWizardPage
        Inherits BaseWizardPage
        Protected MustOverride ReadOnly Property BodyText As String
        Public Property ProceedText As String = ""
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using f As New Font(Font.FontFamily, 14, FontStyle.Bold)
                TextRenderer.DrawText(e.Graphics, Text, f, New Rectangle(8, 8, Width - 16, 32), ForeColor, TextFormatFlags.WordBreak)
            End Using
            TextRenderer.DrawText(e.Graphics, BodyText, Font, New Rectangle(8, 48, Width - 16, Height - 80), ForeColor, TextFormatFlags.WordBreak)
            TextRenderer.DrawText(e.Graphics, ProceedText, Font, New Rectangle(8, Height - 24, Width - 16, 20), ForeColor, TextFormatFlags.Left)
        End Sub
    End Class
    Public Class WelcomeWizardPage
        Inherits TextWizardPage
        Public Property IntroductionText As String = ""
        Public Sub New()
            ProceedText = "To continue, click Next"
        End Sub
        Protected Overrides ReadOnly Property BodyText As String
            Get
                Return IntroductionText
            End Get
        End Property
    End Class
    Public Class CompletionWizardPage
        Inherits TextWizardPage
        Public Property FinishText As String = ""
        Public Sub New()
            ProceedText = "To close this wizard, click Finish"
        End Sub
        Protected Overrides ReadOnly Property BodyText As String
            Get
                Return FinishText
            End Get
        End Property
    End Class

    Public Class WizardPageCollection
        Inherits Collection(Of BaseWizardPage)
        Private ReadOnly owner As WizardControl
        Friend Sub New(ByVal owner As WizardControl)
            Me.owner = owner
        End Sub
        Public Sub AddRange(ByVal pages() As BaseWizardPage)
            For Each p In pages
                Add(p)
            Next
        End Sub
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As BaseWizardPage)
            MyBase.InsertItem(index, item)
            If Not owner.Controls.Contains(item) Then owner.Controls.Add(item)
            If owner.SelectedPage Is Nothing Then owner.SelectedPage = item
            owner.PerformLayout()
        End Sub
    End Class

    ' Shows one page at a time with a header (interior pages) or side banner (welcome/completion) and the command buttons.
    Public Class WizardControl
        Inherits ContainerControl
        Implements ISupportInitialize
        Public Event SelectedPageChanging As WizardPageChangingEventHandler
        Private sel As BaseWizardPage
        Private ReadOnly btnBack As New Button With {.Text = "< Back", .Width = 75}
        Private ReadOnly btnNext As New Button With {.Text = "Next >", .Width = 75}
        Private ReadOnly btnCancel As New Button With {.Text = "Cancel", .Width = 75}
        Private Const HeaderH As Integer = 64, FooterH As Integer = 46, BannerW As Integer = 164
        Public ReadOnly Property Pages As WizardPageCollection
        ''' <summary>
        ''' These three are stored but never read: Back and Cancel never validate here, and there is
        ''' no Help button, whereas DevExpress uses these flags to decide whether pressing those
        ''' buttons validates the focused control.
        ''' </summary>
        Public Property CancelButtonCausesValidation As Boolean = True
        Public Property HelpButtonCausesValidation As Boolean = True
        Public Property PreviousButtonCausesValidation As Boolean = True
        Public Sub New()
            Pages = New WizardPageCollection(Me)
            Dock = DockStyle.Fill
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            Controls.AddRange({btnBack, btnNext, btnCancel})
            AddHandler btnBack.Click, Sub() GoTo_(-1)
            AddHandler btnNext.Click, Sub() GoTo_(1)
            AddHandler btnCancel.Click, Sub() DoCancel()
        End Sub
        Public Property SelectedPage As BaseWizardPage
            Get
                Return sel
            End Get
            Set(ByVal value As BaseWizardPage)
                sel = value
                For Each p In Pages
                    p.Visible = p Is value
                Next
                UpdateButtons() : PerformLayout() : Invalidate()
            End Set
        End Property
        Private Sub UpdateButtons()
            Dim i = Pages.IndexOf(sel)
            btnBack.Enabled = i > 0
            btnNext.Text = If(i = Pages.Count - 1, "Finish", "Next >")
        End Sub
        Private Sub GoTo_(ByVal stepBy As Integer)
            Dim i = Pages.IndexOf(sel)
            ' On the last page Next acts as Finish and closes the form, and Cancel closes it too,
            ' without raising any event; DevExpress raises FinishClick and CancelClick for these
            ' buttons, and this stub has neither event.
            If stepBy > 0 AndAlso i = Pages.Count - 1 Then
                CloseForm(DialogResult.OK)
                Return
            End If
            Dim j = i + stepBy
            If j < 0 OrElse j >= Pages.Count Then Return
            Dim dir = If(stepBy > 0, Direction.Forward, Direction.Backward)
            Dim e As New WizardPageChangingEventArgs(sel, Pages(j), dir)
            RaiseEvent SelectedPageChanging(Me, e)
            If e.Cancel Then Return
            ' No SelectedPageChanged event follows the change here, unlike DevExpress.
            SelectedPage = e.Page
        End Sub
        Private Sub DoCancel()
            CloseForm(DialogResult.Cancel)
        End Sub
        Private Sub CloseForm(ByVal r As DialogResult)
            Dim f = FindForm()
            If f Is Nothing Then Return
            If f.Modal Then f.DialogResult = r Else f.Close()
        End Sub
        Private Function IsTextPage(ByVal p As BaseWizardPage) As Boolean
            Return TypeOf p Is TextWizardPage
        End Function
        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim w = ClientSize.Width, h = ClientSize.Height
            Dim y = h - FooterH + (FooterH - 23) \ 2
            btnCancel.SetBounds(w - 87, y, 75, 23)
            btnNext.SetBounds(w - 172, y, 75, 23)
            btnBack.SetBounds(w - 250, y, 75, 23)
            If sel IsNot Nothing Then
                If IsTextPage(sel) Then
                    sel.SetBounds(BannerW, 0, Math.Max(0, w - BannerW), Math.Max(0, h - FooterH))
                Else
                    sel.SetBounds(0, HeaderH, w, Math.Max(0, h - HeaderH - FooterH))
                End If
            End If
        End Sub
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics, w = ClientSize.Width, h = ClientSize.Height
            g.DrawLine(SystemPens.ControlDark, 0, h - FooterH, w, h - FooterH)
            If sel Is Nothing Then Return
            If IsTextPage(sel) Then
                Using b As New Drawing2D.LinearGradientBrush(New Rectangle(0, 0, BannerW, Math.Max(1, h - FooterH)), Color.SteelBlue, Color.LightSteelBlue, 90.0F)
                    g.FillRectangle(b, 0, 0, BannerW, h - FooterH)
                End Using
            Else
                g.FillRectangle(SystemBrushes.Window, 0, 0, w, HeaderH)
                g.DrawLine(SystemPens.ControlDark, 0, HeaderH - 1, w, HeaderH - 1)
                Using f As New Font(Font, FontStyle.Bold)
                    TextRenderer.DrawText(g, sel.Text, f, New Point(16, 12), SystemColors.WindowText)
                End Using
                Dim wp = TryCast(sel, WizardPage)
                If wp IsNot Nothing Then TextRenderer.DrawText(g, wp.DescriptionText, Font, New Rectangle(32, 32, w - 48, HeaderH - 34), SystemColors.WindowText, TextFormatFlags.WordBreak)
            End If
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If sel Is Nothing AndAlso Pages.Count > 0 Then SelectedPage = Pages(0) Else SelectedPage = sel
        End Sub
    End Class
End Namespace
