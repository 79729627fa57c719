' Stand-in for WMI (System.Management), whose queries Mono doesn't implement: compiled in only off
' Windows. It answers the seven Win32 classes that ComputerInfo asks for from the machine's own
' files under $STUBS_ROOT (default /), read anew at each Get. A property with no file is ""; one
' that it never sets is Nothing, as an empty WMI property is.
Namespace Global.System.Management
    Public Class ManagementObject
        Private ReadOnly Values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>
        ''' Unlike WMI, where a property name that the class doesn't define raises a
        ''' ManagementException, any name is accepted here: setting one adds it, and reading one
        ''' never set gives Nothing.
        ''' </summary>
        Default Public Property Item(ByVal propertyName As String) As Object
            Get
                If Values.ContainsKey(propertyName) Then Return Values(propertyName)
                Return Nothing
            End Get
            Set(ByVal value As Object)
                Values(propertyName) = value
            End Set
        End Property
    End Class

    Public Class ManagementObjectSearcher
        Private ReadOnly QueryString As String
        ' The key codes of F1 to F24.
        Private Shared ReadOnly FunctionKeyCodes As Integer() = {59, 60, 61, 62, 63, 64, 65, 66, 67, 68, 87, 88, 183, 184, 185, 186, 187, 188, 189, 190, 191, 192, 193, 194}

        Public Sub New(ByVal queryString As String)
            Me.QueryString = queryString
        End Sub

        ''' <summary>
        ''' Runs the query now: the class is the word after FROM.
        ''' </summary>
        Public Function [Get]() As List(Of ManagementObject)
            ' Unlike WMI, the whole query except the word after FROM is ignored, so a select list
            ' or WHERE clause filters nothing, and the result is a List rather than a
            ' ManagementObjectCollection.
            Dim words As String() = QueryString.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim wmiClass As String = words(Array.FindIndex(words, Function(w) w.Equals("FROM", StringComparison.OrdinalIgnoreCase)) + 1)
            Dim result As New List(Of ManagementObject)
            Dim obj As New ManagementObject
            ' A class outside these seven yields one object with no properties, where WMI raises a
            ' ManagementException for an invalid class.
            Select Case wmiClass.ToLowerInvariant
                Case "win32_useraccount"
                    For Each line As String In Lines(TalroTo.ReadStubFile("etc/passwd"))
                        Dim fields As String() = line.Split(":"c)
                        Dim account As New ManagementObject
                        account("Name") = fields(0)
                        account("SID") = "S-1-22-1-" & fields(2)
                        result.Add(account)
                    Next
                    Return result
                Case "win32_processor"
                    For Each block As String In Blocks(TalroTo.ReadStubFile("proc/cpuinfo"))
                        Dim cpu As Dictionary(Of String, String) = Fields(block, ":"c)
                        Dim processor As New ManagementObject
                        processor("Name") = Field(cpu, "model name")
                        processor("Manufacturer") = Field(cpu, "vendor_id")
                        Dim megahertz As String = Field(cpu, "cpu MHz")
                        ' Every value is set as a string here, whereas WMI gives numeric
                        ' properties such as CurrentClockSpeed, AddressWidth, L2CacheSize and
                        ' TotalPhysicalMemory as unsigned integers.
                        If megahertz <> "" Then processor("CurrentClockSpeed") = Math.Round(Double.Parse(megahertz, Globalization.CultureInfo.InvariantCulture)).ToString
                        processor("L2CacheSize") = Field(cpu, "cache size").Split(" "c)(0)
                        processor("SocketDesignation") = Field(cpu, "physical id")
                        processor("Version") = "Model " & Field(cpu, "model") & ", Stepping " & Field(cpu, "stepping")
                        processor("AddressWidth") = If(Environment.Is64BitOperatingSystem, "64", "32")
                        processor("DataWidth") = processor("AddressWidth")
                        result.Add(processor)
                    Next
                    Return result
                Case "win32_keyboard"
                    For Each block As String In Blocks(TalroTo.ReadStubFile("proc/bus/input/devices"))
                        Dim device As Dictionary(Of String, String) = Fields(block, "="c)
                        If Not Field(device, "H: Handlers").Split(" "c).Contains("kbd") Then Continue For
                        Dim words64 As String() = Field(device, "B: KEY").Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                        Array.Reverse(words64)
                        Dim keyboard As New ManagementObject
                        keyboard("Name") = Field(device, "N: Name").Trim(""""c)
                        keyboard("NumberOfFunctionKeys") = FunctionKeyCodes.Count(Function(code) code \ 64 < words64.Length AndAlso (Convert.ToUInt64(words64(code \ 64), 16) >> (code Mod 64) And 1UL) = 1UL).ToString
                        result.Add(keyboard)
                    Next
                    Return result
                Case "win32_motherboarddevice"
                    obj("Name") = TalroTo.ReadStubFile("sys/class/dmi/id/board_name")
                    If IO.Directory.Exists(TalroTo.StubPath("sys/bus/pci")) Then obj("PrimaryBusType") = "PCI"
                    If IO.Directory.Exists(TalroTo.StubPath("sys/bus/isa")) Then obj("SecondaryBusType") = "ISA"
                Case "win32_operatingsystem"
                    obj("Name") = Field(Fields(TalroTo.ReadStubFile("etc/os-release"), "="c), "PRETTY_NAME").Trim(""""c)
                    obj("Version") = TalroTo.ReadStubFile("proc/sys/kernel/osrelease")
                    obj("CSName") = TalroTo.ReadStubFile("proc/sys/kernel/hostname")
                    obj("BuildNumber") = TalroTo.ReadStubFile("proc/sys/kernel/version")
                    obj("SerialNumber") = TalroTo.ReadStubFile("etc/machine-id")
                    For Each line As String In Lines(TalroTo.ReadStubFile("proc/mounts"))
                        Dim fields As String() = line.Split(" "c)
                        If fields.Length > 1 AndAlso fields(1) = "/" Then obj("BootDevice") = fields(0)
                    Next
                Case "win32_computersystem"
                    obj("Manufacturer") = TalroTo.ReadStubFile("sys/class/dmi/id/sys_vendor")
                    obj("Model") = TalroTo.ReadStubFile("sys/class/dmi/id/product_name")
                    obj("SystemType") = TalroTo.ReadStubFile("proc/sys/kernel/arch")
                    Dim memTotal As String = Field(Fields(TalroTo.ReadStubFile("proc/meminfo"), ":"c), "MemTotal").Split(" "c)(0)
                    If memTotal <> "" Then obj("TotalPhysicalMemory") = (CLng(memTotal) * 1024).ToString
                    obj("Domain") = TalroTo.ReadStubFile("proc/sys/kernel/domainname")
                Case "win32_bios"
                    obj("Manufacturer") = TalroTo.ReadStubFile("sys/class/dmi/id/bios_vendor")
                    obj("Version") = TalroTo.ReadStubFile("sys/class/dmi/id/bios_version")
                    obj("Name") = obj("Manufacturer") & " " & obj("Version")
                    obj("SerialNumber") = TalroTo.ReadStubFile("sys/class/dmi/id/product_serial")
            End Select
            result.Add(obj)
            Return result
        End Function

        Private Shared Function Lines(ByVal text As String) As String()
            Return text.Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
        End Function

        ''' <summary>
        ''' Parts of the text that blank lines separate.
        ''' </summary>
        Private Shared Function Blocks(ByVal text As String) As IEnumerable(Of String)
            Return Global.System.Text.RegularExpressions.Regex.Split(text, "\n\s*\n").Where(Function(block) block.Trim <> "")
        End Function

        ''' <summary>
        ''' Each line's text before the first separator, trimmed, mapped to the trimmed text after it.
        ''' </summary>
        Private Shared Function Fields(ByVal text As String, ByVal separator As Char) As Dictionary(Of String, String)
            Dim result As New Dictionary(Of String, String)
            For Each line As String In Lines(text)
                Dim at As Integer = line.IndexOf(separator)
                If at > 0 Then result(line.Substring(0, at).Trim) = line.Substring(at + 1).Trim
            Next
            Return result
        End Function

        Private Shared Function Field(ByVal fields As Dictionary(Of String, String), ByVal key As String) As String
            Dim value As String = ""
            fields.TryGetValue(key, value)
            Return value
        End Function
    End Class
End Namespace
