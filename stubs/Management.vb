' Stand-in for WMI (System.Management), which Mono does not implement. It answers the classes that
' TordaLor queries from this machine: Win32_Processor from /proc/cpuinfo, Win32_OperatingSystem from
' /proc/meminfo, Win32_NetworkAdapter from /sys/class/net, Win32_DiskDrive from /sys/block,
' Win32_BIOS from /sys/class/dmi/id, and SystemRestore from the restore store
' $HOME/.winhost/SystemRestore (one file a point, named by its sequence number: description, type,
' creation time). Every other class has no instances; a property this machine does not report is "".
Namespace Global.System.Management

    Public Class ManagementObjectSearcher
        Private ReadOnly className As String

        Public Sub New(ByVal queryString As String)
            ' Only the text after the last FROM is kept as the class name. A query with a WHERE
            ' clause keeps that clause in the name, matches no case below and yields no instances,
            ' whereas WMI would filter the instances by it.
            className = queryString.Substring(queryString.ToUpperInvariant().LastIndexOf(" FROM ") + 6).Trim()
        End Sub

        Public Sub New(ByVal scope As String, ByVal queryString As String)
            ' The scope is ignored here; WMI would connect to that namespace.
            Me.New(queryString)
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Return New ManagementClass(className).GetInstances()
        End Function
    End Class

    Public Class ManagementClass
        Private ReadOnly className As String

        Public Sub New(ByVal path As String)
            className = path
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            Dim found As New List(Of ManagementObject)
            Select Case className.ToLowerInvariant()
                Case "win32_processor"
                    Dim cpu = ReadPairs("/proc/cpuinfo")
                    Dim name = {"model name", "Model", "Processor", "CPU part"}.Select(Function(k) Pair(cpu, k)).FirstOrDefault(Function(v) v <> "")
                    Dim mhz = Pair(cpu, "cpu MHz")
                    Const cache = "/sys/devices/system/cpu/cpu0/cache"
                    Dim l2 = If(IO.Directory.Exists(cache), IO.Directory.GetDirectories(cache, "index*").FirstOrDefault(Function(d) ReadText(d & "/level") = "2"), Nothing)
                    found.Add(New ManagementObject("Caption", name, "Description", name, "Name", name, "DeviceID", "CPU0",
                        "Manufacturer", If(Pair(cpu, "vendor_id"), Pair(cpu, "CPU implementer")),
                        "CurrentClockSpeed", If(mhz = "", "", CStr(CInt(Val(mhz)))),
                        "L2CacheSize", If(l2 Is Nothing, "", ReadText(l2 & "/size").TrimEnd("K"c)),
                        "ProcessorType", "3", "Status", "OK"))
                Case "win32_operatingsystem"
                    Dim mem = ReadPairs("/proc/meminfo")
                    found.Add(New ManagementObject("FreePhysicalMemory", Val(Pair(mem, "MemAvailable")).ToString(),
                        "TotalVisibleMemorySize", Val(Pair(mem, "MemTotal")).ToString()))
                Case "win32_networkadapter"
                    For Each adapter In IO.Directory.GetDirectories("/sys/class/net")
                        found.Add(New ManagementObject("Caption", IO.Path.GetFileName(adapter), "Name", IO.Path.GetFileName(adapter)))
                    Next
                Case "win32_diskdrive"
                    For Each disk In IO.Directory.GetDirectories("/sys/block").Where(Function(d) IO.Directory.Exists(d & "/device"))
                        Dim model = ReadText(disk & "/device/model")
                        found.Add(New ManagementObject("Caption", If(model = "", IO.Path.GetFileName(disk), model), "Name", "/dev/" & IO.Path.GetFileName(disk)))
                    Next
                Case "win32_bios"
                    Const dmi = "/sys/class/dmi/id/"
                    If IO.Directory.Exists(dmi) Then
                        found.Add(New ManagementObject("Caption", ReadText(dmi & "bios_version"), "Description", ReadText(dmi & "bios_version"),
                            "Manufacturer", ReadText(dmi & "bios_vendor"), "SMBIOSBIOSVersion", ReadText(dmi & "bios_version"),
                            "Version", ReadText(dmi & "bios_date"), "Status", "OK"))
                    End If
                Case "systemrestore"
                    Dim store = IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), ".winhost", "SystemRestore")
                    If IO.Directory.Exists(store) Then
                        For Each point In IO.Directory.GetFiles(store).OrderBy(Function(f) Val(IO.Path.GetFileName(f)))
                            Dim lines = IO.File.ReadAllLines(point).Concat({"", "", ""}).ToArray()
                            found.Add(New ManagementObject("SequenceNumber", IO.Path.GetFileName(point), "Description", lines(0),
                                "RestorePointType", lines(1), "CreationTime", lines(2)))
                        Next
                    End If
            End Select
            Return New ManagementObjectCollection(found)
        End Function

        Private Shared Function ReadText(ByVal path As String) As String
            Return If(IO.File.Exists(path), IO.File.ReadAllText(path).Trim(), "")
        End Function

        ' The first "key: value" line of each key.
        Private Shared Function ReadPairs(ByVal path As String) As Dictionary(Of String, String)
            Dim pairs As New Dictionary(Of String, String)
            For Each line In IO.File.ReadAllLines(path).Where(Function(l) l.Contains(":"))
                Dim key = line.Substring(0, line.IndexOf(":")).Trim()
                If Not pairs.ContainsKey(key) Then pairs(key) = line.Substring(line.IndexOf(":") + 1).Trim()
            Next
            Return pairs
        End Function

        Private Shared Function Pair(ByVal pairs As Dictionary(Of String, String), ByVal key As String) As String
            Return If(pairs.ContainsKey(key), pairs(key), Nothing)
        End Function
    End Class

    Public Class ManagementObjectCollection
        Private ReadOnly instances As List(Of ManagementObject)

        Friend Sub New(ByVal found As List(Of ManagementObject))
            instances = found
        End Sub

        Public Function GetEnumerator() As ManagementObjectEnumerator
            Return New ManagementObjectEnumerator(instances.GetEnumerator())
        End Function

        Public Class ManagementObjectEnumerator
            Private inner As List(Of ManagementObject).Enumerator

            Friend Sub New(ByVal instances As List(Of ManagementObject).Enumerator)
                inner = instances
            End Sub

            Public Function MoveNext() As Boolean
                Return inner.MoveNext()
            End Function

            Public ReadOnly Property Current As ManagementObject
                Get
                    Return inner.Current
                End Get
            End Property
        End Class
    End Class

    Public Class ManagementObject
        Private ReadOnly values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        ' Property names and values in turn.
        Friend Sub New(ByVal ParamArray namesAndValues() As String)
            For i = 0 To namesAndValues.Length - 1 Step 2
                values(namesAndValues(i)) = If(namesAndValues(i + 1), "")
            Next
        End Sub

        ''' <summary>
        ''' Every value comes back as a String, and an unknown property gives "" here. WMI returns
        ''' typed values, such as UInt32 numbers, and throws ManagementException for a property the
        ''' class does not have.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Return If(values.ContainsKey(propertyName), values(propertyName), "")
            End Get
        End Property

        Public ReadOnly Property Properties As PropertyDataCollection
            Get
                Return New PropertyDataCollection(Me)
            End Get
        End Property
    End Class

    Public Class PropertyDataCollection
        Private ReadOnly owner As ManagementObject

        Friend Sub New(ByVal instance As ManagementObject)
            owner = instance
        End Sub

        Default Public ReadOnly Property Item(ByVal propertyName As String) As PropertyData
            Get
                ' An unknown name yields a PropertyData whose Value is "", not an exception as in
                ' WMI.
                Return New PropertyData(owner(propertyName))
            End Get
        End Property
    End Class

    Public Class PropertyData
        Public ReadOnly Property Value As Object

        Friend Sub New(ByVal propertyValue As Object)
            Value = propertyValue
        End Sub
    End Class

End Namespace
