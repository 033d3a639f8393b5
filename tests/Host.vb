Imports Microsoft.Win32

' The tests share one window thread at a time and the scratch Windows host under HOME.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The scratch Windows host that the tests run on, made as stubs/start.sh makes it. .ci/run points
' HOME and TMPDIR at a scratch folder, since Clean empties the Temp folder and the profile's folders.
Module Host
    Public ReadOnly Home As String = Environment.GetEnvironmentVariable("HOME")
    Public ReadOnly Profile As String = Path.Combine(Home, ".winhost", "profile")

    ' A fresh profile with its Shell Folders values in Mono's registry, and a fresh Temp folder.
    Sub MakeProfile()
        If Not Path.GetTempPath().StartsWith(Home) Then Throw New InvalidOperationException("TMPDIR must lie in a scratch HOME: run the tests through .ci/run")
        If Directory.Exists(Profile) Then Directory.Delete(Profile, True)
        If Directory.Exists(Path.GetTempPath()) Then Directory.Delete(Path.GetTempPath(), True)
        Directory.CreateDirectory(Path.GetTempPath())
        Dim shellFolders = Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders")
        For Each pair In {"Cookies|Cookies", "Local AppData|AppData/Local", "history|History", "recent|Recent", "cache|Temporary Internet Files"}
            Dim folder = Path.Combine(Profile, pair.Split("|"c)(1))
            Directory.CreateDirectory(folder)
            shellFolders.SetValue(pair.Split("|"c)(0), folder)
        Next
    End Sub

    ' A file of the given size under the profile (or at a full path), with its folders.
    Function MakeFile(ByVal name As String, Optional ByVal size As Integer = 1) As String
        Dim file = Path.Combine(Profile, name)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllBytes(file, New Byte(size - 1) {})
        Return file
    End Function

    ' Each restore point of the store is a file named by its sequence number.
    Sub MakeRestorePoints(ByVal ParamArray points() As String)
        Dim store = Path.Combine(Home, ".winhost", "SystemRestore")
        If Directory.Exists(store) Then Directory.Delete(store, True)
        Directory.CreateDirectory(store)
        For i = 0 To points.Length - 1
            IO.File.WriteAllLines(Path.Combine(store, CStr(i + 1)), {points(i), "0", "2026120" & (i + 1) & "120000.000000-000"})
        Next
    End Sub

    ' The main window as the program makes it: its default instance, shown.
    Function ShowMain() As Main
        Dim window = Global.TordaLor.My.MyProject.Forms.Main
        window.Show()
        Application.DoEvents()
        Return window
    End Function

    ' Lets the window's thread handle Invoke calls until the condition holds.
    Sub PumpUntil(ByVal done As Func(Of Boolean))
        Dim watch = Stopwatch.StartNew()
        While Not done() AndAlso watch.Elapsed.TotalSeconds < 60
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Assert.True(done())
    End Sub

    ' Raises a control's Click or mouse event as a user's click would.
    Sub Raise(ByVal target As Control, ByVal handlerName As String, ByVal args As EventArgs)
        GetType(Control).GetMethod(handlerName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {args})
    End Sub
End Module
