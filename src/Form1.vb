' Implements a Windows Forms system-information window: the first list holds fixed category names,
' and picking one refills the second list with values read from a ComputerInfo object, the
' environment, the registry or the network. Two timers drive the status bar: one re-reads the
' system uptime from a performance counter into another form's label, the other shows the cursor
' position. Helper functions build a product-key string from registry bytes, enumerate network
' computers through the netapi32 native API, and open a mailto link. Menu items and a status label
' open the Uptime and About dialogs, a mail link or a web page.
Option Explicit On
Imports System.IO
Imports System.Runtime.InteropServices

Public Class Form1
    ''' <summary>
    ''' Evaluated when the form is constructed, and again at each Timer1 tick. A failure here
    ''' propagates out of form creation.
    ''' </summary>
    Dim SysTime As TimeSpan = SystemUpTime()
    ''' <summary>
    ''' Reads the counter twice inside a Using block so it is disposed on every path; the first
    ''' NextValue primes the counter and only the second reading, in seconds, is returned. Any
    ''' failure is rethrown to the caller.
    ''' </summary>
    Public Function SystemUpTime() As TimeSpan
        Try
            Using upTime As New PerformanceCounter("System", "System Up Time")
                upTime.NextValue()
                Return TimeSpan.FromSeconds(upTime.NextValue())
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shows the cursor position once at load; Timer2 keeps it current afterwards.
        Dim p As System.Drawing.Point = Cursor.Position
        ToolStripStatusLabel2.Text = p.ToString
        ' The order of these nine entries is the contract with the Select Case in
        ' ListBox1_SelectedIndexChanged: entry n is handled by Case n.
        ListBox1.Items.Add("User Accounts Information")
        ListBox1.Items.Add("Motherboard Information")
        ListBox1.Items.Add("Operating System Information")
        ListBox1.Items.Add("Computer System Information")
        ListBox1.Items.Add("BIOS Information")
        ListBox1.Items.Add("Keyboard Information")
        ListBox1.Items.Add("Processor Information")
        ListBox1.Items.Add("Mouse Information")
        ListBox1.Items.Add("Network Computers")
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        SysTime = SystemUpTime()
        ' Hours come from TotalHours, so they keep growing past 24, while minutes and seconds are
        ' not zero-padded; 26.5 hours gives "26:30:0".
        Uptime.Label1.Text = Int(SysTime.TotalHours) & ":" & SysTime.Minutes & ":" & SysTime.Seconds
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' A new ComputerInfo is created on every selection change and queried only for the chosen
        ' category.
        Dim Computer As ComputerInfo = New ComputerInfo()
        ' When the selection is cleared the index is -1, no case matches, and ListBox2 keeps its
        ' previous contents.
        Select Case ListBox1.SelectedIndex
            Case 0
                ListBox2.Items.Clear()
                ListBox2.Items.Add("Current User : " & Environment.UserName)
                With Computer
                    ListBox2.Items.Add("Account Usernames : " & .UserAccountNames)
                    ListBox2.Items.Add("Account SIDs : " & .UserAccountSIDs)
                End With
            Case 1
                ListBox2.Items.Clear()
                With Computer
                    ListBox2.Items.Add("Motherboard Name : " & .MotherboardName)
                    ListBox2.Items.Add("Motherboard Primary Bus Type : " & .MotherboardPrimaryBusType)
                    ListBox2.Items.Add("Motherboard Secondry Bus Type : " & .MotherboardSecondryBusType)
                End With
            Case 2
                ListBox2.Items.Clear()
                With Computer
                    ListBox2.Items.Add("OS Name : " & .OsName)
                    ListBox2.Items.Add("OS Version : " & .OSVersion)
                    ListBox2.Items.Add("OS Windows Directory : " & .WindowsDirectory)
                    ' A failure on any special folder shows a message box and skips the remaining
                    ' folders in this block, but the lines after End Try still run.
                    Try
                        ListBox2.Items.Add("OS Special Directory : " & My.Computer.FileSystem.SpecialDirectories.MyDocuments)
                        ListBox2.Items.Add("OS Special Directory : " & My.Computer.FileSystem.SpecialDirectories.MyMusic)
                        ListBox2.Items.Add("OS Special Directory : " & My.Computer.FileSystem.SpecialDirectories.MyPictures)
                        ListBox2.Items.Add("OS Special Directory : " & My.Computer.FileSystem.SpecialDirectories.ProgramFiles)
                        ListBox2.Items.Add("OS Special Directory : " & My.Computer.FileSystem.SpecialDirectories.Desktop)
                        ListBox2.Items.Add("OS Special Directory : " & My.Computer.FileSystem.SpecialDirectories.Temp)
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                    ListBox2.Items.Add("OS System Directory : " & Environment.SystemDirectory)
                    ListBox2.Items.Add("OS Boot Device : " & .BootDevice)
                    ListBox2.Items.Add("OS Encryption Level : " & .EncryptionLevel & " bit")
                    ListBox2.Items.Add("Screen Resolution : " & My.Computer.Screen.Bounds.Size.ToString)
                    ListBox2.Items.Add("OS Build Number : " & .ComputerBuildNumber)
                    ListBox2.Items.Add("OS Build Type : " & .ComputerBuildType)
                    ListBox2.Items.Add("OS Registered User : " & .RegisteredUser)
                    ListBox2.Items.Add("OS Serial Number : " & .OSSerialNumber)
                End With
                ' Reads the value from the registry and formats it with GetProductKey; "N/A" is
                ' shown when the value is missing.
                ListBox2.Items.Add("OS Product Key : " & GetProductKey("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows NT\CurrentVersion\", "DigitalProductId"))
            Case 3
                ListBox2.Items.Clear()
                With Computer
                    ListBox2.Items.Add("Computer Name : " & .ComputerName)
                    ListBox2.Items.Add("Computer Manufacturer : " & .Manufacturer)
                    ListBox2.Items.Add("Computer Model : " & .Model)
                    ListBox2.Items.Add("Computer System Type : " & .SystemType)
                    Dim Drives As String()
                    Dim I As Long
                    ' Directory.GetLogicalDrives returns root paths, and each one becomes its own
                    ' line.
                    Drives = Directory.GetLogicalDrives()
                    For I = Drives.GetLowerBound(0) To Drives.GetUpperBound(0) Step 1
                        ListBox2.Items.Add("Computer Drive : " & Drives(I))
                    Next
                    ListBox2.Items.Add("Computer Domain : " & .ComputerDomain)
                    ListBox2.Items.Add("Computer Physical Memory : " & .TotalPhysicalMemory & " bytes")
                End With
                ListBox2.Items.Add("Computer Virtual Memory : " & My.Computer.Info.TotalVirtualMemory.ToString & " bytes")
            Case 4
                ListBox2.Items.Clear()
                With Computer
                    ListBox2.Items.Add("BIOS Manufacturer : " & .BIOSManufacturer)
                    ListBox2.Items.Add("BIOS Version : " & .BIOSVersion)
                    ListBox2.Items.Add("BIOS Language : " & .BIOSLanguage)
                    ListBox2.Items.Add("BIOS Name : " & .BIOSName)
                    ListBox2.Items.Add("BIOS Serial Number : " & .BIOSSerialNumber)
                End With
            Case 5
                ListBox2.Items.Clear()
                With Computer
                    ListBox2.Items.Add("Keyboard Name : " & .KeyboardName)
                    ListBox2.Items.Add("Keyboard Function Keys : " & .KeyboardFunctions)
                End With
            Case 6
                ListBox2.Items.Clear()
                With Computer
                    ListBox2.Items.Add("Processor Address Width : " & .AddressWidth & " bit")
                    ListBox2.Items.Add("Processor Data Width : " & .DataWidth & " bit")
                    ListBox2.Items.Add("Computer Processors : " & Environment.ProcessorCount)
                    ListBox2.Items.Add("Current Clock Speed : " & .CurrentClockSpeed)
                    ListBox2.Items.Add("L2Cache Size : " & .L2CacheSize)
                    ListBox2.Items.Add("Processor Manufacturer : " & .ProcessorManufacturer)
                    ListBox2.Items.Add("Processor Name : " & .ProcessorName)
                    ListBox2.Items.Add("Processor Socket Designation : " & .SocketDesignation)
                    ListBox2.Items.Add("Processor Version : " & .ProcessorVersion)
                End With
            Case 7
                ListBox2.Items.Clear()
                If My.Computer.Mouse.WheelExists Then
                    ListBox2.Items.Add("Mouse Wheel : Yes")
                Else
                    ListBox2.Items.Add("Mouse Wheel : No")
                End If
            Case 8
                ListBox2.Items.Clear()
                ' Any enumeration error is reported inside GetNetworkComputers, so this loop then
                ' sees an empty or partial list.
                Dim computers As ArrayList = GetNetworkComputers()
                For Each NetworkComputer As String In computers
                    ListBox2.Items.Add(NetworkComputer)
                Next
        End Select
    End Sub
    ''' <summary>
    ''' Takes a registry byte array, copies the 16 bytes at offsets 52 to 67, and turns the first 15
    ''' of them into 25 characters from KeyChars, split into five groups of five by four dashes, 29
    ''' characters in all.
    ''' </summary>
    Function GetProductKey(ByVal KeyPath As String, ByVal ValueName As String) As String

        ' The Nothing default makes a missing key or value return "N/A" instead of throwing.
        Dim Value As Object = My.Computer.Registry.GetValue(KeyPath, ValueName, Nothing)

        If Value Is Nothing Then Return "N/A"

        Dim START_BYTE As Integer = 52
        Dim END_BYTE As Integer = 67
        Dim KeyChars(24) As String
        KeyChars(0) = "B" : KeyChars(1) = "C" : KeyChars(2) = "D" : KeyChars(3) = "F" : KeyChars(4) = "G" : KeyChars(5) = "H"
        KeyChars(6) = "J" : KeyChars(7) = "K" : KeyChars(8) = "M" : KeyChars(9) = "P" : KeyChars(10) = "Q" : KeyChars(11) = "R"
        KeyChars(12) = "T" : KeyChars(13) = "V" : KeyChars(14) = "W" : KeyChars(15) = "X" : KeyChars(16) = "Y" : KeyChars(17) = "2"
        KeyChars(18) = "3" : KeyChars(19) = "4" : KeyChars(20) = "6" : KeyChars(21) = "7" : KeyChars(22) = "8" : KeyChars(23) = "9"
        Dim CHAR_START As Integer = 29
        Const CHAR_END As Integer = 0
        Const DECODE_LENGTH As Integer = 16
        Dim CHAR_TO_DECODE As Integer = 15
        Dim ProductKey(DECODE_LENGTH - 1) As String
        Dim Chars(30) As String

        Dim i, cur, cP, nValue As Integer, sCurrentDigit As String
        Dim sHex As String = ""

        ' Value is late-bound, so this indexing relies on the registry value being an array.
        For i = LBound(Value) To UBound(Value)
            sHex &= " " & Hex(Value(i))
        Next

        Dim sKeyHex As String = ""
        For i = START_BYTE To END_BYTE
            ProductKey(i - START_BYTE) = Value(i)
            sKeyHex &= " " & Hex(ProductKey(i - START_BYTE))
        Next

        sCurrentDigit = ""
        ' Builds the string from the last position (28) down to 0; positions 23, 17, 11 and 5
        ' satisfy (i + 1) Mod 6 = 0 and receive a dash.
        For i = CHAR_START - 1 To CHAR_END Step -1
            If (i + 1) Mod 6 = 0 Then
                ' 如果是6的整数倍，将 Chars(i) 设置为 "-"
                Chars(i) = "-"
                sCurrentDigit &= "-"
            Else
                ' Treats ProductKey(0..14) as one number with index 14 most significant and
                ' divides it by 24 in place, one byte at a time from the top; the final remainder
                ' cur (0 to 23) picks the character. With cur = 5 and a byte of 200, nValue = 1280
                ' Or 200 = 1480, the byte becomes 61 and cur becomes 16.
                cur = 0
                For cP = CHAR_TO_DECODE - 1 To 0 Step -1
                    ' cur is below 24, so cur * 256 leaves the low eight bits clear and Or acts
                    ' like adding the byte.
                    nValue = (cur * 256.0) Or ProductKey(cP)
                    ProductKey(cP) = nValue \ 24
                    cur = nValue Mod 24
                Next

                Chars(i) = KeyChars(cur)
                sCurrentDigit &= KeyChars(cur)
            End If
        Next

        ' Characters were appended from position 28 downward, so reversing puts them in
        ' left-to-right order.
        Return StrReverse(sCurrentDigit)

    End Function
    ''' <summary>
    ''' Field order and types must match the native level-100 record, because PtrToStructure reads
    ''' each entry from this layout and Marshal.SizeOf of it sets the stride between entries.
    ''' </summary>
    Public Structure _SERVER_INFO_100
        Friend sv100_platform_id As Integer
        <MarshalAs(UnmanagedType.LPWStr)> Friend sv100_name As String
    End Structure
    ''' <summary>
    ''' Declared Unicode so native strings are wide; a return of 0 is the only value treated as
    ''' success below.
    ''' </summary>
    Private Declare Unicode Function NetServerEnum Lib "netapi32" ( _
    ByVal Servername As IntPtr, _
    ByVal Level As Integer, _
    ByRef bufptr As IntPtr, _
    ByVal PrefMaxLen As Integer, _
    ByRef entriesread As Integer, _
    ByRef TotalEntries As Integer, _
    ByVal serverType As Integer, _
    ByVal Domain As IntPtr, _
    ByVal ResumeHandle As IntPtr) As Integer

    Public Declare Unicode Function NetApiBufferFree Lib "netapi32.dll" (ByVal buffer As IntPtr) As Long

    ''' <summary>
    ''' Calls NetServerEnum at information level 100 with no size limit (-1), so one call returns
    ''' every entry in one native buffer, then copies each name into a managed ArrayList.
    ''' </summary>
    Function GetNetworkComputers() As ArrayList
        Dim ServerInfo100 As _SERVER_INFO_100
        Dim NetworkComputers As New ArrayList
        Dim lServerPlatforms, lServerTypes As Integer
        Dim lResumeHandle As IntPtr = IntPtr.Zero
        Dim lBufPtr As IntPtr = IntPtr.Zero
        Dim lEntriesRead As Integer = 0
        Dim lTotalEntries As Integer = 0
        Dim lSize As Integer = Marshal.SizeOf(GetType(_SERVER_INFO_100))
        Dim lRet As Integer
        Dim i As Integer
        lServerPlatforms = 1
        lServerTypes = 2
        Try
            ' The two flag values are combined with Or into 3 and passed as the server-type
            ' filter; a null server name and domain are passed as IntPtr.Zero.
            lRet = NetServerEnum(IntPtr.Zero, 100, lBufPtr, -1, lEntriesRead, lTotalEntries, lServerPlatforms Or lServerTypes, IntPtr.Zero, lResumeHandle)
            If lRet = 0 Then
                For i = 0 To lTotalEntries - 1
                    ' Entry i starts at the buffer base plus i times the structure size;
                    ' lResumeHandle is reused here only as that address.
                    lResumeHandle = New IntPtr(lBufPtr.ToInt64 + (i * lSize))
                    ServerInfo100 = CType(Marshal.PtrToStructure(lResumeHandle, GetType(_SERVER_INFO_100)), _SERVER_INFO_100)
                    NetworkComputers.Add(ServerInfo100.sv100_name)
                Next
            End If
        Catch ex As Exception
            MsgBox("The following error occured: " & ex.Message, MsgBoxStyle.Exclamation, "Error")
        Finally
            ' Runs on success and failure, freeing the buffer the native call allocated.
            NetApiBufferFree(lBufPtr)
        End Try
        Return NetworkComputers
    End Function
    Private Sub SystemUptimeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SystemUptimeToolStripMenuItem.Click
        Uptime.ShowDialog()
    End Sub
    ''' <summary>
    ''' End stops the program at once, without raising the usual form-closing events.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        End
    End Sub
    Private Sub AboutTalroToToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutTalroToToolStripMenuItem.Click
        About.ShowDialog()
    End Sub
    ''' <summary>
    ''' Prepends "mailto:" unless it is already there in any letter case, then appends subject and
    ''' body as query parts, starting with "?" and joining with "&amp;"; ("x", "Hi", "") gives
    ''' "mailto:x?subject=Hi". Subject and body are inserted as-is, and False is returned only when
    ''' Process.Start throws.
    ''' </summary>
    Function OpenEmail(ByVal EmailAddress As String, Optional ByVal Subject As String = "", Optional ByVal Body As String = "") As Boolean

        Dim bSuccess As Boolean = True
        Dim sEmail As String

        sEmail = EmailAddress
        If LCase(Strings.Left(sEmail, 7)) <> "mailto:" Then sEmail = "mailto:" & sEmail

        If Subject <> "" Then sEmail &= "?subject=" & Subject
        If Body <> "" Then
            sEmail &= IIf(Subject = "", "?", "&")
            sEmail &= "body=" & Body
        End If

        Try
            ' 打开一个电子邮件窗口
            Process.Start(sEmail)
        Catch
            bSuccess = False
        End Try

        Return bSuccess

    End Function
    Private Sub SendFeedbackToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendFeedbackToolStripMenuItem.Click
        OpenEmail("support@sysinfo.example", "TalroTo Feedback", "")
    End Sub
    ''' <summary>
    ''' Hovering the status label opens the uptime dialog modally, the same as the menu item.
    ''' </summary>
    Private Sub ToolStripStatusLabel1_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel1.MouseHover
        Uptime.ShowDialog()
    End Sub
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Dim p As System.Drawing.Point = Cursor.Position
        ToolStripStatusLabel2.Text = p.ToString
    End Sub
    Private Sub OnlineSupportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OnlineSupportToolStripMenuItem.Click
        Try
            Process.Start("http://sysinfo.example")
        Catch ex As Exception
            MsgBox("The following error occured: " & ex.Message, MsgBoxStyle.Exclamation, "Error")
        End Try
    End Sub
End Class
