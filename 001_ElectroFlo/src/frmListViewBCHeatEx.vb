' Dialog for the heat-exchanger boundary condition picked in the list view. The constructor looks
' up the exchanger keyed by firstName in EMod.BCHeatExchangers and fills the text boxes with its
' heat-transfer coefficient, mass flow rate and specific heat. Each check box enables or disables
' its matching text box.
Option Strict Off
Option Explicit On
Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbModelE

Public Class frmListViewBCHeatEx
    Public Sub New(ByVal firstName As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Dim HeatE As BCHeatExchanger.HeatExchanger = EMod.BCHeatExchangers.Item(firstName)

        ' Numeric values go into Text by implicit conversion, which Option Strict Off allows.
        ' firstName must be a key of the collection.
        hTextBox.Text = HeatE.Heat_Trans_Coef
        MassFlowTextBox.Text = HeatE.Mass_Flow_Rate
        SpHeatTextBox.Text = HeatE.Specific_Heat

    End Sub


#Region "Form Item Event"
    ''' <summary>
    ''' Each box's Checked state decides whether its text box can be edited, so a value can only be
    ''' typed while its box is ticked.
    ''' </summary>
    Private Sub MassFlowCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MassFlowCheckBox.CheckedChanged
        Try

            MassFlowTextBox.Enabled = MassFlowCheckBox.Checked
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub SpHeatCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpHeatCheckBox.CheckedChanged
        Try


            SpHeatTextBox.Enabled = SpHeatCheckBox.Checked

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub hCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hCheckBox.CheckedChanged
        Try

            hTextBox.Enabled = hCheckBox.Checked
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

#End Region

End Class
