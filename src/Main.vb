' A Windows Forms tool window with four tab panels: a scan summary, a scanner view, system restore
' points and a toolbox. The window can be dragged by its header panel and hidden to a tray icon. A
' background thread walks several shell folders and the temp folder, recording each file's path
' and size in shared lists and running totals, then posts the results to labels through Invoke.
' Cleaning runs on another background thread that calls a series of cleanerengine routines,
' empties the Recycle Bin and then reruns the scan so the labels show what remains. Restore points
' are read through WMI into a ListView and removed by sequence number through Srclient.dll.
Imports System.Threading
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Environment
Imports System.Management
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.ServiceProcess
Imports Microsoft.Win32
Imports System

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the component container
        ' throws, so the form's own resources are still released.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these designer fields WithEvents is what lets the Handles clauses below attach to
    ''' the controls that InitializeComponent assigns.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents FormMenu As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents AppTitle As System.Windows.Forms.Label
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents settingstab As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents scantab As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents BottomDockInfo As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents restoretab As System.Windows.Forms.Panel
    Friend WithEvents toolboxtab As System.Windows.Forms.Panel
    Friend WithEvents Panel20 As System.Windows.Forms.Panel
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel21 As System.Windows.Forms.Panel
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel23 As System.Windows.Forms.Panel
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel24 As System.Windows.Forms.Panel
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel27 As System.Windows.Forms.Panel
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    ''' <summary>
    ''' getrestorepoints fills this list's columns in this order: sequence number (the item text),
    ''' description, restore point type and creation time.
    ''' </summary>
    Friend WithEvents lvSystemRestorePoints As System.Windows.Forms.ListView
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents scannertab As System.Windows.Forms.Panel
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button

    ''' <summary>
    ''' While drag is True, mousex and mousey hold the cursor's offset from the form's top-left
    ''' corner, captured on mouse down.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Both totals hold numbers as strings, so each += converts the current text to a number, adds
    ''' to it and stores the sum back as text; a 524288-byte file turns mb from "0" into "0.5".
    ''' </summary>
    Dim problems As String = 0
    Dim mb As String = 0
    ''' <summary>
    ''' isscanning is set only for the duration of scan and lets Button3 refuse to start a second
    ''' scan thread while one is running.
    ''' </summary>
    Dim scanthread As System.Threading.Thread
    Dim cleanwork As System.Threading.Thread
    Dim isscanning As Boolean = False
    ''' <summary>
    ''' Restarted at the top of scan and stopped right after the file loop, so the reported time
    ''' covers only the folder walk, not the label update.
    ''' </summary>
    Dim watch As Stopwatch = New Stopwatch
    Dim lNotActive As String = 0
    Dim LastCursorPosx As Integer = Cursor.Position.X
    Dim LastCursorPosy As Integer = Cursor.Position.Y
    ''' <summary>
    ''' bytelist stores each size converted to text, at the same index as its path in scannerlist;
    ''' both lists are cleared at the start of every scan.
    ''' </summary>
    Dim bytelist As List(Of String) = New List(Of String)
    Dim scannerlist As List(Of String) = New List(Of String)
    Dim ps As Process = New Process
    ''' <summary>
    ''' The root of the drive the program runs from; a startup path of C:\Program Files\App gives
    ''' "C:\".
    ''' </summary>
    Dim cdrive As String = Path.GetPathRoot(Application.StartupPath)

    ''' <summary>
    ''' The ANSI entry point is used; a Nothing root path empties the Recycle Bin on all drives.
    ''' </summary>
    Private Declare Function SHEmptyRecycleBin Lib "shell32.dll" Alias "SHEmptyRecycleBinA" (ByVal hWnd As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal pszRootPath As String, ByVal dwFlags As Integer) As Integer
    ''' <summary>
    ''' Called after emptying so the desktop Recycle Bin icon shows the empty state.
    ''' </summary>
    Private Declare Function SHUpdateRecycleBinIcon Lib "shell32.dll" () As Integer
    ''' <summary>
    ''' Takes a restore point sequence number; Button7_Click treats a return of 0 as success and
    ''' only then reloads the list.
    ''' </summary>
    <DllImport("Srclient.dll")> _
    Public Shared Function SRRemoveRestorePoint(ByVal index As Integer) As Integer
    End Function
    Public Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Integer) As Short

    ''' <summary>
    ''' These flags are combined with Or in clean (1 Or 2 Or 4 = 7) so emptying shows no
    ''' confirmation, no progress window and plays no sound.
    ''' </summary>
    Const SHERB_NOCONFIRMATION As Integer = &H1
    Const SHERB_NOPROGRESSUI As Integer = &H2
    Const SHERB_NOSOUND As Integer = &H4
    Const CSIDL_FONTS As Integer = &H14
    ''' <summary>
    ''' Fills strPath with the path of the folder identified by a CSIDL value such as CSIDL_FONTS;
    ''' the StringBuilder needs enough capacity before the call.
    ''' </summary>
    <DllImport("shell32.dll")> _
    Public Shared Function SHGetSpecialFolderPath(ByVal hwndOwner As IntPtr, <Out()> ByVal strPath As StringBuilder, ByVal nFolder As Int32, ByVal fCreate As Boolean) As Boolean
    End Function

    ''' <summary>
    ''' Loading the restore points on startup means the restore tab already has data before the user
    ''' presses refresh.
    ''' </summary>
    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        getrestorepoints()
    End Sub

    ''' <summary>
    ''' Storing the offset rather than the cursor position keeps the form from jumping: form Left
    ''' 100 and cursor X 130 give mousex 30, so moving the cursor to 200 puts Left at 170.
    ''' </summary>
    Private Sub FormMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    Private Sub FormMenu_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub FormMenu_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseUp
        drag = False
    End Sub

    ''' <summary>
    ''' The tray icon is visible only while the form is hidden; OpenToolStripMenuItem reverses both
    ''' steps.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Hide()
        NotifyIcon1.Visible = True
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Me.Show()
        ' Resetting WindowState restores a window that was minimized before it was hidden.
        Me.WindowState = FormWindowState.Normal
        NotifyIcon1.Visible = False
    End Sub

    ''' <summary>
    ''' The tray menu's Close item and Button10 share this handler, and both close the form.
    ''' </summary>
    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click, Button10.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the given panel and hides the other three; a panel not in this array would leave all
    ''' four hidden.
    ''' </summary>
    Sub showtab(ByVal tab As Panel)
        For Each page As Panel In {scantab, scannertab, restoretab, toolboxtab}
            page.Visible = page Is tab
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        showtab(scantab)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        showtab(restoretab)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        showtab(toolboxtab)
    End Sub

    ''' <summary>
    ''' The tab switches first, so pressing the button during a running scan still shows its
    ''' progress without starting another thread.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        showtab(scannertab)
        If isscanning Then Exit Sub
        Label21.Text = "Scanning..."
        scanthread = New Thread(AddressOf scan)
        ' As a background thread, the scan does not keep the process alive after the form closes.
        scanthread.IsBackground = True
        scanthread.Start()
    End Sub

    ' Counts the files in the folders that cleanerengine empties.
    Sub scan()
        ' Runs on a worker thread; every total and list is reset here so the results describe a
        ' single pass.
        isscanning = True
        problems = 0
        mb = 0
        scannerlist.Clear()
        bytelist.Clear()
        watch.Restart()
        Dim shellfolders = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders")
        ' GetValue returns Nothing for a missing value, and Directory.Exists returns False for
        ' Nothing, so absent shell folders are skipped rather than searched.
        For Each folder As String In {shellfolders.GetValue("Cookies"), shellfolders.GetValue("history"), shellfolders.GetValue("recent"), shellfolders.GetValue("cache"), My.Computer.FileSystem.SpecialDirectories.Temp}
            If Directory.Exists(folder) Then
                ' AllDirectories makes the walk recursive, so files in nested subfolders are
                ' counted too.
                For Each found In Directory.GetFiles(folder, "*", SearchOption.AllDirectories)
                    Dim size As Long = New FileInfo(found).Length
                    scannerlist.Add(found)
                    bytelist.Add(size)
                    problems += 1
                    ' Divides bytes by 1048576 to get megabytes; a 3145728-byte file adds 3.
                    mb += size / 1048576
                Next
            End If
        Next
        watch.Stop()
        ' Labels belong to the UI thread, so the update is marshalled with Invoke; Invoke waits
        ' for the delegate, so isscanning is cleared only after the labels have changed.
        Me.Invoke(Sub()
                      Label21.Text = "Scan complete"
                      Label18.Text = "Files found: " & problems
                      Label17.Text = "Size: " & FormatNumber(mb, 2) & " MB"
                      Label15.Text = "Time: " & FormatNumber(watch.Elapsed.TotalSeconds, 2) & " s"
                  End Sub)
        isscanning = False
    End Sub

    ''' <summary>
    ''' The "Cleaning..." text stays until the scan at the end of clean replaces it with "Scan
    ''' complete".
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Label21.Text = "Cleaning..."
        cleanwork = New Thread(AddressOf clean)
        cleanwork.IsBackground = True
        cleanwork.Start()
    End Sub

    ''' <summary>
    ''' Each step runs in order on the worker thread, and the closing scan() call runs on that same
    ''' thread, so its counts reflect the folders after deletion.
    ''' </summary>
    Sub clean()
        cleanerengine.DelCookies()
        cleanerengine.delFireFox()
        cleanerengine.DelGoogleChrome()
        cleanerengine.DelHistory()
        cleanerengine.DelRecent()
        cleanerengine.DelTemp()
        cleanerengine.DelTemporaryFiles()
        ' Nothing as the root path with flags 7 empties every drive's Recycle Bin silently.
        SHEmptyRecycleBin(0, Nothing, SHERB_NOCONFIRMATION Or SHERB_NOPROGRESSUI Or SHERB_NOSOUND)
        SHUpdateRecycleBinIcon()
        scan()
    End Sub

    Sub getrestorepoints()
        lvSystemRestorePoints.Items.Clear()
        ' Queries the SystemRestore WMI class in the root\default namespace; the list is cleared
        ' first so a refresh does not duplicate rows.
        For Each point As ManagementObject In New ManagementObjectSearcher("root\default", "SELECT * FROM SystemRestore").Get()
            ' The sequence number becomes the item text because Button7_Click reads it back from
            ' there to choose which point to remove.
            Dim itm As ListViewItem = lvSystemRestorePoints.Items.Add(point("SequenceNumber").ToString)
            itm.SubItems.Add(point("Description").ToString)
            itm.SubItems.Add(point("RestorePointType").ToString)
            itm.SubItems.Add(point("CreationTime").ToString)
        Next
    End Sub

    ''' <summary>
    ''' Reloads the list from WMI so it reflects points created or removed elsewhere.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        getrestorepoints()
    End Sub

    ''' <summary>
    ''' Only the first selected item is used; its text is parsed with CInt into the sequence number
    ''' passed to SRRemoveRestorePoint.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If lvSystemRestorePoints.SelectedItems.Count > 0 Then
            If SRRemoveRestorePoint(CInt(lvSystemRestorePoints.SelectedItems(0).Text)) = 0 Then getrestorepoints()
        End If
    End Sub

    ''' <summary>
    ''' The panel and its label share this handler, so clicking either one shows Smanager.
    ''' </summary>
    Private Sub Panel20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel20.Click, Label33.Click
        Smanager.Show()
    End Sub

    ''' <summary>
    ''' The panel and its label share this handler, so clicking either one shows Sysinfo.
    ''' </summary>
    Private Sub Panel13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel13.Click, Label27.Click
        Sysinfo.Show()
    End Sub

End Class
