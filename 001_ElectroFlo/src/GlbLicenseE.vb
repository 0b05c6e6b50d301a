Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Security.Cryptography
Imports System.Net.NetworkInformation

''' <summary>
''' Reads an encrypted license file from the application folder and sets the global permission flag
''' that gates the GUI. GetGeneralPermission drives the check: decryptFile fills the shared fields
''' (network IDs, start and end dates, license counts, disk serial), then the dates, this machine's
''' adapter addresses or volume serial, and a marker file are tested in turn. Each failure sets
''' licenseE_Permission to 0 and throws a message beginning "Entering Demo mode".
''' Get_Solver_Permission adds a count of running solver processes against the licensed number,
''' while Get_GUI_Permission relies on the native token checkout in CheckOutHPU instead. decryptFile
''' must run before anything reads the counts, netID, diskSerialID or the dates.
''' </summary>
Module GlbLicenseE

    Public Const PELROLIA_LICENSE_ONLY As Boolean = True

    'controls ElectroFlo GUI runnability
    Public licenseE_Permission As Int16 = 0

#Region "Additional License File Checking"
    ''' <summary>
    ''' Pairs a network key with an expiry date and is marked Serializable so it can pass through
    ''' .NET serialization.
    ''' </summary>
    <Serializable()> _
    Class Permission
        Public NetworkKey As String
        Public DateExpires As Date
    End Class
    Class HardDrive
        Public Name As String
        Public Model As String
        Public Type As String
        Public SerialNo As String
    End Class
