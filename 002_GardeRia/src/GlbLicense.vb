Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography
Imports System.Net


''' <summary>
''' Decides whether the program may run by reading an encrypted license file, checking its validity
''' window and binding it to either a network adapter's hardware address or the application volume's
''' serial number. GetGeneralPermission finds the file and calls decryptFile, which fills the shared
''' module fields (netID, dTime_end, dTime_start, license_Permission, the two instance counts,
''' diskSerialID). It then checks the dates and the machine identity, throwing an exception whose
''' message is the user-facing reason. Get_GUI_Permission and Get_Solver_Permission run that check
''' first and only then count running processes against the licensed counts, so decryptFile must run
''' before those comparisons mean anything. RequestLicense and GetNetAdapterAddresses format this
''' machine's identifiers so a user can ask for a license.
''' </summary>
Module GlbLicense
    Public Const PerMissIon_ As Short = 1
    Public EvaluatioN As Byte
    ''' <summary>
    ''' Expiry moment read from the license; GetGeneralPermission accepts it while it is at or after
    ''' the current local time.
    ''' </summary>
    Public dTime_end As Date
    ''' <summary>
    ''' Start date from the license minus one day, or the decrypt time minus one day when the field
    ''' holds a dash.
    ''' </summary>
    Public dTime_start As Date

    ''' <summary>
    ''' Space-separated list of hardware addresses in dash-separated hex form, as written in the
    ''' license, e.g. "00-1A-2B-3C-4D-5E 00-1A-2B-3C-4D-5F".
    ''' </summary>
    Public netID As String
    ''' <summary>
    ''' Volume serial the license is bound to, in "XXXX-XXXX" form without its leading Z marker;
    ''' empty when the license carries no volume binding.
    ''' </summary>
    Public diskSerialID As String

    ''' <summary>
    ''' Tier code from the license, read by isFullyLicensed and isNotLicensed by decade or by last
    ''' digit depending on isElectroFlo; each failed check in GetGeneralPermission resets it to 0.
    ''' </summary>
    Public license_Permission As Short = 0

    Public Enum FreeLicenseEnum
        Offline = -1
        Unregistered = 0
        Registered = 1
        Paid = 2
    End Enum

    Public free_license_permission As FreeLicenseEnum = FreeLicenseEnum.Offline

    Public Class HardDrive
        Public Name As String
        Public Model As String
        Public Type As String
        Public SerialNo As String
    End Class

    <Serializable()> _
    Public Class Permission
        Public NetworkKey As String
        Public DateExpires As DateTime

        Public Sub New()
        End Sub

    End Class

    ''' <summary>
    ''' Read from the license by decryptFile; the running process count must exceed these before a
    ''' limit is reported, and that count includes the calling process itself.
    ''' </summary>
    Dim numGUILicenses, numSolverLicenses As Integer

    ''' <summary>
    ''' Replaced by a fresh Rijndael instance on each decryptFile call.
    ''' </summary>
    Public RijndaelAlg As Rijndael

    ''' <summary>
    ''' ANSI Win32 volume query; GetVolumeSerialID uses only the serial number output.
    ''' </summary>
    Private Declare Function GetVolumeInformation Lib "kernel32" Alias _
    "GetVolumeInformationA" (ByVal lpRootPathName As String, _
    ByVal lpVolumeNameBuffer As String, _
    ByVal nVolumeNameSize As Integer, ByRef lpVolumeSerialNumber As Integer, _
    ByRef lpMaximumComponentLength As Integer, _
    ByRef lpFileSystemFlags As Integer, _
    ByVal lpFileSystemNameBuffer As String, _
    ByVal nFileSystemNameSize As Integer) As Integer

    ' Replace with the real IV bytes.
    Private IVBytes() As Byte = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}

    ' Replace with the real key bytes.
    Private psswdBytes() As Byte = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0,
                                    &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0,
                                    &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0,
                                    &H0, &H0, &H0, &H0, &H0}

    ''' <summary>
    ''' Returns an empty string on success, otherwise the message of whatever exception the general
    ''' check or the instance count raised, including a missing or invalid file.
    ''' </summary>
    Public Function Get_GUI_Permission() As String
        Try
            GetGeneralPermission()
            If Not GUI_Has_Permission() Then
                license_Permission = 0
                Throw New Exception(numGUILicenses & " instance(s) of ELBEVEL are already running. Entering Demo mode")
            End If
        Catch ex As Exception
            Return ex.Message
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Opens the default mail client through the shell with a prefilled mailto URI; the body is
    ''' escaped so that newlines and ampersands stay inside the query, and a Nothing body becomes
    ''' empty.
    ''' </summary>
    Sub SendEmail(ByVal body As String)
        Dim sb As New StringBuilder()
        sb.Append("mailto:support@vendor.example")
        sb.Append("?subject=ELBEVEL License Request")
        sb.Append("&body=" & Uri.EscapeDataString(If(body, "")))
        Dim p As New Process()
        p.StartInfo.FileName = sb.ToString()
        p.StartInfo.UseShellExecute = True
        p.StartInfo.RedirectStandardOutput = False
        p.Start()
        ' Disposing only releases this Process object; the mail client it started keeps running.
        p.Dispose()
    End Sub

    Public allLicensesUsed As Boolean = False

    ''' <summary>
    ''' Unlike the GUI path, an exhausted count only sets allLicensesUsed, while exceptions from
    ''' GetGeneralPermission reach the caller.
    ''' </summary>
    Public Sub Get_Solver_Permission()
        GetGeneralPermission()
        If Not Solver_Has_Permission() Then
            allLicensesUsed = True
        End If
    End Sub

    ''' <summary>
    ''' Application directory with a trailing backslash; GetVolumeSerialID takes its first three
    ''' characters as the volume root, e.g. "C:\".
    ''' </summary>
    Public PthGUI As String = My.Application.Info.DirectoryPath & "\"

    ''' <summary>
    ''' The file sits next to the executable when isElectroFlo is set, otherwise in the per-user
    ''' documents folder.
    ''' </summary>
    Public Function GetLicenseFileLocation() As String
        If isElectroFlo Then
            Return My.Application.Info.DirectoryPath & "\lic.lic"
        Else
            Return GetDocumentsPath() & "lic.lic"
        End If
    End Function

    Public Sub GetGeneralPermission()
        Dim licLocation = GetLicenseFileLocation()

        ' On a first run without isElectroFlo, a license shipped beside the executable is copied
        ' into the documents folder; when both locations are the same, nothing is copied.
        If Not File.Exists(licLocation) Then
            Dim appLicLocation = My.Application.Info.DirectoryPath & "\lic.lic"
            If File.Exists(appLicLocation) Then
                File.Copy(appLicLocation, licLocation)
            End If
        End If

        ' The message ends with the RequestLicense text so the user has the identifiers needed to
        ' obtain a file.
        If Not File.Exists(licLocation) Then
            Throw New Exception("No license file (lic.lic) found in location: " & licLocation &
                                "" & vbNewLine & _
                                "" & RequestLicense())
        End If

        ' Any failure to open, decrypt or parse the file, such as a wrong key, a truncated file or
        ' a bad date, is reported as an invalid license.
        Try
            decryptFile(licLocation)
        Catch ex As Exception
            license_Permission = 0
            Throw New Exception("Invalid license file (lic.lic) in location: " & licLocation & vbNewLine & RequestLicense())
        End Try

        ' The empty Then branch is the valid case: the end time is now or later.
        If (TimeAfterNow(dTime_end)) Then
        Else
            If Not isFullyLicensed() Then
                CreateInvalidLicenseFile()
            End If
            license_Permission = 0
            Throw New Exception("License has expired. Please contact ELBEVEL for a new license")
        End If

        ' dTime_start already had a day subtracted, so a start read as 10 Jan becomes 9 Jan 00:00,
        ' which fails on 8 Jan and passes from 9 Jan on.
        If (TimeAfterNow(dTime_start)) Then
            If Not isFullyLicensed() Then
                CreateInvalidLicenseFile()
            End If

            license_Permission = 0
            Throw New Exception("License error #CB4. Please contact ELBEVEL for a full license.")
        End If

        ' Passes if any address in netID matches a local adapter or if the stored volume serial
        ' matches; the checks below only repeat the volume test to pick a specific message.
        If Not machineAddressAndIPExist(netID, "203.0.113.58", diskSerialID) Then
            ' An empty serial means the license is bound only to adapters, so there is no volume
            ' to fall back on.
            If diskSerialID = "" Then
                license_Permission = 0
                Throw New Exception("License not registered for this network. Please contact ELBEVEL for a new license")
            End If

            ' The local volume ID goes into the message so the user can quote it when asking for a
            ' license.
            Dim diskID = GetIDForNonNetworkComputer()

            If Not diskSerialID = diskID Then
                license_Permission = 0
                Throw New Exception("License not registered for this disk volume ID < " & diskID & " >. Please contact ELBEVEL for a new license")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Overwrites a fixed marker file with empty text; any failure, such as lacking write access to
    ''' the drive root, is swallowed.
    ''' </summary>
    Public Sub CreateInvalidLicenseFile()
        Try
            My.Computer.FileSystem.WriteAllText("C:\SetupODBx86.txt", String.Empty, False)
        Catch ex As Exception

        End Try

    End Sub


    Public Function GUI_Has_Permission() As Boolean

        If (All_GUI_Licenses_Used()) Then
            Return False
        End If

        Return True
    End Function


    Public Function Solver_Has_Permission() As Boolean

        If (All_Solver_Licenses_Used()) Then
            Return False
        End If

        Return True
    End Function


    ''' <summary>
    ''' Counts processes whose name is one of the two solver names when isElectroFlo is set, or the
    ''' single solver name otherwise.
    ''' </summary>
    Public Function All_Solver_Licenses_Used() As Boolean

        Dim procts = Process.GetProcesses()
        Dim n_licenses As String = ""
        Dim licensesRunning = 0
        If isElectroFlo Then
            For Each p As Process In procts
                n_licenses = n_licenses & p.ProcessName & vbNewLine
                If p.ProcessName = "eflo_solver_32" OrElse p.ProcessName = "eflo_solver_64" Then
                    licensesRunning = licensesRunning + 1
                End If
            Next
        Else
            For Each p As Process In procts
                n_licenses = n_licenses & p.ProcessName & vbNewLine
                If p.ProcessName = "TESolver" Then
                    licensesRunning = licensesRunning + 1
                End If
            Next
        End If

        ' Strict comparison: with numSolverLicenses = 2 and two solver processes running, the
        ' result is False and the run is allowed.
        If (licensesRunning > numSolverLicenses) Then
            Return True
        Else
            Return False
        End If

    End Function

    Public Function All_GUI_Licenses_Used() As Boolean

        Dim procts = Process.GetProcesses()
        Dim n_licenses As String = ""

        Dim licensesRunning = 0
        For Each p As Process In procts
            n_licenses = n_licenses & p.ProcessName & vbNewLine
            ' The calling GUI counts itself, so with numGUILicenses = 1 one instance passes and a
            ' second finds 2 > 1.
            If p.ProcessName = "ELBEVEL" Then
                licensesRunning = licensesRunning + 1
            End If
        Next

        If (licensesRunning > numGUILicenses) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' True when the given time is now or later, compared in local time.
    ''' </summary>
    Public Function TimeAfterNow(ByVal time_ As Date) As Boolean
        Dim now_time As DateTime
        now_time = Now
        Return (time_ >= now_time)
    End Function

    ''' <summary>
    ''' Decrypts the file with Rijndael using the module key and IV and reads its line-based
    ''' plaintext: 300 filler lines, then the fields in a fixed order, each stored in a module
    ''' field.
    ''' </summary>
    Sub decryptFile(ByVal licenseLocation As String)
        Dim infs As System.IO.FileStream
        Try
            infs = System.IO.File.Open(licenseLocation, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Catch ex As Exception
            ' The original open error is replaced by a fixed message, which GetGeneralPermission
            ' turns into its invalid-license message anyway.
            Throw New Exception("Make sure the lic.lic License file is in the correct directory and current")
        End Try

        Dim objfrom As CryptoStream
        Dim objRead As StreamReader

        Dim inStringDateEnd As String
        Dim inStringDiskSerial As String
        RijndaelAlg = Rijndael.Create()
        objfrom = New CryptoStream(infs, RijndaelAlg.CreateDecryptor(psswdBytes, IVBytes), CryptoStreamMode.Read)
        objRead = New StreamReader(objfrom)

        For i = 0 To 300 - 1
            objRead.ReadLine()
        Next

        ' Field order after the filler: addresses, end date, tier, GUI count, solver count, start
        ' date, volume serial.
        netID = objRead.ReadLine() 'needs to be known and unmodified (see below)
        inStringDateEnd = objRead.ReadLine()
        ' CDate parses with the current culture, so the date text must match the machine's date
        ' format or an exception is thrown.
        dTime_end = CDate(inStringDateEnd)

        ' These three lines are converted implicitly from text to numbers; non-numeric text
        ' throws.
        license_Permission = objRead.ReadLine()
        numGUILicenses = objRead.ReadLine()
        numSolverLicenses = objRead.ReadLine()

        Dim inStringDateStart As String
        ' Errors here are swallowed, so a malformed start date leaves dTime_start at the decrypt
        ' time minus nothing, or at its earlier value if reading the line itself failed.
        Try
            inStringDateStart = objRead.ReadLine()
            dTime_start = Now
            ' A dash means there is no start date: the start becomes now minus 24 hours, which
            ' always passes the start check.
            If Not inStringDateStart.Contains("-") Then
                dTime_start = CDate(inStringDateStart)
            End If
            Dim myts As New TimeSpan(24, 0, 0)
            dTime_start = dTime_start.Subtract(myts)
        Catch ex As Exception

        End Try

        inStringDiskSerial = objRead.ReadLine()

        ' A leading "Z" marks a volume binding, e.g. "Z1A2B-3C4D" becomes "1A2B-3C4D"; any other
        ' text means there is none.
        If inStringDiskSerial.StartsWith("Z") Then
            diskSerialID = inStringDiskSerial.Substring(1)
        Else
            diskSerialID = ""
        End If
        objRead.ReadToEnd() ' reach the end of data so decryption works

        objRead.Close()
        objfrom.Close()
        infs.Close()

    End Sub

    ''' <summary>
    ''' Tries each listed address against each adapter; the entry must have as many dash-separated
    ''' parts as the adapter has bytes, and each byte is compared as two-digit hex, ignoring case.
    ''' The first full match returns True, and otherwise the volume serial is tried.
    ''' </summary>
    Private Function machineAddressAndIPExist(ByVal macAddress As String, ByVal IPstr As String, ByVal diskSerial As String) As Boolean
        Dim nics As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces

        Dim str() = macAddress.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)

        For i = 0 To str.Length - 1
            For Each adapter As NetworkInterface In nics
                Dim address As PhysicalAddress = adapter.GetPhysicalAddress
                Dim bytes() As Byte = address.GetAddressBytes

                Dim str2 As String = str(i)
                Dim str3() As String = str2.Split("-")
                If bytes.Length = str3.Length Then
                    For j = 0 To bytes.Length - 1
                        Dim s As String = bytes(j).ToString("X2")
                        If Not s.ToLower() = str3(j).ToLower() Then
                            ' On the first mismatching byte, jumps to the next adapter.
                            GoTo ender
                        End If
                    Next
                    Return True
                End If
ender:
            Next
        Next
        If Not diskSerial = "" Then
            Dim diskV = GetIDForNonNetworkComputer()
            If diskV = diskSerial Then Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same test as the volume fallback in machineAddressAndIPExist: an empty serial never matches.
    ''' </summary>
    Function IsDiskSerialValid(ByVal diskSerial As String) As Boolean
        If Not diskSerial = "" Then
            Dim diskV = GetIDForNonNetworkComputer()
            If diskV = diskSerial Then Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns, as text, the first DNS server address of the first adapter that lists one, or ""
    ''' when none does.
    ''' </summary>
    Public Function getMachineAddress() As String
        Dim IPString As String
        Dim nics As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces

        For Each adapter As NetworkInterface In nics
            Dim address As PhysicalAddress = adapter.GetPhysicalAddress
            Dim ipp = adapter.GetIPProperties
            Dim bytes() As Byte = address.GetAddressBytes

            Dim ips As System.Net.NetworkInformation.IPAddressCollection
            Dim ipadd As System.Net.NetworkInformation.IPInterfaceProperties = adapter.GetIPProperties()
            ips = ipadd.DnsAddresses
            If Not ips.Count <= 0 Then


                For Each ip As System.Net.IPAddress In ips

                    Dim ipss As String = ip.ToString()
                    IPString = ip.ToString
                    Return IPString

                Next

            End If

        Next
        Return ""
    End Function

    ''' <summary>
    ''' Machine identity for volume-bound licenses; RequestLicense and GetGeneralPermission show the
    ''' same value to the user.
    ''' </summary>
    Public Function GetIDForNonNetworkComputer() As String
        Return GetVolumeSerialID()
    End Function

    ''' <summary>
    ''' Queries the volume holding the application directory and formats the 32-bit serial as eight
    ''' uppercase hex digits with a dash after the fourth, e.g. &amp;H1A2B3C4D gives "1A2B-3C4D";
    ''' returns "" when the API call fails.
    ''' </summary>
    Public Function GetVolumeSerialID() As String

        Dim strDirRoot As String = PthGUI.Substring(0, 3)
        ' Space-filled buffers give the API room to write the volume and file system names, which
        ' are not used afterwards.
        Dim strVolumeName As String = Space(1024)
        Dim strSerNumHex As String
        Dim VolSerNum, FileSystemFlags As Integer
        Dim MaxLength As Integer
        Dim strFileSystemName As String = Space(1024)
        Dim lReturn As Integer

        lReturn = GetVolumeInformation(strDirRoot, strVolumeName, Len(strVolumeName), _
        VolSerNum, MaxLength, FileSystemFlags, strFileSystemName, _
        Len(strFileSystemName))

        If lReturn = 0 Then
            Return ""
        Else
            strSerNumHex = VolSerNum.ToString("X8")
            strSerNumHex = strSerNumHex.Insert(4, "-")
            Return strSerNumHex
        End If

    End Function

    ''' <summary>
    ''' Pairs WMI logical disks with physical media by enumeration position and returns the trimmed
    ''' uppercase serial of the first pair whose disk name starts with the application drive letter;
    ''' "None" when WMI reports no serial, "" when no pair matches.
    ''' </summary>
    Function GetDiskSerialID() As String
        Dim searcher As Management.ManagementObjectSearcher = New Management.ManagementObjectSearcher("SELECT * FROM Win32_LogicalDisk")
        Dim drives As List(Of HardDrive) = New List(Of HardDrive)()
        For Each wmi_HD As Management.ManagementObject In searcher.Get()
            Dim drive As HardDrive = New HardDrive()
            drive.Name = wmi_HD("Name").ToString()
            drives.Add(drive)
        Next
        searcher = New Management.ManagementObjectSearcher("SELECT * FROM Win32_PhysicalMedia")

        Dim iDrive As Char = PthGUI(0)
        Dim c = 0

        For Each wmi_HD As Management.ManagementObject In searcher.Get()
            Dim drive As HardDrive = drives(c)
            If drive.Name.StartsWith(iDrive) Then
                If wmi_HD("SerialNumber") Is Nothing Then
                    drive.SerialNo = "None"
                Else
                    drive.SerialNo = wmi_HD("SerialNumber").ToString().Trim().ToUpper()
                End If
                Return drive.SerialNo
            End If
            c = c + 1

        Next

        Return ""

    End Function


    ''' <summary>
    ''' Lists each adapter with at least six address bytes as "name - AA-BB-CC-DD-EE-FF", skips
    ''' all-zero addresses, and appends the volume ID to the request text.
    ''' </summary>
    Function RequestLicense() As String
        Dim VolSerNum As String = ""
        Dim nics As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces
        Dim str2 As Char() = " "
        Dim key As String = ""
        For Each adapter As NetworkInterface In nics
            Dim address As PhysicalAddress = adapter.GetPhysicalAddress
            Dim bytes() As Byte = address.GetAddressBytes
            If bytes.Length > 5 Then
                key = ""
                Dim numZeros = 0
                For i = 0 To 5
                    If bytes(i) = 0 Then
                        numZeros = numZeros + 1
                    End If
                    Dim s As String = bytes(i).ToString("X2")
                    key = key + s + "-"
                Next
                ' Six zero bytes means an empty address, which is not offered; otherwise the
                ' trailing dash is removed.
                If numZeros < 6 Then
                    key = key.Remove(key.Length - 1, 1)
                    VolSerNum = VolSerNum & adapter.Name & " - " & key & vbNewLine
                End If

            End If

        Next
        Dim diskID As String = ""
        diskID = GetIDForNonNetworkComputer()
        Return "Please email ELBEVEL (support@vendor.example) with the below information to request a license:" & vbNewLine & _
                                "Network IDs" & vbNewLine & VolSerNum & vbNewLine & "Disk Serial ID:" & vbNewLine & diskID

    End Function

    ''' <summary>
    ''' Demands code-access permission to connect to URLs matching the pattern; Demand throws a
    ''' SecurityException when it is not granted.
    ''' </summary>
    Public Sub GetDownloadPermission()
        Dim r As New Regex("http://www\.vendor\.example/.*")
        Dim mywebper As New WebPermission(NetworkAccess.Connect, r)
        mywebper.Demand()
    End Sub

    ''' <summary>
    ''' Uses the same formatting and zero-address filter as RequestLicense, returning the addresses
    ''' and appending "name - address" lines to str; an enumeration error returns whatever was
    ''' collected so far.
    ''' </summary>
    Public Function GetNetAdapterAddresses(ByRef str As String) As List(Of String)
        Dim macAddresses As New List(Of String)

        Try
            Dim nics As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces

            Dim str2() As Char = " "

            For Each adapter As NetworkInterface In nics
                Dim address As PhysicalAddress = adapter.GetPhysicalAddress
                Dim bytes() As Byte = address.GetAddressBytes
                If bytes.Length > 5 Then
                    Dim key As String = ""
                    Dim numZeros = 0
                    For i = 0 To 5
                        If bytes(i) = 0 Then
                            numZeros = numZeros + 1
                        End If
                        Dim s As String = bytes(i).ToString("X2")
                        key = key + s + "-"
                    Next
                    If numZeros < 6 Then
                        key = key.Remove(key.Length - 1, 1)
                        macAddresses.Add(key)
                        str = str & adapter.Name & " - " & key & vbNewLine
                    End If

                End If

            Next
        Catch ex As Exception

        End Try

        Return macAddresses

    End Function

    ''' <summary>
    ''' Creates the per-user folder on demand and returns it with a trailing backslash, so callers
    ''' append a file name directly.
    ''' </summary>
    Public Function GetDocumentsPath() As String
        Dim rtStr = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\ELBEVEL\"
        If Not System.IO.Directory.Exists(rtStr) Then
            System.IO.Directory.CreateDirectory(rtStr)
        End If
        Return rtStr
    End Function

    ''' <summary>
    ''' With isElectroFlo, the last digit must be 1 (21 Mod 10 = 1 gives True); otherwise the code
    ''' must lie in 10 to 19, so 15 gives True and 20 gives False.
    ''' </summary>
    Public Function isFullyLicensed() As Boolean
        If isElectroFlo Then
            If (license_Permission Mod 10) = 1 Then
                Return True
            Else
                Return False
            End If
        End If
        If license_Permission >= 10 AndAlso license_Permission < 20 Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' With isElectroFlo, a last digit of 0 means unlicensed (30 gives True); otherwise any code
    ''' below 10 does. A code can satisfy neither this nor isFullyLicensed, e.g. 12 with
    ''' isElectroFlo.
    ''' </summary>
    Public Function isNotLicensed() As Boolean
        If isElectroFlo Then
            If (license_Permission Mod 10) = 0 Then
                Return True
            Else
                Return False
            End If
        End If
        If license_Permission < 10 Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Fetches a server's root page with a plain HTTP/1.1 request over a raw TCP socket.
    ''' </summary>
    Public Class GetSocket

        Private Shared Function ConnectSocket(ByVal server As String, _
           ByVal port As Integer) As Socket
            Dim s As Socket = Nothing
            Dim iphe As IPHostEntry = Nothing

            ' Get host related information.
            iphe = Dns.GetHostEntry(server)

            ' Loop through the AddressList to obtain the supported 
            ' AddressFamily. This is to avoid 
            ' an exception that occurs when the host IP Address 
            ' is not compatible with the address family
            ' (typical in the IPv6 case). 
            For Each ipad As IPAddress In iphe.AddressList
                Dim ipe As IPEndPoint = New IPEndPoint(ipad, port)
                Dim tmps As Socket = New Socket(ipe.AddressFamily, _
                  SocketType.Stream, ProtocolType.Tcp)
                ' Connect throws a SocketException when refused, and that exception leaves this
                ' method instead of moving on to the next address.
                tmps.Connect(ipe)

                If (tmps.Connected) Then
                    s = tmps
                    Exit For
                Else
                    Continue For
                End If
            Next
            Return s
        End Function

        Private Shared Function SocketSendReceive(ByVal server As String, _
        ByVal port As Integer) As String

            ' "Connection: Close" makes the server close the socket after the response, which is
            ' what ends the receive loop.
            Dim request As String = "GET / HTTP/1.1" + vbCrLf + _
                "Host: " + server + vbCrLf + _
                "Connection: Close" + vbCrLf + vbCrLf

            Dim bytesSend() As [Byte] = System.Text.Encoding.ASCII.GetBytes(request)
            Dim bytesReceive(255) As [Byte]
            Dim nBytes As Integer
            Dim strRetPage As String = Nothing

            ' Create a socket connection with the specified server and port.
            Dim s As Socket = ConnectSocket(server, port)

            If s Is Nothing Then
                Return ("Connection failed")
            End If

            ' Send request to the server.
            s.Send(bytesSend, bytesSend.Length, 0)

            ' Receive the server home page content.
            strRetPage = "Default HTML page on " & server & ":" & vbCrLf

            ' The following will block until all pages are transferred.
            Do
                ' Reads 256-byte chunks until Receive returns 0 when the peer closes; each chunk
                ' is decoded as ASCII, so bytes outside that range are replaced.
                nBytes = s.Receive(bytesReceive, bytesReceive.Length, 0)
                strRetPage = strRetPage & System.Text.Encoding.ASCII.GetString(bytesReceive, 0, nBytes)
            Loop While nBytes > 0

            ' Return the server home page.
            Return (strRetPage)

        End Function
    End Class

End Module
