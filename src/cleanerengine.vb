Imports Microsoft.VisualBasic.CompilerServices

Public Class cleanerengine

    Public Shared Sub DelCookies()
        Try
            Dim key As String = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", True).GetValue("Cookies")
            ' Recursive delete removes the folder itself as well as its contents.
            IO.Directory.Delete(key, True)
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub delFireFox()
        ' The first file that fails to delete, for example one locked by a running browser, ends
        ' the whole method and leaves the rest untouched.
        Try
            Dim localAppData As String = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", True).GetValue("Local AppData")
            ' Searching all subdirectories makes every nested folder a candidate parent, so cache
            ' folders at any depth are found.
            For Each profileDir In My.Computer.FileSystem.GetDirectories(localAppData + "\Mozilla\Firefox\Profiles\", FileIO.SearchOption.SearchAllSubDirectories)
                For Each subDir In My.Computer.FileSystem.GetDirectories(profileDir)
                    ' Matches subfolders whose names start with "Cach" in that exact case, such as
                    ' "Cache" and "Cache2", directly under the current folder.
                    If subDir.StartsWith(profileDir + IO.Path.DirectorySeparatorChar + "Cach") Then
                        For Each cacheFile In My.Computer.FileSystem.GetFiles(subDir, FileIO.SearchOption.SearchAllSubDirectories)
                            ' Only files are removed; the cache folders themselves stay.
                            Call My.Computer.FileSystem.DeleteFile(cacheFile)
                        Next
                    End If
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub DelGoogleChrome()
        Try
            Dim localAppData As String = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", True).GetValue("Local AppData")
            '=========================Delete Cookies================================
            Dim cookies As New IO.DirectoryInfo(localAppData + "\Google\Chrome")
            Dim cook As IO.FileInfo() = cookies.GetFiles("*.*", IO.SearchOption.AllDirectories)
            For Each cokd As IO.FileInfo In cook
                ' Names must match exactly, so files such as "Cookies-journal" are kept.
                If cokd.Name = "Cookies" Or _
                    cokd.Name = "History" Or _
                    cokd.Name = "Last Session" Or _
                    cokd.Name = "Visited Links" Then
                    My.Computer.FileSystem.DeleteFile(cokd.FullName)
                End If
            Next
            For Each profileDir In My.Computer.FileSystem.GetDirectories(localAppData + "\Google\Chrome", FileIO.SearchOption.SearchAllSubDirectories)
                '=============================Delete Cache==============================
                For Each subDir In My.Computer.FileSystem.GetDirectories(profileDir)
                    If subDir.StartsWith(profileDir + IO.Path.DirectorySeparatorChar + "Cach") Then
                        For Each cacheFile In My.Computer.FileSystem.GetFiles(subDir, FileIO.SearchOption.SearchAllSubDirectories)
                            Call My.Computer.FileSystem.DeleteFile(cacheFile)
                        Next
                    End If
                    ' A separate test is needed because "\Media Cache" does not begin with
                    ' "\Cach".
                    If subDir.StartsWith(profileDir + IO.Path.DirectorySeparatorChar + "Media Cach") Then
                        For Each cacheFile In My.Computer.FileSystem.GetFiles(subDir, FileIO.SearchOption.SearchAllSubDirectories)
                            Call My.Computer.FileSystem.DeleteFile(cacheFile)
                        Next
                    End If
                Next

            Next
            Exit Sub
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub DelHistory()
        Try
            ' Registry value names are not case-sensitive, so "history" finds "History".
            Dim key As String = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", True).GetValue("history")
            IO.Directory.Delete(key, True)
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub DelRecent()
        Try
            Dim key As String = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", True).GetValue("recent")
            IO.Directory.Delete(key, True)
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub DelTemp()
        Try
            ' This removes the user's Temp folder itself, not just its contents.
            My.Computer.FileSystem.DeleteDirectory(My.Computer.FileSystem.SpecialDirectories.Temp, FileIO.DeleteDirectoryOption.DeleteAllContents)
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub DelTemporaryFiles()
        Try
            Dim key As String = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", True).GetValue("cache")
            IO.Directory.Delete(key, True)
        Catch ex As Exception

        End Try
    End Sub

End Class
