' The tests share one display thread's worth of windows and one listener: they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives Windows Forms from a test: pumps the message loop, and raises the mouse and key events a
''' user's input would raise.
''' </summary>
Module Ui

    Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 10) As Boolean
        Dim stopAt As Date = Now.AddSeconds(seconds)
        Do Until condition() Or Now > stopAt
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return condition()
    End Function

    Private Sub Raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
        Dim info = GetType(Control).GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        info.Invoke(target, New Object() {e})
    End Sub

    Sub Click(ByVal target As Control, ByVal button As MouseButtons, ByVal x As Integer, ByVal y As Integer)
        Raise(target, "OnMouseDown", New MouseEventArgs(button, 1, x, y, 0))
        Raise(target, "OnClick", New MouseEventArgs(button, 1, x, y, 0))
        Raise(target, "OnMouseClick", New MouseEventArgs(button, 1, x, y, 0))
    End Sub

    Sub MoveMouse(ByVal target As Control, ByVal x As Integer, ByVal y As Integer)
        Raise(target, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
    End Sub

    Sub Hover(ByVal target As Control, ByVal entering As Boolean)
        Raise(target, If(entering, "OnMouseEnter", "OnMouseLeave"), EventArgs.Empty)
    End Sub

    Sub PressEnter(ByVal target As Control)
        Raise(target, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    Function TabTitled(ByVal tab As AlteNo.TWBP.Tab, ByVal title As String) As Boolean
        Return WaitFor(Function() tab.TabTitle = title)
    End Function

    Function Snapshot(ByVal target As Control) As Bitmap
        Dim image As New Bitmap(target.Width, target.Height)
        target.DrawToBitmap(image, New Rectangle(0, 0, target.Width, target.Height))
        Return image
    End Function

End Module
