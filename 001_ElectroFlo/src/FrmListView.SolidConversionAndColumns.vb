' Menu handlers act on the solids selected in the list view: each reads the selection, shows a
' modal dialog, and acts only when the dialog returns OK. The 3D-to-2D conversion turns the
' dialog's radio buttons into numeric string codes and hands them, with the solid names, to
' modify_solids_3d_to_2d before redrawing. The temperature handler writes dialog values onto each
' selected solid. Errors in every handler go to User.PrintErr.
Imports GlbGeom
Imports GlbDraw
Imports GlbMath
Imports GlbDefinition
Imports System
Imports XPTable.Models
Imports XPTable.Events
Partial Public Class FrmListView
    Inherits System.Windows.Forms.Form

    Private Sub MakeShadedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakeShadedToolStripMenuItem.Click
        Try
            ' Passes False to makeWireFrame; the shaded item is the False case of that call.
            makeWireFrame(False)
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub
    Private Sub Convert3DSolidsTo2DToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Convert3DSolidsTo2DToolStripMenuItem.Click
        Try
            ' This handler does not check for an empty selection, so no solids yields an empty
            ' name string.
            Dim selectedsolids As List(Of GlbGeom.Solid) = getSelectedSolids()
            Dim solid_names As String = ""
            For Each sol As GlbGeom.Solid In selectedsolids
                ' Names are joined with a trailing space each, e.g. A and B give "A B ", trimmed
                ' below to "A B".
                solid_names = solid_names & sol.Name & " "
            Next
            solid_names = solid_names.TrimEnd(" ")
            Dim frm As New frmListView3Dto2D

            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Codes are X=0, Y=1, Z=2, Block=3, Solid=4; with no button checked the value
                ' stays "0".
                Dim uv As String = "0"
                If frm.rdbX.Checked Then
                    uv = "0"
                ElseIf frm.rdbY.Checked Then
                    uv = "1"
                ElseIf frm.rdbZ.Checked Then
                    uv = "2"
                ElseIf frm.rdbBlock.Checked Then
                    uv = "3"
                ElseIf frm.rdbSolid.Checked Then
                    uv = "4"
                End If
                Dim maxmin As String = "0"
                ' Max gives "2", Min gives "1", and anything else gives "0".
                If frm.rdbMax.Checked Then
                    maxmin = "2"
                ElseIf frm.rdbMin.Checked Then
                    maxmin = "1"
                Else
                    maxmin = "0"
                End If

                ' A new Solid is created only to call the conversion, which finds its targets by
                ' the name string.
                Dim sde As New GlbGeom.Solid
                sde.modify_solids_3d_to_2d(solid_names, uv, maxmin)
                Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
            End If

        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub
    Private Sub SetSolidCriticalTemperaturesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetSolidCriticalTemperaturesToolStripMenuItem.Click
        Try
            Dim selectedsolids As List(Of GlbGeom.Solid) = getSelectedSolids()
            If selectedsolids.Count = 0 Then
                MsgBox("Please select solids in listview first.")
                Return
            End If

            Dim frm As New frmListViewSetCriticalTemp
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                For Each sld As GlbGeom.Solid In selectedsolids
                    ' CSng throws on non-numeric text, and solids handled before the failure keep
                    ' their new values. An unchecked box clears the set flag rather than the
                    ' value.
                    If frm.chkCritical.Checked Then sld.CritTemp = CSng(frm.txtCritTemp.Text) Else sld.isCritTempSet = False
                    If frm.chkWarning.Checked Then sld.WarnTemp = CSng(frm.txtWarnTemp.Text) Else sld.isWarnTempSet = False
                Next
            End If

        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

    Public Structure TypeName
        Public TypeStr As String
        Public Name As String
        Public Sub New(ByVal TypeStr_ As String, ByVal Name_ As String)
            TypeStr = TypeStr_
            Name = Name_
        End Sub
    End Structure

    ''' <summary>
    ''' Fixed column positions from 0 to 22, with the two corner coordinates at 17 to 22.
    ''' </summary>
    Public Enum LVCol As Integer
        Show = 0
        Name = 1
        [Assembly] = 2
        Part = 3
        Type = 4
        Included = 5
        MatOrAssGeom = 6
        InstallNumOrValue = 7
        CoordOrFunctions = 8
        Color = 9
        Unit = 10
        Temperature = 11
        Power_Input = 12
        Overwrite = 13
        Volume = 14
        MaxTemp = 15
        AvgTemp = 16
        X1 = 17
        Y1 = 18
        Z1 = 19
        X2 = 20
        Y2 = 21
        Z2 = 22
    End Enum

End Class 'FrmListView (end of Form Class)
