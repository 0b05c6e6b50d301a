''' <summary>
''' Wizard step with two exclusive answers for one model switch. The first choice sets the switch
''' off and the second sets it on.
''' </summary>
Public Class wizTwoChoices

    ''' <summary>
    ''' The switch this step sets: "Transient", "Turbulent", "IncElec" or "IncRad". Any other key
    ''' shows the choices but changes nothing.
    ''' </summary>
    Private keyName As String

    ''' <summary>
    ''' Starts True so CheckedChanged events fired before LoadValues never write into the model.
    ''' </summary>
    Public settingRadio As Boolean = True

    Public Sub New(ByVal choice1 As String, ByVal choice2 As String, ByVal key As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Choice1RadioButton.Text = choice1
        Choice2RadioButton.Text = choice2
        keyName = key
    End Sub

    Public Sub LoadValues()
        Dim sw As Boolean = False
        Select Case keyName
            Case "Transient" : sw = EMod.ModelVars.swTransient
            Case "Turbulent" : sw = EMod.ModelVars.swTurb
            Case "IncElec" : sw = EMod.ModelVars.swElect
            Case "IncRad" : sw = EMod.ModelVars.swRad
        End Select

        settingRadio = True
        If sw Then
            Choice2RadioButton.Checked = True
        Else
            Choice1RadioButton.Checked = True
        End If
        ' Only after the buttons mirror the model may user clicks update it.
        settingRadio = False
    End Sub

    ''' <summary>
    ''' The pair is exclusive, so this handler fires on either choice.
    ''' </summary>
    Private Sub Choice2RadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Choice2RadioButton.CheckedChanged
        Try
            If settingRadio Then Exit Sub
            Dim sw As String = CStr(Choice2RadioButton.Checked)
            Select Case keyName
                Case "Transient" : EMod.modify_transient_flag(sw)
                Case "Turbulent" : EMod.modify_turbulent_flag(sw)
                Case "IncElec" : EMod.modify_electrical_flag(sw)
                Case "IncRad" : EMod.modify_radiation_flag(sw)
            End Select
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
