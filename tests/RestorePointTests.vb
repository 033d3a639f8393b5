' The restore points from WMI, and Remove through SRRemoveRestorePoint.
Public Class RestorePointTests

    <Fact>
    Public Sub ListsThePointsAndRemovesTheSelectedOne()
        ' The three points become store files 1, 2 and 3, each holding a description, type "0" and
        ' a creation time.
        MakeRestorePoints("Before update", "Installed app", "Settings")
        Dim window = ShowMain()
        window.Button2.PerformClick()
        Dim list = window.lvSystemRestorePoints
        ' Row 1 is point 2. Its columns are the sequence number, the description, the type and the
        ' creation time that MakeRestorePoints wrote for it.
        Assert.Equal({"2", "Installed app", "0", "20261202120000.000000-000"}, list.Items(1).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))

        ' With no row selected, Button7 removes nothing.
        window.Button7.PerformClick()
        Assert.Equal(3, list.Items.Count)

        ' Removing the selected point 2 drops its row and its store file, leaving 1 and 3 in both
        ' places.
        list.Items(1).Selected = True
        window.Button7.PerformClick()
        Assert.Equal({"1", "3"}, list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Assert.Equal({"1", "3"}, Directory.GetFiles(Path.Combine(Home, ".winhost/SystemRestore")).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(n) n))
        window.Close()
    End Sub

    <Fact>
    Public Sub AnAbsentPointChangesNothing()
        MakeRestorePoints("Before update", "Installed app")
        Dim window = ShowMain()
        window.Button2.PerformClick()
        ' The file is deleted behind the list's back, so removing point 2 must fail quietly. Both
        ' rows stay, and point 1 is untouched.
        IO.File.Delete(Path.Combine(Home, ".winhost/SystemRestore/2"))
        window.lvSystemRestorePoints.Items(1).Selected = True
        window.Button7.PerformClick()
        Assert.Equal(2, window.lvSystemRestorePoints.Items.Count)
        Assert.True(IO.File.Exists(Path.Combine(Home, ".winhost/SystemRestore/1")))
        window.Close()
    End Sub

End Class
