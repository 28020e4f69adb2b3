''' <summary>
''' Checks that closing the main window only hides it, that the tray menu item and a double-click on
''' the tray icon show it again, that a Windows shutdown is not cancelled, and that resizing keeps
''' the width fixed.
''' </summary>
Public Class windowTests

    <Fact> Public Sub closingHidesToTheTrayAndTheTrayShowsItAgain()
        start(signedIn:=False)
        onUi(Sub()
                 Dim window = mainWindow()
                 window.Close()
                 Assert.False(window.Visible)
                 Assert.False(window.IsDisposed)
                 window.ShowChecksToolStripMenuItem.PerformClick()
                 Assert.True(window.Visible)
                 window.Close()
                 raise(window.NotifyIcon1, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
                 Assert.True(window.Visible)
                 ' Unlike the plain Close above, a shutdown close must not be cancelled.
                 Dim shutdown As New FormClosingEventArgs(CloseReason.WindowsShutDown, False)
                 raise(window, "OnFormClosing", shutdown)
                 Assert.False(shutdown.Cancel)
             End Sub)
    End Sub

    <Fact> Public Sub resizingKeepsTheWidth()
        start(signedIn:=False)
        onUi(Sub()
                 mainWindow().Size = New Drawing.Size(400, 500)
                 ' The width snaps back to 298 while the requested height stays.
                 Assert.Equal(New Drawing.Size(298, 500), mainWindow().Size)
             End Sub)
    End Sub

End Class
