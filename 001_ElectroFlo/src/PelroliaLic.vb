Imports System.Runtime.InteropServices

''' <summary>
''' Declares three native licensing entry points and checks out license tokens for the GUI.
''' CheckOutHPU requests a fixed number of tokens, reads the text the library writes into a
''' StringBuilder, and acts on phrases in it. A shortage offers to poll once a second behind a small
''' waiting window while the main form is hidden. Text containing "Error" is thrown, and text
''' containing "License warning" is shown. It then starts the main form's license background worker
''' and timer.
''' </summary>
Module PelroliaLic

    ''' <summary>
    ''' Cleared after a successful checkout.
    ''' </summary>
    Public LicenseStop As Boolean
    ''' <summary>
    ''' Token count sent with every check call.
    ''' </summary>
    Public Const NUMBER_OF_TOKENS As Integer = 21000

    ''' <summary>
    ''' The library writes its result message as an ANSI string into the StringBuilder, whose
    ''' capacity bounds that message.
    ''' </summary>
    <DllImport("hyperworks_main.dll", EntryPoint:="LicenseCheckVB", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
    Public Function LicenseCheckVB(ByVal resultBreakDown As IntPtr, <MarshalAs(UnmanagedType.LPStr)> ByVal szFilename As System.Text.StringBuilder, ByVal TEST As Integer, ByVal [Type] As Integer) As Integer
    End Function

    <DllImport("hyperworks_main.dll", EntryPoint:="LicenseRunVB", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
    Public Function LicenseRunVB() As Integer
    End Function

    <DllImport("hyperworks_main.dll", EntryPoint:="LicenseDoneVB", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)> _
    Public Function LicenseDoneVB() As Integer
    End Function

    Sub CheckOutHPU()

        Dim szFilename As New System.Text.StringBuilder(1000)
        Dim resultBreakDown As Integer = System.Runtime.InteropServices.Marshal.SizeOf(GetType(Integer))

        Dim size As Integer = 1000
        ' 1000-byte unmanaged block passed as the result-breakdown pointer.
        Dim mem As IntPtr = System.Runtime.InteropServices.Marshal.AllocHGlobal(size)



        'Check to see if license is valid
        LicenseCheckVB(mem, szFilename, NUMBER_OF_TOKENS, 4)


        Dim licHasErrors As String = szFilename.ToString()

        ' Matching is by exact substring, so the wording the library returns must stay unchanged.
        If licHasErrors.Contains("more licenses than available") Then
            Dim Result As MsgBoxResult
            Result = MsgBox("There are not currently enough HWU available to run ElectroFlo.  Would you like to keep checking until they become available?", MsgBoxStyle.YesNo, "License Not Currently Available")
            If Result = MsgBoxResult.Yes Then
                Dim localForm As Form = Nothing
                Dim localLabel As Label = Nothing
                Dim localbutton As Button = Nothing

                localForm = New Form
                localLabel = New Label
                localbutton = New Button

                localLabel.Width = localForm.Width
                localLabel.Text = "Waiting for Licenses to become available..."
                localForm.Controls.Add(localLabel)
                localbutton.Text = "Quit"
                ' Quit ends the whole application, since the wait loop below has no other exit
                ' besides success.
                AddHandler localbutton.Click, AddressOf ButtonKill
                localbutton.Top = CInt((localForm.Height - localbutton.Height) * 0.5)
                localbutton.Left = CInt((localForm.Width - localbutton.Width) * 0.5)
                localForm.Controls.Add(localbutton)
                localForm.Text = "Waiting for Licenses..."
                localForm.TopMost = True

                localForm.Show()
                User.DoEvents()
                MDI3D.Hide()

                ' Repeats the check once a second until the message reports success, and the main
                ' form is shown again only after that.
                Do
                    licHasErrors = ""
                    System.Threading.Thread.Sleep(1000)
                    LicenseCheckVB(System.Runtime.InteropServices.Marshal.AllocHGlobal(size), szFilename, NUMBER_OF_TOKENS, 4)
                    licHasErrors = szFilename.ToString()
                    User.DoEvents()
                Loop While (Not (licHasErrors.Contains("ElectroFlo has successfully")))

                MDI3D.Show()


                If Not localForm Is Nothing Then
                    localForm.Close()
                End If
            Else
                End
            End If

        End If

        ' After any wait, this tests the last message received; the whole text becomes the
        ' exception message that Get_GUI_Permission shows before ending the program.
        If licHasErrors.Contains("Error") Then
            Throw New Exception(licHasErrors)
        End If
        LicenseStop = False

        If licHasErrors.Contains("License warning") Then

            MsgBox(licHasErrors, MsgBoxStyle.Information, "License Warning")

        End If


        ' Started only once the checks above have passed without an exception.
        MDI3D.BackgroundWorkerLicense.RunWorkerAsync()
        MDI3D.TimerLicense.Start()


    End Sub

    Sub ButtonKill(ByVal sender As Object, ByVal e As EventArgs)
        End
    End Sub

End Module
