''' <summary>
''' One tab in a TabBar. It puts its form into the parent TWBPTabs' TabInstanceContainer and paints
''' its gradient, icon, title and a close button whose click removes it from the bar.
''' </summary>
Public Class Tab
    Inherits UserControl

    ''' <summary>
    ''' The tab's position in TabBar.TabCollection; TabBar keeps the two equal.
    ''' </summary>
    Property Index As Integer
    Property associatedInstance As Form

    Property topColourToApply As TWBPColour
    Property bottomColourToApply As TWBPColour

    Private ReadOnly bar As TabBar
    Private _bgTab As Boolean = True
    Private _TabTitle As String = ""
    Private _TabIcon As Image = Nothing
    Private closeOver As Boolean = False, closePressed As Boolean = False

    Sub New(ByVal form As Form, ByVal tabIndex As Integer, ByVal tabBar As TabBar)

        Index = tabIndex
        bar = tabBar
        associatedInstance = form
        DoubleBuffered = True
        Size = New Size(tabBar.UniversalWidth, 28)

        ' A tab starts in the background; AddTab selects it or leaves it there.
        bgTab = True

        ' The form shows borderless in the container; it is hidden until its tab is selected.
        form.FormBorderStyle = FormBorderStyle.None
        tabs.TabInstanceContainer.Controls.Add(form)
        form.Show()
        form.Visible = False

    End Sub

    Private ReadOnly Property tabs As TWBPTabs
        Get
            Return CType(bar.Parent, TWBPTabs)
        End Get
    End Property

    ''' <summary>
    ''' True for a tab that is not selected; the tab's colours follow it.
    ''' </summary>
    Property bgTab As Boolean
        Get
            Return _bgTab
        End Get
        Set(value As Boolean)
            _bgTab = value
            topColourToApply = If(value, tabs.bgTabTopColour, tabs.TabTopColour)
            bottomColourToApply = If(value, tabs.bgTabBottomColour, tabs.TabBottomColour)
            Invalidate()
        End Set
    End Property

    Property TabWidth As Integer
        Get
            Return Width
        End Get
        Set(value As Integer)
            Width = value
        End Set
    End Property

    Property TabTitle As String
        Get
            Return _TabTitle
        End Get
        Set(value As String)
            If value <> _TabTitle Then
                _TabTitle = value
                Invalidate()
            End If
        End Set
    End Property

    Property TabIcon As Image
        Get
            Return _TabIcon
        End Get
        Set(value As Image)
            _TabIcon = value
            Invalidate()
        End Set
    End Property

    Sub AddAPixelToWidth()
        TabWidth += 1
    End Sub

    Sub SelectTab()
        bar.SelectTab(Index)
    End Sub

#Region "Close Button"

    Private ReadOnly Property closeButtonBounds As Rectangle
        Get
            Return New Rectangle(Width - 22, 6, 16, 16)
        End Get
    End Property

    Private Sub Tab_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove
        If closeOver <> closeButtonBounds.Contains(e.Location) Then
            closeOver = Not closeOver
            Invalidate()
        End If
    End Sub

    Private Sub Tab_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
        closePressed = e.Button = MouseButtons.Left And closeButtonBounds.Contains(e.Location)
        Invalidate()
    End Sub

    Private Sub Tab_MouseLeave(sender As Object, e As EventArgs) Handles MyBase.MouseLeave
        closeOver = False
        closePressed = False
        Invalidate()
    End Sub

    ''' <summary>
    ''' A left click on the close button removes the tab instead of raising MouseClick, so TabBar
    ''' does not select a tab that is gone.
    ''' </summary>
    Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
        If e.Button = MouseButtons.Left And closeButtonBounds.Contains(e.Location) Then
            closePressed = False
            bar.RemoveTab(Index)
        Else
            MyBase.OnMouseClick(e)
        End If
    End Sub

#End Region

    Private Sub Tab_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint

        drawGradient(e.Graphics, Me, topColourToApply, bottomColourToApply, Drawing2D.LinearGradientMode.Vertical)

        Dim foreground As Color = contrastColour(topColourToApply.Colour)
        Dim textLeft As Integer = 6

        If TabIcon IsNot Nothing Then
            e.Graphics.DrawImage(TabIcon, 6, 6, 16, 16)
            textLeft = 26
        End If

        Using brush As New SolidBrush(foreground), format As New StringFormat(StringFormatFlags.NoWrap)
            format.Trimming = StringTrimming.EllipsisCharacter
            e.Graphics.DrawString(TabTitle, Font, brush, New RectangleF(textLeft, 7, Width - textLeft - 26, 16), format)
        End Using

        Dim closeImage As Bitmap = If(closePressed, tabs.TabCloseButtonImage_Pressed, If(closeOver, tabs.TabCloseButtonImage_Over, tabs.TabCloseButtonImage))

        If closeImage IsNot Nothing Then
            e.Graphics.DrawImage(closeImage, closeButtonBounds)
        Else
            Dim cross As Rectangle = closeButtonBounds
            cross.Inflate(-4, -4)
            Using pen As New Pen(If(closeOver, Color.Red, foreground), 2)
                e.Graphics.DrawLine(pen, cross.Left, cross.Top, cross.Right, cross.Bottom)
                e.Graphics.DrawLine(pen, cross.Left, cross.Bottom, cross.Right, cross.Top)
            End Using
        End If

    End Sub

End Class
