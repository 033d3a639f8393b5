' Deletes the current user's cookies, history, recent items, temp files, cache folder and the
' Firefox and Chrome cache and history files. Every folder path except Temp is read from the
' current user's Shell Folders registry key. Each public Shared sub stands alone and can be called
' in any order. Each one swallows every exception, so a missing key, value or folder ends it
' silently. The whole-folder clears all go through DelContents.
Imports Microsoft.VisualBasic.CompilerServices

Public Class cleanerengine

    Public Shared Sub DelCookies()
        Try
            ' If the key is missing, OpenSubKey returns Nothing and the call throws; if only the
            ' value is missing, folder is Nothing and DelContents throws. The Catch below absorbs
            ' both cases.
            Dim folder As String = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", True).GetValue("Cookies")
            DelContents(folder)
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub delFireFox()
        ' A file that fails to delete, for example one locked by a running browser, is left and
        ' the rest still go.
        Try
            Dim localAppData As String = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", True).GetValue("Local AppData")
            ' SearchAllSubDirectories returns directories at every depth under Profiles, not only
            ' the profile folders. The inner loop therefore also looks inside nested folders. A
            ' missing Profiles folder throws and ends the whole sub.
            For Each profileDir In My.Computer.FileSystem.GetDirectories(localAppData + "\Mozilla\Firefox\Profiles\", FileIO.SearchOption.SearchAllSubDirectories)
                For Each subDir In My.Computer.FileSystem.GetDirectories(profileDir)
                    ' The test is a prefix match on the full path and is case-sensitive: a child
                    ' named Cache matches, but one named cache2 does not.
                    If subDir.StartsWith(profileDir + IO.Path.DirectorySeparatorChar + "Cach") Then
                        ' Only files are deleted; the folder tree under a cache folder is left in
                        ' place.
                        For Each cacheFile In My.Computer.FileSystem.GetFiles(subDir, FileIO.SearchOption.SearchAllSubDirectories)
                            Try
                                Call My.Computer.FileSystem.DeleteFile(cacheFile)
                            Catch ex As Exception

                            End Try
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
            Dim chromeDir As New IO.DirectoryInfo(localAppData + "\Google\Chrome")
            ' The whole Chrome tree is listed before anything is deleted. If any folder in it
            ' cannot be read, this throws, and the cache pass below is skipped as well.
            Dim chromeFiles As IO.FileInfo() = chromeDir.GetFiles("*.*", IO.SearchOption.AllDirectories)
            For Each chromeFile As IO.FileInfo In chromeFiles
                ' Exact, case-sensitive name match on any file at any depth, so these four files
                ' go from every profile.
                If chromeFile.Name = "Cookies" Or _
                    chromeFile.Name = "History" Or _
                    chromeFile.Name = "Last Session" Or _
                    chromeFile.Name = "Visited Links" Then
                    Try
                        My.Computer.FileSystem.DeleteFile(chromeFile.FullName)
                    Catch ex As Exception

                    End Try
                End If
            Next
            For Each profileDir In My.Computer.FileSystem.GetDirectories(localAppData + "\Google\Chrome", FileIO.SearchOption.SearchAllSubDirectories)
                '=============================Delete Cache==============================
                For Each subDir In My.Computer.FileSystem.GetDirectories(profileDir)
                    ' Searching at every depth also reaches profile folders such as Default under
                    ' User Data.
                    If subDir.StartsWith(profileDir + IO.Path.DirectorySeparatorChar + "Cach") Then
                        For Each cacheFile In My.Computer.FileSystem.GetFiles(subDir, FileIO.SearchOption.SearchAllSubDirectories)
                            Try
                                Call My.Computer.FileSystem.DeleteFile(cacheFile)
                            Catch ex As Exception

                            End Try
                        Next
                    End If
                    ' A child named Media Cache does not start with the Cach prefix, so it needs
                    ' this separate test.
                    If subDir.StartsWith(profileDir + IO.Path.DirectorySeparatorChar + "Media Cach") Then
                        For Each cacheFile In My.Computer.FileSystem.GetFiles(subDir, FileIO.SearchOption.SearchAllSubDirectories)
                            Try
                                Call My.Computer.FileSystem.DeleteFile(cacheFile)
                            Catch ex As Exception

                            End Try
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
            Dim folder As String = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", True).GetValue("history")
            DelContents(folder)
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub DelRecent()
        Try
            Dim folder As String = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", True).GetValue("recent")
            DelContents(folder)
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub DelTemp()
        Try
            ' Temp comes from the framework's special-folder lookup rather than the registry.
            DelContents(My.Computer.FileSystem.SpecialDirectories.Temp)
        Catch ex As Exception

        End Try
    End Sub

    Public Shared Sub DelTemporaryFiles()
        Try
            Dim folder As String = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", True).GetValue("cache")
            DelContents(folder)
        Catch ex As Exception

        End Try
    End Sub

    ' Deletes what the folder holds but keeps the folder itself. An entry that fails to delete,
    ' such as a file in use, is left and the rest still go.
    Private Shared Sub DelContents(ByVal folder As String)
        ' Only top-level entries are listed, and a subfolder goes in one recursive delete. If the
        ' folder is missing, the exception leaves this method, and the public caller absorbs it.
        For Each entry In IO.Directory.GetFileSystemEntries(folder)
            Try
                ' A recursive delete that fails partway leaves the parts already removed gone.
                If IO.Directory.Exists(entry) Then IO.Directory.Delete(entry, True) Else IO.File.Delete(entry)
            Catch ex As Exception

            End Try
        Next
    End Sub

End Class
