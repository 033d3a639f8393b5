' The start and the main window.
Public Class MainWindowTests

    <Fact>
    Public Sub StartOpensMainAndRunsItsLoad()
        ' One restore point is in the store, and the list is expected to hold one row right after
        ' the window is shown, so loading the main window fills the restore list without the
        ' Restore tab being opened.
        MakeRestorePoints("Before update")
        Dim window = ShowMain()
        Assert.True(window.Visible)
        Assert.Equal("Telvevik Personal Cleaner", window.AppTitle.Text)
        Assert.Equal(1, window.lvSystemRestorePoints.Items.Count)
        window.Close()
    End Sub

    <Fact>
    Public Sub NavigationTrayDragAndClose()
        Dim window = ShowMain()
        ' Index i pairs each navigation button with the page it should show. After each click,
        ' exactly that page is visible, and the scanner page stays hidden.
        Dim pages = {window.scantab, window.restoretab, window.toolboxtab}
        Dim navs = {window.Button1, window.Button2, window.Button9}
        For i = 0 To navs.Length - 1
            navs(i).PerformClick()
            Dim shown = pages(i)
            Assert.All(pages.Concat({window.scannertab}), Sub(page) Assert.Equal(page Is shown, page.Visible))
        Next

        ' Button4 hides the window while its tray icon stays visible; the tray menu's Open brings
        ' the window back in the Normal state.
        window.Button4.PerformClick()
        Assert.False(window.Visible)
        Assert.True(window.NotifyIcon1.Visible)
        window.OpenToolStripMenuItem.PerformClick()
        Assert.True(window.Visible)
        Assert.Equal(FormWindowState.Normal, window.WindowState)

        ' The pointer goes down at start+(100,10) and moves to start+(150,40), so the window
        ' should follow by the same offset: 50 right and 30 down.
        Dim start = window.Location
        Cursor.Position = New Point(start.X + 100, start.Y + 10)
        Raise(window.FormMenu, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 100, 10, 0))
        Cursor.Position = New Point(start.X + 150, start.Y + 40)
        Raise(window.FormMenu, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 150, 40, 0))
        Raise(window.FormMenu, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 150, 40, 0))
        Assert.Equal(New Point(start.X + 50, start.Y + 30), window.Location)

        ' Button10 closes the window for good, leaving it disposed rather than hidden.
        window.Button10.PerformClick()
        Assert.True(window.IsDisposed)
    End Sub

End Class
