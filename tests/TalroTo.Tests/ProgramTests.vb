<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's own default instances (My.Forms) on the test's thread, with STUBS_ROOT at
''' the made folder root/ beside the tests.
''' </summary>
Public Class ProgramTests
    ''' <summary>
    ''' These are My.Forms default instances, so a form that one test closes is made anew on its
    ''' next access, while a form that is only hidden keeps its state.
    ''' </summary>
    Private ReadOnly Forms As Global.TalroTo.My.MyProject.MyForms = Global.TalroTo.My.Forms

    Public Sub New()
        ' xUnit builds a new instance for each test, so this resets STUBS_ROOT to the made root
        ' even after a test has pointed it elsewhere.
        Environment.SetEnvironmentVariable("STUBS_ROOT", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "root"))
        Forms.Form1.Show()
    End Sub

    Private Class StartedApplication
        Inherits Global.TalroTo.My.MyApplication
        ''' <summary>
        ''' Calls the protected OnCreateMainForm that application startup would call and returns the
        ''' form it chose, without running a message loop.
        ''' </summary>
        Function CreatedMainForm() As Form
            OnCreateMainForm()
            Return MainForm
        End Function
    End Class

    ''' <summary>
    ''' Pumps the form's messages until the condition holds or five seconds have passed.
    ''' </summary>
    Private Shared Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim deadline As DateTime = DateTime.Now.AddSeconds(5)
        While Not condition() AndAlso DateTime.Now < deadline
            ' Runs pending messages so that Windows Forms timers, which tick through this thread's
            ' message queue, can fire. If the deadline passes, the sub just returns and the
            ' caller's assertion reports the value it finds.
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    <Fact>
    Public Sub StartMakesForm1TheMainFormWithTheNineCategories()
        Assert.Same(Forms.Form1, New StartedApplication().CreatedMainForm())
        Assert.Equal({"User Accounts Information", "Motherboard Information", "Operating System Information",
                      "Computer System Information", "BIOS Information", "Keyboard Information",
                      "Processor Information", "Mouse Information", "Network Computers"},
                     Forms.Form1.ListBox1.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub Timer2ShowsTheCursorPosition()
        Cursor.Position = New Drawing.Point(10, 20)
        ' The label is cleared first so that the wait ends only once a Timer2 tick has written it
        ' again. The expected text is the ToString form of Point.
        Forms.Form1.ToolStripStatusLabel2.Text = ""
        WaitFor(Function() Forms.Form1.ToolStripStatusLabel2.Text <> "")
        Assert.Equal("{X=10,Y=20}", Forms.Form1.ToolStripStatusLabel2.Text)
    End Sub

    <Fact>
    Public Sub UptimeDialogStartsTimer1WhichShowsTheUptime()
        Forms.Uptime.Show()
        ' Load runs during Show, so Timer1 is already started when Show returns.
        Assert.True(Forms.Form1.Timer1.Enabled)
        WaitFor(Function() Forms.Uptime.Label1.Text <> "")
        Assert.Equal("1:2:3", Forms.Uptime.Label1.Text)
        ' A day later, read anew, with the hours past 24.
        Dim later As String = Path.Combine(Path.GetTempPath(), "talroto-later")
        Directory.CreateDirectory(Path.Combine(later, "proc"))
        ' The stub takes the first number, the seconds since boot. 93723 s is 26 h (93600 s), 2
        ' min (120 s) and 3 s, with the half second dropped, so the hours don't wrap at 24.
        File.WriteAllText(Path.Combine(later, "proc", "uptime"), "93723.5 12.0")
        ' Takes effect at the next tick because each read goes to the file anew. The next test's
        ' constructor sets STUBS_ROOT back.
        Environment.SetEnvironmentVariable("STUBS_ROOT", later)
        WaitFor(Function() Forms.Uptime.Label1.Text <> "1:2:3")
        Assert.Equal("26:2:3", Forms.Uptime.Label1.Text)
        Forms.Uptime.Hide()
    End Sub

    <Fact>
    Public Sub AboutDialogShowsTitleAndVersion()
        Forms.About.Show()
        Assert.Equal("TalroTo", Forms.About.LabelTitle.Text)
        Assert.Equal("Version 1.0.0.0", Forms.About.LabelVersion.Text)
        ' Closing disposes this default instance, so a later access to Forms.About makes a fresh
        ' one whose Load runs again.
        Forms.About.Close()
    End Sub

    ''' <summary>
    ''' Selects the category in Form1's left list and returns the lines of the right-hand list.
    ''' </summary>
    Private Function Category(ByVal index As Integer) As String()
        ' Cleared first so that selecting the index raises a change even when an earlier test left
        ' the same category selected. ListBox2 is then read at once, with no waiting.
        Forms.Form1.ListBox1.SelectedIndex = -1
        Forms.Form1.ListBox1.SelectedIndex = index
        Return Forms.Form1.ListBox2.Items.Cast(Of String)().ToArray()
    End Function

    <Fact>
    Public Sub UserAccountsShowTheLastAccountAndItsSid()
        ' The SID is the stub's prefix followed by the account's third passwd field, its user id.
        Assert.Equal({"Current User : " & Environment.UserName, "Account Usernames : ada", "Account SIDs : S-1-22-1-1000"}, Category(0))
    End Sub

    <Fact>
    Public Sub MotherboardShowsItsNameAndTheBusesThatExist()
        ' The stub sets the secondary bus only when sys/bus/isa exists under the root, so here it
        ' is Nothing and prints as empty. The label's spelling is matched as the form writes it.
        Assert.Equal({"Motherboard Name : Test Board", "Motherboard Primary Bus Type : PCI", "Motherboard Secondry Bus Type : "}, Category(1))
    End Sub

    <Fact>
    Public Sub OperatingSystemShowsTheSystemFilesAndNoProductKey()
        Dim lines As String() = Category(2)
        ' The stub never sets WindowsDirectory, BuildType or RegisteredUser, so all three show
        ' empty.
        Assert.Equal({"OS Name : Test Linux 1.0", "OS Version : 6.1.0-test", "OS Windows Directory : "}, lines.Take(3))
        Assert.Contains("OS Boot Device : /dev/sda1", lines)
        Assert.Equal({"OS Build Number : #1 SMP Test", "OS Build Type : ", "OS Registered User : ",
                      "OS Serial Number : 0123456789abcdef0123456789abcdef", "OS Product Key : N/A"}, lines.Skip(lines.Length - 5))
    End Sub

    <Fact>
    Public Sub ComputerSystemShowsTheMachineAndItsMemory()
        Dim lines As String() = Category(3)
        Assert.Equal({"Computer Name : testhost", "Computer Manufacturer : Test Vendor", "Computer Model : Test Model",
                      "Computer System Type : x86_64"}, lines.Take(4))
        Assert.Contains("Computer Drive : /", lines)
        ' 2097152 is a MemTotal of 2048 kB times 1024, as the stub converts it. Skip and Take
        ' leave out the last line, whose value varies and is checked only by its start.
        Assert.Equal({"Computer Domain : test.example", "Computer Physical Memory : 2097152 bytes"}, lines.Skip(lines.Length - 3).Take(2))
        Assert.StartsWith("Computer Virtual Memory : ", lines.Last())
    End Sub

    ''' <summary>
    ''' The made BIOS has no language, which WMI gives as Nothing.
    ''' </summary>
    <Fact>
    Public Sub BiosShowsVendorVersionAndSerial()
        ' The name is the stub's vendor and version joined by a space.
        Assert.Equal({"BIOS Manufacturer : Test BIOS Inc.", "BIOS Version : 1.2.3", "BIOS Language : ",
                      "BIOS Name : Test BIOS Inc. 1.2.3", "BIOS Serial Number : SN123"}, Category(4))
    End Sub

    <Fact>
    Public Sub KeyboardShowsTheKeyboardAndCountsItsFunctionKeys()
        ' The count is how many of the F1 to F24 key codes have their bit set in the made
        ' keyboard's B: KEY bitmap.
        Assert.Equal({"Keyboard Name : Test Keyboard", "Keyboard Function Keys : 13"}, Category(5))
    End Sub

    <Fact>
    Public Sub ProcessorShowsTheLastProcessor()
        ' The processor count comes from the runtime, not from the made cpuinfo. "64 bit" holds
        ' only on a 64-bit OS, since the stub derives both widths from that. 3000 is cpu MHz
        ' rounded, and 2048 is the first word of cache size.
        Assert.Equal({"Processor Address Width : 64 bit", "Processor Data Width : 64 bit", "Computer Processors : " & Environment.ProcessorCount,
                      "Current Clock Speed : 3000", "L2Cache Size : 2048", "Processor Manufacturer : GenuineIntel",
                      "Processor Name : Test CPU 1", "Processor Socket Designation : 1", "Processor Version : Model 86, Stepping 4"}, Category(6))
    End Sub

    <Fact>
    Public Sub MouseShowsTheWheel()
        Assert.Equal({"Mouse Wheel : Yes"}, Category(7))
    End Sub

    <Fact>
    Public Sub NetworkComputersListTheHostsInOrder()
        Assert.Equal({"localhost", "alpha", "beta"}, Category(8))
    End Sub

    <Fact>
    Public Sub ProductKeyIsDecodedFromDigitalProductId()
        Dim id(163) As Byte
        id(52) = 25
        ' Written under HKEY_CURRENT_USER, so no elevation is needed. The Finally removes the key
        ' even when the assertion fails.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\TalroTo.Tests").SetValue("DigitalProductId", id, Microsoft.Win32.RegistryValueKind.Binary)
        Try
            Assert.Equal("BBBBB-BBBBB-BBBBB-BBBBB-BBBCC", Forms.Form1.GetProductKey("HKEY_CURRENT_USER\Software\TalroTo.Tests", "DigitalProductId"))
        Finally
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\TalroTo.Tests")
        End Try
    End Sub

    ''' <summary>
    ''' What the action hands to the browser, with BROWSER set to a script that writes its argument.
    ''' </summary>
    Private Function HandedOn(ByVal action As Action) As String
        Dim handed As String = Path.Combine(Path.GetTempPath(), "talroto-handed")
        ' The script writes to a .tmp file and then renames it, so the file being waited for
        ' appears only once its content is complete.
        File.WriteAllText(handed & ".sh", "printf '%s' ""$1"" > " & handed & ".tmp && mv " & handed & ".tmp " & handed & vbLf)
        ' A file left by an earlier call would otherwise end the wait at once with stale text.
        File.Delete(handed)
        ' Per the Process stub, xdg-open hands the link to the command in BROWSER when there is no
        ' desktop, so the link arrives as the script's $1.
        Environment.SetEnvironmentVariable("BROWSER", "sh " & handed & ".sh")
        action()
        ' xdg-open runs as a separate process, so the file appears some time after the action
        ' returns.
        WaitFor(Function() File.Exists(handed))
        Return File.ReadAllText(handed)
    End Function

    <Fact>
    Public Sub HelpMenuHandsItsLinksOn()
        Assert.Equal("mailto:support@sysinfo.example?subject=TalroTo Feedback", HandedOn(AddressOf Forms.Form1.SendFeedbackToolStripMenuItem.PerformClick))
        Assert.Equal("http://sysinfo.example", HandedOn(AddressOf Forms.Form1.OnlineSupportToolStripMenuItem.PerformClick))
    End Sub

    <Fact>
    Public Sub OpenEmailBuildsTheMailtoLink()
        Dim opened As Boolean
        ' OpenEmail's result is captured inside the action, since HandedOn returns only the text
        ' that was handed on.
        Assert.Equal("mailto:a@b.example", HandedOn(Sub() opened = Forms.Form1.OpenEmail("a@b.example")))
        Assert.True(opened)
        ' A link given with its own MailTo: prefix gets no second one. An empty subject is left
        ' out, and the body's space is passed on unencoded.
        Assert.Equal("MailTo:a@b.example?body=hi there", HandedOn(Sub() Forms.Form1.OpenEmail("MailTo:a@b.example", "", "hi there")))
        Assert.Equal("mailto:a@b.example?subject=s&body=hi", HandedOn(Sub() Forms.Form1.OpenEmail("a@b.example", "s", "hi")))
        Dim path As String = Environment.GetEnvironmentVariable("PATH")
        ' With PATH empty, xdg-open cannot be found, and OpenEmail is expected to report False.
        ' The Finally restores PATH for the tests that follow.
        Environment.SetEnvironmentVariable("PATH", "")
        Try
            Assert.False(Forms.Form1.OpenEmail("a@b.example"))
        Finally
            Environment.SetEnvironmentVariable("PATH", path)
        End Try
    End Sub
End Class
