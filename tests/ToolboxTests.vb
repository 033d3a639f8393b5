' The Toolbox tiles open the Service Manager and System Information windows.
Public Class ToolboxTests

    <Fact>
    Public Sub ServiceManagerStartsAndStopsServices()
        Dim services = Path.Combine(Home, ".winhost/services")
        Directory.CreateDirectory(Path.GetDirectoryName(services))
        ' One service starts Running and the other Stopped, so each direction of the menu item
        ' gets tested.
        IO.File.WriteAllLines(services, {"Spooler|Print Spooler|Running", "wuauserv|Windows Update|Stopped"})
        Dim window = ShowMain()
        ' A click on Label33 should open the Service Manager window, that form's default instance.
        Raise(window.Label33, "OnClick", EventArgs.Empty)
        Dim manager = Global.TordaLor.My.MyProject.Forms.Smanager
        Assert.True(manager.Visible)
        ' Each row's text is the display name, and its second column is the status.
        Dim status = Function() manager.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "|" & i.SubItems(1).Text)
        Assert.Equal({"Print Spooler|Running", "Windows Update|Stopped"}, status())

        ' Row 1 (Stopped) comes first and row 0 (Running) second. The single menu item should read
        ' "Start" or "Stop" to match the selected row's status, and each click flips that service.
        For Each row In {1, 0}
            manager.ListView1.Items(row).Selected = True
            manager.ContextMenuStrip1.Show(manager.ListView1, New Point(5, 5))
            Assert.Equal(If(row = 1, "Start", "Stop"), manager.StopToolStripMenuItem.Text)
            manager.StopToolStripMenuItem.PerformClick()
            manager.ContextMenuStrip1.Close()
        Next
        ' The list only shows the swapped statuses after Refresh reloads it.
        manager.RefreshToolStripMenuItem.PerformClick()
        Assert.Equal({"Print Spooler|Stopped", "Windows Update|Running"}, status())
        manager.Close()
        window.Close()
    End Sub

    <Fact>
    Public Sub SystemInformationShowsProcessorMemoryAndDrivesAndWritesTheReport()
        Dim window = ShowMain()
        ' A click on Label27 opens System Information, whose load fills the processor text, the
        ' memory list and the drive list.
        Raise(window.Label27, "OnClick", EventArgs.Empty)
        Dim info = Global.TordaLor.My.MyProject.Forms.Sysinfo
        Assert.True(info.Visible)
        Assert.StartsWith("Processor" & vbLf & "==================" & vbLf & "     ", info.rtbCompInfo.Text)
        Assert.Contains("        Speed: ", info.rtbCompInfo.Text)
        ' MemTotal is given in kB. The memory row shows it divided by 1024 and grouped with no
        ' decimals, so 16384000 kB gives "16,000 MB".
        Dim totalKB = IO.File.ReadAllLines("/proc/meminfo").First(Function(l) l.StartsWith("MemTotal:")).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)(1)
        Assert.Equal(FormatNumber(totalKB / 1024, 0) & " MB", info.lvMemory.Items(0).SubItems(1).Text)
        Assert.NotEmpty(info.lvDrives.Items)

        Dim report = Path.Combine(Home, "report.txt")
        ' WriteCompInfo is called directly with a path, skipping the save dialog. The report is
        ' expected to hold the Drives, Processor and VideoController lines.
        Global.TordaLor.WriteCompInfo(report)
        Dim lines = IO.File.ReadAllLines(report)
        Assert.Contains("Drives", lines)
        Assert.Contains("Processor", lines)
        Assert.Contains("VideoController", lines)
        info.Close()
        window.Close()
    End Sub

End Class
