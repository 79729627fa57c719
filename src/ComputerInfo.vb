' Takes a one-time snapshot of account, processor, keyboard, motherboard, operating system,
' computer system and BIOS details from WMI, and exposes each value as a read-only property. Seven
' searchers, one per WMI class, are built as fields. The constructor runs each query in turn and
' copies selected properties into string fields, and the getters return those fields unchanged.
' Nothing is queried again after construction. A query that finds no instances leaves its fields
' as Nothing, and when several instances come back the last one enumerated is the one kept.
Imports System.Management

Public Class ComputerInfo

    ''' <summary>
    ''' Creating a searcher only stores the WQL text. The query does not run until Get is called in
    ''' the constructor, so query or access failures surface there and not at field initialisation.
    ''' </summary>
    Private objOS As ManagementObjectSearcher = _
    New ManagementObjectSearcher("SELECT * FROM Win32_OperatingSystem")

    Private objCS As ManagementObjectSearcher = _
    New ManagementObjectSearcher("SELECT * FROM Win32_ComputerSystem")

    Private objBIOS As ManagementObjectSearcher = _
    New ManagementObjectSearcher("SELECT * FROM Win32_BIOS")

    Private objMotherboard As ManagementObjectSearcher = _
    New ManagementObjectSearcher("SELECT * FROM Win32_MotherboardDevice")

    Private objUserAccounts As ManagementObjectSearcher = _
    New ManagementObjectSearcher("SELECT * FROM Win32_UserAccount")

    Private objKeyboard As ManagementObjectSearcher = _
    New ManagementObjectSearcher("SELECT * FROM Win32_Keyboard")

    Private objProcessor As ManagementObjectSearcher = _
    New ManagementObjectSearcher("SELECT * FROM Win32_Processor")

    ''' <summary>
    ''' One enumeration variable is shared by every loop in the constructor. Because it is a field
    ''' rather than a local, each For Each reuses it in turn.
    ''' </summary>
    Dim objMgmt As ManagementObject

    ''' <summary>
    ''' Each of these fields stays Nothing until the constructor assigns it, and none is written
    ''' afterwards.
    ''' </summary>
    Dim m_strComputerName As String
    Dim m_strManufacturer As String
    Dim m_strBootDevice As String
    Dim m_StrModel As String
    Dim m_strOSName As String
    Dim m_strOSVersion As String
    Dim m_strSystemType As String
    Dim m_strTotalPhysicalMemory As String
    Dim m_strEncryptionLevel As String
    Dim m_strBIOSManufacturer As String
    Dim m_strWindowsDir As String
    Dim m_strBIOSVersion As String
    Dim m_strBIOSLanguage As String
    Dim m_strBIOSName As String
    Dim m_strBIOSSerialNumber As String
    Dim m_strDomain As String
    Dim m_strBuildNumber As String
    Dim m_strBuildType As String
    Dim m_strRegisteredUser As String
    Dim m_strSerialNumber As String
    Dim m_MotherboardName As String
    Dim m_MotherboardPrimaryBusType As String
    Dim m_MotherboardSecondryBusType As String
    Dim m_strUserName As String
    Dim m_strUserSID As String
    Dim m_strKeyboardName As String
    Dim m_strKeyboardFunctions As String
    Dim m_strAddressWidth As String
    Dim m_strDataWidth As String
    Dim m_strCurrentClockSpeed As String
    Dim m_strL2CacheSize As String
    Dim m_strProcessorManufacturer As String
    Dim m_strProcessorName As String
    Dim m_strSocketDesignation As String
    Dim m_strProcessorVersion As String

    ''' <summary>
    ''' Runs all seven queries one after another: user accounts, processor, keyboard, motherboard,
    ''' operating system, computer system, then BIOS. No exception is caught, so a failure in any
    ''' Get or property read escapes New and no instance is created. Every caller of New waits for
    ''' all queries to finish.
    ''' </summary>
    Public Sub New()


        ' Win32_UserAccount returns one instance per account, and each pass overwrites both
        ' fields. With three accounts, UserAccountNames and UserAccountSIDs therefore return only
        ' the third account's name and SID, not a list.
        For Each objMgmt In objUserAccounts.Get
            ' A WMI property that comes back as Nothing is stored as Nothing. Property names are
            ' matched regardless of case, so "name" reads Name.
            m_strUserName = objMgmt("name")?.ToString
            m_strUserSID = objMgmt("sid")?.ToString
        Next

        ' A machine with more than one processor yields one instance per processor, and the values
        ' kept are those of the last instance enumerated.
        For Each objMgmt In objProcessor.Get
            m_strAddressWidth = objMgmt("addresswidth")?.ToString
            m_strDataWidth = objMgmt("datawidth")?.ToString
            ' Numeric WMI values become their decimal text with no unit appended. For example, a
            ' clock speed of 2400 becomes "2400", which is megahertz for this property, and
            ' L2CacheSize is likewise a bare number of kilobytes.
            m_strCurrentClockSpeed = objMgmt("currentclockspeed")?.ToString
            m_strL2CacheSize = objMgmt("l2cachesize")?.ToString
            m_strProcessorManufacturer = objMgmt("manufacturer")?.ToString
            m_strProcessorName = objMgmt("name")?.ToString
            m_strSocketDesignation = objMgmt("socketdesignation")?.ToString
            m_strProcessorVersion = objMgmt("version")?.ToString
        Next

        For Each objMgmt In objKeyboard.Get
            m_strKeyboardName = objMgmt("name")?.ToString
            ' KeyboardFunctions is read from numberoffunctionkeys, so it returns the count of
            ' function keys as text.
            m_strKeyboardFunctions = objMgmt("numberoffunctionkeys")?.ToString
        Next

        ' The same "name" key is read from different WMI classes in different loops, so each
        ' loop's field refers only to its own class's instance.
        For Each objMgmt In objMotherboard.Get
            m_MotherboardName = objMgmt("name")?.ToString
            m_MotherboardPrimaryBusType = objMgmt("primarybustype")?.ToString
            m_MotherboardSecondryBusType = objMgmt("secondarybustype")?.ToString
        Next

        For Each objMgmt In objOS.Get
            m_strOSName = objMgmt("name")?.ToString
            m_strOSVersion = objMgmt("version")?.ToString
            ' The computer name comes from csname on the operating system instance, not from the
            ' Win32_ComputerSystem query that runs afterwards.
            m_strComputerName = objMgmt("csname")?.ToString
            m_strWindowsDir = objMgmt("windowsdirectory")?.ToString
            m_strBootDevice = objMgmt("bootdevice")?.ToString
            m_strEncryptionLevel = objMgmt("encryptionlevel")?.ToString
            m_strBuildNumber = objMgmt("buildnumber")?.ToString
            m_strBuildType = objMgmt("buildtype")?.ToString
            m_strRegisteredUser = objMgmt("registereduser")?.ToString
            m_strSerialNumber = objMgmt("serialnumber")?.ToString
        Next

        ' Manufacturer and Model come from this computer-system query. BIOSManufacturer and
        ' ProcessorManufacturer are filled from separate classes and can differ.
        For Each objMgmt In objCS.Get
            m_strManufacturer = objMgmt("manufacturer")?.ToString
            m_StrModel = objMgmt("model")?.ToString
            m_strSystemType = objMgmt("systemtype")?.ToString
            ' Total physical memory arrives as an unsigned 64-bit count of bytes and is kept as
            ' digits, for example "17179869184" for 16 GiB. Parse it, for example with
            ' UInt64.Parse, before doing arithmetic on it.
            m_strTotalPhysicalMemory = objMgmt("totalphysicalmemory")?.ToString
            m_strDomain = objMgmt("domain")?.ToString
        Next

        ' BIOS is queried last, so if this Get throws, every value gathered above is discarded
        ' along with the failed construction.
        For Each objMgmt In objBIOS.Get
            m_strBIOSManufacturer = objMgmt("manufacturer")?.ToString
            m_strBIOSVersion = objMgmt("version")?.ToString
            m_strBIOSLanguage = objMgmt("currentlanguage")?.ToString
            m_strBIOSName = objMgmt("name")?.ToString
            m_strBIOSSerialNumber = objMgmt("serialnumber")?.ToString
        Next


    End Sub

    ''' <summary>
    ''' Declared without an As clause, so this property and every other one returns Object. The
    ''' value is a String, or Nothing when the query returned no instance or the property was empty.
    ''' </summary>
    Public ReadOnly Property ComputerName()
        Get
            Return m_strComputerName
        End Get
    End Property

    Public ReadOnly Property Manufacturer()
        Get
            Return m_strManufacturer
        End Get
    End Property

    Public ReadOnly Property Model()
        Get
            Return m_StrModel
        End Get
    End Property

    Public ReadOnly Property OsName()
        Get
            Return m_strOSName
        End Get
    End Property

    Public ReadOnly Property OSVersion()
        Get
            Return m_strOSVersion
        End Get
    End Property

    Public ReadOnly Property SystemType()
        Get
            Return m_strSystemType
        End Get
    End Property


    ''' <summary>
    ''' Returns the operating system's serial number from Win32_OperatingSystem, which is separate
    ''' from BIOSSerialNumber.
    ''' </summary>
    Public ReadOnly Property OSSerialNumber()
        Get
            Return m_strSerialNumber
        End Get
    End Property


    ''' <summary>
    ''' Returns the byte count as text, not a number, so comparisons on it are string comparisons
    ''' unless the caller converts it first.
    ''' </summary>
    Public ReadOnly Property TotalPhysicalMemory()
        Get
            Return m_strTotalPhysicalMemory
        End Get
    End Property

    Public ReadOnly Property WindowsDirectory()
        Get
            Return m_strWindowsDir
        End Get
    End Property

    Public ReadOnly Property RegisteredUser()
        Get
            Return m_strRegisteredUser
        End Get
    End Property

    Public ReadOnly Property ComputerDomain()
        Get
            Return m_strDomain
        End Get
    End Property

    Public ReadOnly Property BootDevice()
        Get
            Return m_strBootDevice
        End Get
    End Property

    Public ReadOnly Property EncryptionLevel()
        Get
            Return m_strEncryptionLevel
        End Get
    End Property

    Public ReadOnly Property ComputerBuildType()
        Get
            Return m_strBuildType
        End Get
    End Property

    Public ReadOnly Property ComputerBuildNumber()
        Get
            Return m_strBuildNumber
        End Get
    End Property

    Public ReadOnly Property BIOSManufacturer()
        Get
            Return m_strBIOSManufacturer
        End Get
    End Property

    Public ReadOnly Property BIOSVersion()
        Get
            Return m_strBIOSVersion
        End Get
    End Property

    Public ReadOnly Property BIOSLanguage()
        Get
            Return m_strBIOSLanguage
        End Get
    End Property

    Public ReadOnly Property BIOSName()
        Get
            Return m_strBIOSName
        End Get
    End Property

    Public ReadOnly Property BIOSSerialNumber()
        Get
            Return m_strBIOSSerialNumber
        End Get
    End Property

    Public ReadOnly Property MotherboardName()
        Get
            Return m_MotherboardName
        End Get
    End Property

    Public ReadOnly Property MotherboardPrimaryBusType()
        Get
            Return m_MotherboardPrimaryBusType
        End Get
    End Property

    Public ReadOnly Property MotherboardSecondryBusType()
        Get
            Return m_MotherboardSecondryBusType
        End Get
    End Property

    ''' <summary>
    ''' Holds a single account name, the last one the user-account query enumerated.
    ''' </summary>
    Public ReadOnly Property UserAccountNames()
        Get
            Return m_strUserName
        End Get
    End Property

    ''' <summary>
    ''' Holds the SID of that same last account, so it always pairs with UserAccountNames.
    ''' </summary>
    Public ReadOnly Property UserAccountSIDs()
        Get
            Return m_strUserSID
        End Get
    End Property

    Public ReadOnly Property KeyboardName()
        Get
            Return m_strKeyboardName
        End Get
    End Property

    Public ReadOnly Property KeyboardFunctions()
        Get
            Return m_strKeyboardFunctions
        End Get
    End Property

    ''' <summary>
    ''' Returned as the processor's address width in bits as text, for example "64".
    ''' </summary>
    Public ReadOnly Property AddressWidth()
        Get
            Return m_strAddressWidth
        End Get
    End Property

    Public ReadOnly Property DataWidth()
        Get
            Return m_strDataWidth
        End Get
    End Property

    Public ReadOnly Property CurrentClockSpeed()
        Get
            Return m_strCurrentClockSpeed
        End Get
    End Property

    ''' <summary>
    ''' Kilobytes as text; the value is Nothing if the processor instance reports no L2 size.
    ''' </summary>
    Public ReadOnly Property L2CacheSize()
        Get
            Return m_strL2CacheSize
        End Get
    End Property

    Public ReadOnly Property ProcessorManufacturer()
        Get
            Return m_strProcessorManufacturer
        End Get
    End Property

    ''' <summary>
    ''' Taken from the processor instance's name, separate from the OS, keyboard, motherboard and
    ''' BIOS names read under the same key.
    ''' </summary>
    Public ReadOnly Property ProcessorName()
        Get
            Return m_strProcessorName
        End Get
    End Property

    Public ReadOnly Property SocketDesignation()
        Get
            Return m_strSocketDesignation
        End Get
    End Property

    Public ReadOnly Property ProcessorVersion()
        Get
            Return m_strProcessorVersion
        End Get
    End Property

End Class
