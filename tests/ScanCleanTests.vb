' Scan counts the junk in the folders that Clean empties; Clean deletes it.
Public Class ScanCleanTests

    <Fact>
    Public Sub ScanCountsFilesAndSizeAndTakesAMissingFolderAsEmpty()
        ' The sizes add up to 300000+200000+500000+48576 = 1048576 bytes, exactly 1024×1024, which
        ' is shown as "1.00 MB". The file under History/deep shows the scan goes into subfolders.
        MakeProfile()
        MakeFile("Cookies/a.txt", 300000)
        MakeFile("History/deep/b.dat", 200000)
        MakeFile("Temporary Internet Files/c.bin", 500000)
        MakeFile(Path.Combine(Path.GetTempPath(), "d.tmp"), 48576)
        ' The Recent folder is removed, and the four files must still be counted as if Recent were
        ' simply empty.
        Directory.Delete(Path.Combine(Profile, "Recent"))
        Dim window = ShowMain()
        ' Button3 switches to the scanner page. The scan reports back through Invoke, so PumpUntil
        ' keeps this thread handling those calls until the status label reads "Scan complete".
        window.Button3.PerformClick()
        Assert.True(window.scannertab.Visible)
        PumpUntil(Function() window.Label21.Text = "Scan complete")
        Assert.Equal("Files found: 4", window.Label18.Text)
        Assert.Equal("Size: 1.00 MB", window.Label17.Text)
        Assert.StartsWith("Time: ", window.Label15.Text)
        window.Close()
    End Sub

    <Fact>
    Public Sub CleanDeletesTheJunkKeepsTheRestEmptiesTheTrashAndScansAgain()
        MakeProfile()
        ' These nine files sit in places that Clean empties: the Shell Folders, Temp (including a
        ' subfolder), and the Firefox and Chrome caches.
        Dim junk = {MakeFile("Cookies/a.txt"), MakeFile("History/b.dat"), MakeFile("Recent/c.lnk"), MakeFile("Temporary Internet Files/d.bin"),
                    MakeFile(Path.Combine(Path.GetTempPath(), "e.tmp")), MakeFile(Path.Combine(Path.GetTempPath(), "sub/f.tmp")),
                    MakeFile("AppData/Local/Mozilla/Firefox/Profiles/x.default/Cache2/entries/f"),
                    MakeFile("AppData/Local/Google/Chrome/User Data/Default/Cache/data_0"),
                    MakeFile("AppData/Local/Google/Chrome/User Data/Default/Media Cache/m_0")}
        Dim chrome = "AppData/Local/Google/Chrome/User Data/Default/"
        ' The Chrome profile files named exactly Cookies, History, Last Session and Visited Links
        ' are junk too.
        junk = junk.Concat({"Cookies", "History", "Last Session", "Visited Links"}.Select(Function(name) MakeFile(chrome & name))).ToArray()
        ' These must survive. Cookies-journal is kept even though Cookies goes, so the Chrome
        ' names must match whole names, not prefixes.
        Dim kept = {MakeFile(chrome & "Bookmarks"), MakeFile(chrome & "Cookies-journal"), MakeFile("AppData/Local/Mozilla/Firefox/Profiles/x.default/prefs.js")}
        Dim trash = Path.Combine(Home, ".local/share/Trash")
        MakeFile(Path.Combine(trash, "files/old.txt"))
        MakeFile(Path.Combine(trash, "info/old.txt.trashinfo"))

        Dim window = ShowMain()
        window.Button3.PerformClick()
        PumpUntil(Function() window.Label21.Text = "Scan complete")
        ' Six files are counted: a.txt, b.dat, c.lnk, d.bin, e.tmp and sub/f.tmp. The browser
        ' cache and Chrome profile files are not counted by the scan, even though Clean deletes
        ' them.
        Assert.Equal("Files found: 6", window.Label18.Text)
        ' Button6 cleans and then scans again, so the test waits for "Scan complete" a second
        ' time; that rescan must find 0 files.
        window.Button6.PerformClick()
        PumpUntil(Function() window.Label21.Text = "Scan complete")
        window.Close()

        Assert.All(junk, Sub(file) Assert.False(IO.File.Exists(file), file))
        Assert.All(kept, Sub(file) Assert.True(IO.File.Exists(file), file))
        ' Clean also empties both the files and info folders of the Trash under HOME.
        Assert.Empty(Directory.GetFileSystemEntries(Path.Combine(trash, "files")))
        Assert.Empty(Directory.GetFileSystemEntries(Path.Combine(trash, "info")))
        Assert.Equal("Files found: 0", window.Label18.Text)
        ' Clean deletes what is inside Temp, not the folder itself.
        Assert.True(Directory.Exists(Path.GetTempPath()), "Clean keeps the Temp folder")
    End Sub

End Class