#End Region
    ''' <summary>
    ''' Console helper that sends a bare HTTP GET to port 80 of a host and prints the raw reply.
    ''' </summary>
    Class GetSocket
        ''' <summary>
        ''' Walks the DNS address list in order and returns the first socket that reports Connected,
        ''' or Nothing if none does.
        ''' </summary>
        Private Shared Function ConnectSocket(ByVal server As String, ByVal port As Integer) As Socket
            Dim s As Socket = Nothing
            Dim hostEntry As IPHostEntry = Dns.GetHostEntry(server)
            Dim Address As IPAddress
            For Each Address In hostEntry.AddressList
                Dim endPoint As New IPEndPoint(Address, port)
                Dim tempSocket As New Socket(endPoint.AddressFamily, SocketType.Stream, ProtocolType.Tcp)
                tempSocket.Connect(endPoint)
                If tempSocket.Connected Then
                    s = tempSocket
                    Exit For
                End If
            Next Address
            Return s
        End Function
        Private Shared Function SocketSendReceive(ByVal server As String, ByVal port As Integer) As String
            Dim asciiEncoding As Encoding = Encoding.ASCII
            ' Connection: Close makes the server end the stream after its response, which is what
            ' lets the receive loop below stop when Receive returns 0.
            Dim getString As String = "GET / HTTP/1.1" + ControlChars.CrLf _
              + "Host: " + server + ControlChars.CrLf _
              + "Connection: Close" + ControlChars.CrLf _
              + ControlChars.CrLf
            Dim sendBuff As [Byte]() = asciiEncoding.GetBytes(getString)
            ' 256-byte buffer, so the reply is read and decoded in chunks of at most that size.
            Dim receiveBuff As [Byte]() = New [Byte](255) {}
            Dim returnValue As String = "Default HTML page on " + server + ":" + ControlChars.CrLf
            Dim s As Socket = ConnectSocket(server, port)
            If s Is Nothing Then
                Return "Connection failed"
            End If
            s.Send(sendBuff, sendBuff.Length, 0)
            Dim bytes As Integer = 0
            ' Receive returns 0 once the peer has closed the connection; each chunk is decoded as
            ' ASCII and appended.
            Do
                bytes = s.Receive(receiveBuff, receiveBuff.Length, 0)
                returnValue += Encoding.ASCII.GetString(receiveBuff, 0, bytes)
            Loop While bytes > 0
            Return returnValue
        End Function
        ''' <summary>
        ''' Forwards the process command line, whose element 0 is the program path, so a length of 1
        ''' means no host was given.
        ''' </summary>
        Public Shared Sub Main()
            Main(System.Environment.GetCommandLineArgs())
        End Sub
        Private Shared Sub Main(ByVal args() As String)
            Dim host As String
            Dim port As Integer = 80
            ' With no host argument, the request goes to this machine's own host name.
            If args.Length = 1 Then
                host = Dns.GetHostName()
            Else
                host = args(1)
            End If
            Console.WriteLine(SocketSendReceive(host, port))
        End Sub 'Main
    End Class


#Region "Making License"

    ''' <summary>
    ''' Created in decryptFile and used there to build the decryptor.
    ''' </summary>
    Public RijndaelAlg As Rijndael
    ''' <summary>
    ''' Space-separated list of dash-separated MAC addresses read from the license file.
    ''' </summary>
    Public netID As String
    Public dTime_end As Date
    Public dTime_start As Date
    Private numGUILicenses As Int32
    Private numSolverLicenses As Int32
    ''' <summary>
    ''' Volume serial from the license file in "XXXX-XXXX" form, or empty when the license carries
    ''' none.
    ''' </summary>
    Public diskSerialID As String

#End Region

#Region "Validating License"
    'IV can be public-- doesn't need to be secret
    Private IVBytes() As Byte = { _
        &H87, &HD7, &H86, &H91, &HE6, &HD2, &H84, &HB2, _
       &H3, &H5, &H22, &H2D, &HE6, &HD2, &H84, &HB2 _
    }
    'psswd is secret
    'placeholder: supply the real 32-byte key
    Private psswdBytes() As Byte = { _
      &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, _
      &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, _
      &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, _
      &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0 _
        }

#End Region

#Region "DiskSerial"
    ''' <summary>
    ''' ANSI Win32 call that returns nonzero on success and hands back the volume serial through the
    ''' ByRef parameter.
    ''' </summary>
    Private Declare Function GetVolumeInformation Lib "kernel32" _
        Alias "GetVolumeInformationA" ( _
        ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As String, _
        ByVal nVolumeNameSize As Integer, ByRef lpVolumeSerialNumber As Integer, _
        ByRef lpMaximumComponentLength As Integer, _
        ByRef lpFileSystemFlags As Integer, _
        ByVal lpFileSystemNameBuffer As String, _
        ByVal nFileSystemNameSize As Integer _
        ) As Integer
#End Region

#Region "License File Creation"
    Public EvaluatioNE As Byte
    ''' <summary>
    ''' Runs the native token checkout; any exception is shown and ends the process, so
    ''' licenseE_Permission is set to 1 only after a successful checkout.
    ''' </summary>
    Sub Get_GUI_Permission()
        Try
            CheckOutHPU()

            MDI3D.CheckForUpdatesToolStripMenuItem.Visible = False
            MDI3D.FeatureIssueRequestToolStripMenuItem.Visible = False
            MDI3D.LicenseInformationToolStripMenuItem.Visible = False

            licenseE_Permission = 1
        Catch ex As Exception
            MsgBox(ex.Message)
            End
        End Try

    End Sub
    ''' <summary>
    ''' Errors from the general check or from the process count are shown in a message box and not
    ''' rethrown to the caller.
    ''' </summary>
    Sub Get_Solver_Permission()

        Try
            GetGeneralPermission()
            If Not Solver_Has_Permission() Then
                ' numSolverLicenses comes from the license file read by GetGeneralPermission.
                Throw New Exception(numSolverLicenses & " instance(s) of ElectroFlo are already running")

            End If
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' License file name is fixed and always sits in the executable's directory.
    ''' </summary>
    Function GetLicenseFileLocation() As String
        Return My.Application.Info.DirectoryPath & "\lic.lic"
    End Function

    ''' <summary>
    ''' Checks run in a fixed order, so the first failing one decides the demo-mode message; any
    ''' decryption or parse failure in decryptFile becomes the invalid-file message.
    ''' </summary>
    Sub GetGeneralPermission()
        Try
            decryptFile()
        Catch ex As Exception
            licenseE_Permission = 0
            Throw New Exception("Entering Demo mode; invalid license file (lic.lic) in dir: " & My.Application.Info.DirectoryPath)
        End Try

        ' TimeAfterNow is True for now or later, so False here means the end date has passed, e.g.
        ' end 1 Jan and now 2 Jan gives CompareTo < 0.
        If Not TimeAfterNow(dTime_end) Then

            ' For users not fully licensed, writes the marker file, so the final check in this
            ' method keeps failing on later runs even with a new license file.
            If Not GlbDefinition.User.isFullyLicensed() Then
                CreateInvalidLicenseFile()
            End If

            licenseE_Permission = 0
            Throw New Exception("Entering Demo mode; License has expired. Please contact support for a new license")

        ElseIf TimeAfterNow(dTime_start) Then
            ' Start date is still in the future; decryptFile already moved it back 24 hours, so a
            ' license starting today passes.
            If Not GlbDefinition.User.isFullyLicensed() Then
                CreateInvalidLicenseFile()
            End If
            licenseE_Permission = 0
            Throw New Exception("Entering Demo mode; License error #CB4. Please contact support for a full license.")
        End If

        ' Passes if any listed MAC matches a local adapter, or else if the license's disk serial
        ' matches this machine's volume serial.
        If Not machineAddressAndIPExist(netID, "203.0.113.58", diskSerialID) Then
            licenseE_Permission = 0
            Throw New Exception("Entering Demo mode; License not registered for this network. Please contact support for a new license")
        End If

        ' Marker-file check applies only to users not fully licensed; an exception from
        ' File.Exists is swallowed and treated as no marker.
        If Not GlbDefinition.User.isFullyLicensed() Then
            Dim aBoolean As Boolean = False
            Try
                If System.IO.File.Exists("C:\SetupODBx86.txt") Then
                    licenseE_Permission = 0
                    aBoolean = True
                End If
            Catch ex As Exception

            End Try
            If aBoolean Then
                Throw New Exception("Entering Demo mode; License error #BF1. Please contact support for a new license")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Creates or overwrites an empty marker file at a fixed path; write failures are ignored, so
    ''' the caller's demo-mode exception still follows.
    ''' </summary>
    Sub CreateInvalidLicenseFile()
        Try
            My.Computer.FileSystem.WriteAllText("C:\SetupODBx86.txt", String.Empty, False)
        Catch ex As Exception

        End Try

    End Sub
    Function GUI_Has_Permission() As Boolean


        If All_GUI_Licenses_Used() Then
            Return False
        End If

        Return True

    End Function
    Function Solver_Has_Permission() As Boolean
        If All_Solver_Licenses_Used() Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Counts processes by exact name, and the +1 stands for the solver about to start: with 2
    ''' licenses and 1 running, 1+1=2 is not &gt; 2 so it is allowed; with 2 running, 3 &gt; 2 and
    ''' all are in use.
    ''' </summary>
    Function All_Solver_Licenses_Used() As Boolean
        Dim allProcesses() As Process = System.Diagnostics.Process.GetProcesses()
        Dim str As String = ""
        Dim counter As Int32 = 0
        For Each aProcess As Process In allProcesses
            str += aProcess.ProcessName & vbCrLf
            If aProcess.ProcessName = "eflo_solver" Then
                counter += 1
            End If
        Next
        If (counter + 1) > numSolverLicenses Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Unlike the solver count there is no +1: with numGUILicenses = 1, one matching process passes
    ''' and two fail.
    ''' </summary>
    Function All_GUI_Licenses_Used() As Boolean
        Dim allProcesses() As Process = System.Diagnostics.Process.GetProcesses()
        Dim str As String = ""
        Dim counter As Int32 = 0
        For Each aProcess As Process In allProcesses
            str += aProcess.ProcessName & vbCrLf
            If aProcess.ProcessName = "ElectroFlo" Then
                counter += 1
            End If
        Next

        If counter > numGUILicenses Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Equal times count as after; an earlier time falls through and returns the default False.
    ''' </summary>
    Function TimeAfterNow(ByVal time_ As Date) As Boolean
        Dim tNow As Date
        tNow = Now

        If (time_.CompareTo(tNow) >= 0) Then
            Return True
        End If

    End Function

    ''' <summary>
    ''' Decrypts the license with the module's fixed key and IV, skips 300 padding lines, then reads
    ''' the fields in a fixed line order. Implicit conversions of the text lines to Date and
    ''' integers throw on bad content.
    ''' </summary>
    Sub decryptFile()

        Dim fStream As System.IO.FileStream
        Try
            fStream = System.IO.File.Open(GetLicenseFileLocation(), IO.FileMode.Open, IO.FileAccess.Read)
        Catch ex As Exception
            Throw New Exception("Make sure the lic.lic License file is in the correct directory and current")
        End Try
        ' Rijndael.Create uses its defaults (128-bit block, CBC mode, PKCS7 padding), which the
        ' license writer must match.
        RijndaelAlg = Rijndael.Create()
        Dim cStream As New CryptoStream(fStream, RijndaelAlg.CreateDecryptor(psswdBytes, IVBytes), CryptoStreamMode.Read)
        Dim sReader As New System.IO.StreamReader(cStream)

        Dim Counter As Int32 = 0
        While Counter < 300
            sReader.ReadLine()
            Counter += 1
        End While
        netID = sReader.ReadLine()
        dTime_end = sReader.ReadLine()
        ' Permission level is taken straight from the file and may be overwritten by the later
        ' checks.
        licenseE_Permission = sReader.ReadLine()
        numGUILicenses = sReader.ReadLine()
        numSolverLicenses = sReader.ReadLine()

        Dim line As String
        ' Optional start-date line: text containing "-" keeps Now, otherwise it is parsed as a
        ' date, and either way 24 hours are subtracted. If reading or parsing throws, the error is
        ' ignored and dTime_start keeps whatever value it had reached.
        Try
            line = sReader.ReadLine()
            dTime_start = Now
            If Not line.Contains("-") Then
                dTime_start = CDate(line)
            End If
            Dim span As System.TimeSpan
            span = New System.TimeSpan(24, 0, 0)
            dTime_start = dTime_start.Subtract(span)
        Catch ex As Exception

        End Try


        Dim diskSerialIDline As String = sReader.ReadLine()
        ' Disk serial is stored with a "Z" prefix; any other line leaves it empty, which turns off
        ' the serial fallback in machineAddressAndIPExist.
        If diskSerialIDline.StartsWith("Z") Then
            diskSerialID = diskSerialIDline.Substring(1)
        Else
            diskSerialID = ""
        End If
        sReader.ReadToEnd()
        sReader.Close()
        cStream.Close()
        fStream.Close()
    End Sub

    ''' <summary>
    ''' Each space-separated entry is split on "-" and compared byte by byte against the adapter
    ''' address as two-digit hex, ignoring case; e.g. "00-1a-2B-3c-4D-5e" matches bytes
    ''' 00,1A,2B,3C,4D,5E. Adapters with a different byte count are skipped, and a mismatch jumps to
    ''' the next adapter.
    ''' </summary>
    Private Function machineAddressAndIPExist(ByVal macAddress As String, ByVal IPstr As String, ByVal diskSerial As String) As Boolean
        Dim adapters() As NetworkInterface = NetworkInterface.GetAllNetworkInterfaces()

        Dim macs() As String = macAddress.Split(New Char() {CChar(" ")}, StringSplitOptions.RemoveEmptyEntries)
        For i As Int32 = 0 To macs.Length - 1
            Dim aMac As String = macs(i)
            For Each Adapter In adapters
                Dim adapterMac() As Byte = Adapter.GetPhysicalAddress().GetAddressBytes()
                Dim aMacAsList() As String = aMac.Split(CChar("-"))
                If adapterMac.Length = aMacAsList.Length Then
                    For j As Int32 = 0 To adapterMac.Length - 1
                        If Not adapterMac(j).ToString("X2").ToLower = aMacAsList(j).ToLower Then
                            GoTo NOTCORRECTADAPTER
                        End If
                    Next
                    Return True
                End If
NOTCORRECTADAPTER:
            Next
        Next
        ' Volume-serial fallback runs only when the license supplies a serial, since an empty
        ' value could equal the empty result of a failed lookup.
        If Not diskSerial = "" AndAlso GetIDForNonNetworkComputer() = diskSerial Then
            Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' Formats the first adapter's address as dash-separated uppercase hex, the same form the
    ''' license MAC list is compared in; returns "" when there are no adapters, because the loop
    ''' returns on its first pass.
    ''' </summary>
    Function getMachineAddress() As String
        Dim adapters() As NetworkInterface = NetworkInterface.GetAllNetworkInterfaces()
        Dim counter As Int32 = 0
        While counter < adapters.Length
            Dim Adapter = adapters(counter)
            Dim address As PhysicalAddress = Adapter.GetPhysicalAddress
            Dim prop2 As IPInterfaceProperties = Adapter.GetIPProperties
            Dim bytes_() As Byte = address.GetAddressBytes()
            Dim ip As IPAddressCollection = Adapter.GetIPProperties.DnsAddresses
            Dim retstr As String = ""
            For i As Int32 = 0 To bytes_.Length - 1
                Dim Add As String
                Add = bytes_(i).ToString("X2")
                If Not i = bytes_.Length - 1 Then
                    retstr += Add + "-"

                Else
                    retstr += Add
                End If
            Next
            Return retstr


        End While
        Return ""

    End Function
    Function getFloatPermission() As Boolean
        Dim Serial As System.IO.Ports.SerialPort
        Serial = New System.IO.Ports.SerialPort("COM1", 9600)
        Try
            Serial.Open()
        Catch ex As Exception

        End Try

        'open serial 
        Try
            My.Computer.Ports.OpenSerialPort("COM1")
        Catch ex As Exception

        End Try
        Dim s As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.Ports.SerialPortNames
        'serial ports
        Try
            My.Computer.Ports.OpenSerialPort(My.Computer.Ports.SerialPortNames(0))
        Catch ex As Exception

        End Try

        GetSocket.Main()

        Dim test As Boolean = My.Computer.Network.IsAvailable

        My.Computer.Network.Ping("somehost.my.domain")


        Dim buf = New System.Text.StringBuilder()
        Using serialPort = My.Computer.Ports.OpenSerialPort("COM1")
            Dim line As String
            Do
                line = serialPort.ReadLine()
                If line Is Nothing Then
                    Exit Do
                End If
                buf.AppendLine(line)
            Loop
        End Using

        My.Computer.Network.UploadFile("c:\File.txt", "http://www.someserver.com/upload.aspx")

        'registry
        Dim myKey As Microsoft.Win32.RegistryKey
        myKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\Acme\\HostKeys")


    End Function

    ''' <summary>
    ''' For machines identified without a network adapter, the ID is the volume serial of the GUI's
    ''' drive.
    ''' </summary>
    Function GetIDForNonNetworkComputer() As String
        Return GetVolumeSerialID()
    End Function

    Function GetVolumeSerialID() As String
        'retrieves the disk serial for the drive of the GUI path

        Dim rootPath As String = GlbDefinition.PthGUI.Substring(0, 3)
        ' Root path is the first three characters of the GUI path, e.g. "C:\"; both name buffers
        ' are pre-filled with 1024 spaces for the API to write into.
        Dim volumeName As String = Space(1024)
        Dim serialNumber As Integer
        Dim maxComponentLen As Integer
        Dim sysFlags As Integer
        Dim fileSystemName As String = Space(1024)
        Dim ret As Integer
        ret = GetVolumeInformation(rootPath, volumeName, Len( _
           volumeName), serialNumber, maxComponentLen, _
           sysFlags, fileSystemName, Len(fileSystemName))
        ' Zero means the call failed, and the empty result then never matches a license serial.
        If ret = 0 Then
            Return ""
        End If
        ' X8 gives eight hex digits, including for negative values, and a dash goes after the
        ' fourth: 0x12AB34CD becomes "12AB-34CD", the form stored after the "Z" in the license
        ' file.
        Return serialNumber.ToString("X8").Insert(4, "-")
    End Function
#End Region
End Module
