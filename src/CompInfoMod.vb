' Gathers hardware details from WMI and local drive data, and either shows them on the Sysinfo
' form or writes them to a text file. GetCompInfo and WriteCompInfo run through the same list of
' Win32 classes with WQL queries. For each object they print its Caption, and for processors and
' the BIOS they add extra fields. Drives are shown in decimal MB or GB with a free-space
' percentage, and meminfo adds one row of free and total physical memory. The screen methods
' append rows to list views they never clear, so repeated calls add repeated rows.
Imports System.Management
Imports System.IO
Imports System.Environment
Imports System.ServiceProcess

Module CompInfoMod
    Sub GetCompInfo()
        ' Each name is a WMI class, queried in this order. Its section heading is the name without
        ' the "Win32_" prefix, so "Win32_USBHub" becomes "USBHub". The same list appears in
        ' WriteCompInfo, and the screen and the file show matching sections only while the two
        ' lists agree.
        Dim wmiClasses() As String = {"Win32_Processor", "Win32_Keyboard", "Win32_PointingDevice", "Win32_CDROMDrive", "Win32_DiskDrive", _
                       "Win32_FloppyDrive", "Win32_TapeDrive", "Win32_1394Controller", "Win32_BIOS", _
                       "Win32_FloppyController", "Win32_IDEController", "Win32_InfraredDevice", "Win32_ParallelPort", _
                       "Win32_PCMCIAController", "Win32_SCSIController", "Win32_SerialPort", "Win32_SMBIOSMemory", _
                       "Win32_SoundDevice", "Win32_USBController", "Win32_USBHub", "Win32_NetworkAdapter", _
                       "Win32_AssociatedBattery", "Win32_Battery", "Win32_CurrentProbe", "Win32_PortableBattery", _
                       "Win32_UninterruptiblePowerSupply", "Win32_VoltageProbe", "Win32_Printer", _
                       "Win32_POTSModem", "Win32_POTSModemToSerialPort", "Win32_DesktopMonitor", _
                       "Win32_DisplayConfiguration", "Win32_DisplayControllerConfiguration", _
                       "Win32_VideoConfiguration", "Win32_VideoController"}

        ' The box is emptied and hidden while the report is built by repeated reassignments of
        ' Text. It is shown again only at the end of the method.
        With Sysinfo.rtbCompInfo
            .Text = ""
            .Visible = False
            .Clear()
        End With
        Dim i As Integer
        Dim heading As String
        For i = 0 To wmiClasses.Length - 1
            heading = wmiClasses(i).Replace("Win32_", "")
            Sysinfo.rtbCompInfo.Text = Sysinfo.rtbCompInfo.Text & heading & vbLf & "==================" & vbLf
            ' A class with no instances on this machine gives an empty result. Its section then
            ' holds just the heading, the underline and the blank line added after the loop.
            Dim searcher = New ManagementObjectSearcher("Select * from " & wmiClasses(i))
            For Each manObj As ManagementObject In searcher.Get()
                ' Once run, this stays in force for the rest of the method, including the drive
                ' loop. A property that is Nothing makes ToString raise an error, and the whole
                ' statement is skipped. One missing processor or BIOS field therefore drops every
                ' detail line built in that statement, not just its own.
                On Error Resume Next
                Sysinfo.rtbCompInfo.Text = Sysinfo.rtbCompInfo.Text & "     " & manObj("Caption").ToString & vbLf
                ' heading is compared with the prefix-stripped name, so only the Processor and
                ' BIOS sections get detail lines; every other class shows just each object's
                ' Caption.
                If heading = "Processor" Then
                    Sysinfo.rtbCompInfo.Text = Sysinfo.rtbCompInfo.Text & "        Speed: " & manObj("CurrentClockSpeed").ToString & " MHz" & vbLf & _
                        "        Descr.: " & manObj("Description").ToString & vbLf & _
                        "        ID: " & manObj("DeviceID").ToString & vbLf & _
                        "        Ext. Clock: " & manObj("ExtClock").ToString & vbLf & _
                        "        L2 Cache: " & manObj("L2CacheSize").ToString & vbLf & _
                        "        Manuf.: " & manObj("Manufacturer").ToString & vbLf & _
                        "        Name: " & manObj("Name").ToString & vbLf & _
                        "        Socket: " & manObj("SocketDesignation").ToString & vbLf & _
                        "        Status: " & manObj("Status").ToString & vbLf
                    ' Only ProcessorType codes 1 to 4 are named; any other value adds no Type
                    ' line.
                    Select Case manObj("ProcessorType").ToString
                        Case "1"
                            Sysinfo.rtbCompInfo.Text = Sysinfo.rtbCompInfo.Text & "        Type: Other" & vbLf
                        Case "2"
                            Sysinfo.rtbCompInfo.Text = Sysinfo.rtbCompInfo.Text & "        Type: Unknown" & vbLf
                        Case "3"
                            Sysinfo.rtbCompInfo.Text = Sysinfo.rtbCompInfo.Text & "        Type: Central Processor" & vbLf
                        Case "4"
                            Sysinfo.rtbCompInfo.Text = Sysinfo.rtbCompInfo.Text & "        Type: Math Processor" & vbLf
                    End Select
                End If
                If heading = "BIOS" Then
                    Sysinfo.rtbCompInfo.Text = Sysinfo.rtbCompInfo.Text & "        Descr.: " & manObj("Description").ToString & vbLf & _
                        "        Manuf.: " & manObj("Manufacturer").ToString & vbLf & _
                        "        BIOS: " & manObj("SMBIOSBIOSVersion").ToString & vbLf & _
                        "        Version: " & manObj("Version").ToString & vbLf & _
                        "        Status: " & manObj("Status").ToString & vbLf
                End If
            Next
            Sysinfo.rtbCompInfo.Text = Sysinfo.rtbCompInfo.Text & vbLf
        Next
        For Each di As DriveInfo In My.Computer.FileSystem.Drives
            ' DriveFormat, VolumeLabel and the sizes throw IOException on a drive that is not
            ' ready, so IsReady gates every read. Each matching drive adds a row to lvDrives.
            If (di.DriveType = DriveType.Fixed Or di.DriveType = DriveType.Removable) And di.IsReady = True Then
                Dim itm As New ListViewItem
                itm.Text = di.Name
                itm.SubItems.Add(di.DriveFormat)
                itm.SubItems.Add(di.VolumeLabel)
                ' Units are decimal, not binary. From 1,000,000,000 bytes the size is given in whole
                ' GB, below that in whole MB. Example: 524,288,000 gives "524 MB", 80,026,361,856
                ' gives "80 GB", and 1,000,204,886,016 gives "1000 GB".
                If di.TotalSize >= 1000000000 Then
                    itm.SubItems.Add(di.TotalSize \ 1000000000 & " GB")
                Else
                    itm.SubItems.Add(di.TotalSize \ 1000000 & " MB")
                End If
                If di.TotalFreeSpace >= 1000000000 Then
                    ' The percentage is free space over total size, rounded by Math.Round to the
                    ' nearest whole number, with ties going to the even value. Example:
                    ' 40,013,180,928 free of 80,026,361,856 gives "40 GB   50 %".
                    itm.SubItems.Add(di.TotalFreeSpace \ 1000000000 & " GB   " & Math.Round(di.TotalFreeSpace / di.TotalSize * 100) & " %")
                Else
                    itm.SubItems.Add(di.TotalFreeSpace \ 1000000 & " MB   " & Math.Round(di.TotalFreeSpace / di.TotalSize * 100) & " %")
                End If
                itm.ImageIndex = 7
                Sysinfo.lvDrives.Items.Add(itm)
            End If
        Next
        Sysinfo.rtbCompInfo.Visible = True
    End Sub
    Sub meminfo()
        ' Only the first Win32_OperatingSystem instance is read, through a single MoveNext before
        ' Current is used.
        Dim winclass = New ManagementClass("Win32_OperatingSystem")
        Dim objCollection As ManagementObjectCollection = winclass.GetInstances
        Dim enumerator As ManagementObjectCollection.ManagementObjectEnumerator = objCollection.GetEnumerator
        Dim itm As New ListViewItem
        enumerator.MoveNext()
        ' WMI gives both sizes in kilobytes.
        itm.Text = FormatNumber(enumerator.Current.Properties("FreePhysicalMemory").Value / 1024, 0) & " MB"
        itm.SubItems.Add(FormatNumber(enumerator.Current.Properties("TotalVisibleMemorySize").Value / 1024, 0) & " MB")
        ' The first column gets free memory and the next column gets total memory.
        Sysinfo.lvMemory.Items.Add(itm)
    End Sub
    Sub WriteCompInfo(ByVal FileLoc As String)
        Dim wmiClasses() As String = {"Win32_Processor", "Win32_Keyboard", "Win32_PointingDevice", "Win32_CDROMDrive", "Win32_DiskDrive", _
                                   "Win32_FloppyDrive", "Win32_TapeDrive", "Win32_1394Controller", "Win32_BIOS", _
                                   "Win32_FloppyController", "Win32_IDEController", "Win32_InfraredDevice", "Win32_ParallelPort", _
                                   "Win32_PCMCIAController", "Win32_SCSIController", "Win32_SerialPort", "Win32_SMBIOSMemory", _
                                   "Win32_SoundDevice", "Win32_USBController", "Win32_USBHub", "Win32_NetworkAdapter", _
                                   "Win32_AssociatedBattery", "Win32_Battery", "Win32_CurrentProbe", "Win32_PortableBattery", _
                                   "Win32_UninterruptiblePowerSupply", "Win32_VoltageProbe", "Win32_Printer", _
                                   "Win32_POTSModem", "Win32_POTSModemToSerialPort", "Win32_DesktopMonitor", _
                                   "Win32_DisplayConfiguration", "Win32_DisplayControllerConfiguration", _
                                   "Win32_VideoConfiguration", "Win32_VideoController"}
        Dim TW As StreamWriter
        ' File.CreateText creates the file or overwrites an existing one, writing UTF-8 text. The
        ' writer stays open until Close at the end.
        TW = File.CreateText(FileLoc)
        ' Now is formatted with the current culture's date and time settings.
        TW.WriteLine(MachineName & " System Information " & Now)
        TW.WriteLine("~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~")
        TW.WriteLine()
        ' The file lists drives before the WMI sections, while the screen puts them in a separate
        ' list view.
        TW.WriteLine("Drives")
        TW.WriteLine("==================")
        For Each di As DriveInfo In My.Computer.FileSystem.Drives
            ' The report takes only fixed drives, so removable drives listed on screen do not
            ' appear in the file. As on screen, a drive that is not ready is skipped.
            If di.DriveType = DriveType.Fixed And di.IsReady = True Then
                Dim totalSpace As String
                If di.TotalSize >= 1000000000 Then
                    totalSpace = di.TotalSize \ 1000000000 & " GB"
                Else
                    totalSpace = di.TotalSize \ 1000000 & " MB"
                End If
                Dim freeSpace As String
                If di.TotalFreeSpace >= 1000000000 Then
                    ' Sizes and the percentage follow the same decimal rules as the screen list,
                    ' so both show the same figures for a drive.
                    freeSpace = di.TotalFreeSpace \ 1000000000 & " GB   " & Math.Round(di.TotalFreeSpace / di.TotalSize * 100) & " %"
                Else
                    freeSpace = di.TotalFreeSpace \ 1000000 & " MB   " & Math.Round(di.TotalFreeSpace / di.TotalSize * 100) & " %"
                End If
                TW.WriteLine(di.Name & "     " & _
                    di.DriveFormat & "     " & _
                    di.VolumeLabel & "     " & _
                    "Total Space - " & totalSpace & "     Free Sapce - " & freeSpace)
            End If
        Next
        TW.WriteLine()
        Dim i As Integer
        Dim heading As String
        For i = 0 To wmiClasses.Length - 1
            heading = wmiClasses(i).Replace("Win32_", "")
            TW.WriteLine(heading)
            TW.WriteLine("==================")
            Dim searcher = New ManagementObjectSearcher("Select * from " & wmiClasses(i))
            For Each manObj As ManagementObject In searcher.Get()
                ' Here each field has its own WriteLine, so a property that is Nothing skips only
                ' that line. The drive section above runs before this statement, so errors there
                ' are not covered by it.
                On Error Resume Next
                TW.WriteLine("     " & manObj("Caption").ToString)
                If heading = "Processor" Then
                    TW.WriteLine("        Speed: " & manObj("CurrentClockSpeed").ToString & " MHz")
                    TW.WriteLine("        Descr.: " & manObj("Description").ToString)
                    TW.WriteLine("        ID: " & manObj("DeviceID").ToString)
                    TW.WriteLine("        Ext. Clock: " & manObj("ExtClock").ToString)
                    TW.WriteLine("        L2 Cache: " & manObj("L2CacheSize").ToString)
                    TW.WriteLine("        Manuf.: " & manObj("Manufacturer").ToString)
                    TW.WriteLine("        Name: " & manObj("Name").ToString)
                    TW.WriteLine("        Socket: " & manObj("SocketDesignation").ToString)
                    TW.WriteLine("        Status: " & manObj("Status").ToString)
                    Select Case manObj("ProcessorType").ToString
                        Case "1"
                            TW.WriteLine("        Type: Other")
                        Case "2"
                            TW.WriteLine("        Type: Unknown")
                        Case "3"
                            TW.WriteLine("        Type: Central Processor")
                        Case "4"
                            TW.WriteLine("        Type: Math Processor")
                    End Select
                End If
                If heading = "BIOS" Then
                    TW.WriteLine("        Descr.: " & manObj("Description").ToString)
                    TW.WriteLine("        Manuf.: " & manObj("Manufacturer").ToString)
                    TW.WriteLine("        BIOS: " & manObj("SMBIOSBIOSVersion").ToString)
                    TW.WriteLine("        Version: " & manObj("Version").ToString)
                    TW.WriteLine("        Status: " & manObj("Status").ToString)
                End If
            Next
            TW.WriteLine()
        Next
        ' Close flushes buffered text to the file and releases it.
        TW.Close()
    End Sub

End Module
