' Menu handlers on the list-view form act on the solids currently selected in the list. Each one
' takes the selection either as Solid objects or as a space-separated name string and passes it to
' a Solid method or a dialog. Display changes (opaque, wireframe, shaded) redraw through
' frmDraw3D.Draw, while geometry changes (3D/2D conversion, block merging) call Draw_Model with
' Geometry_Change. The conversion handlers first show a modal option dialog and map its radio
' buttons to numeric code strings, and nothing changes unless the dialog returns OK. Every menu
' handler catches exceptions and reports them through User.PrintErr. A name/type pair structure
' and a column-index enum for the list view are declared at the end.
Option Strict Off
Option Explicit On

Imports ElectroFlo.GlbGeom
Imports ElectroFlo.GlbNumerics3
Imports ElectroFlo.GlbNumerics2
Imports ElectroFlo.GlbNumerics
Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbFuncE
Imports ElectroFlo.GlbDrawE
Imports ElectroFlo.GlbFormDeclaration
Imports ElectroFlo.GlbModelE
Imports ElectroFlo.GlbUnitE
Imports ElectroFlo.GlbUtilityE
Imports OGLshell
Imports Kitware.VTK

Imports VB = Microsoft.VisualBasic
Partial Public Class FormListView
    Inherits System.Windows.Forms.Form


#Region "MainForm Dropdown Menus"
#Region "Solid Menu"

    Private Sub MakeOpaqueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakeOpaqueToolStripMenuItem.Click
        Try

            makeTransparent(False)

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The opaque menu item calls this with False. A fresh Solid instance only serves to call
    ''' modify_solids_transparent, which receives the whole selection as one name string, and the 3D
    ''' view is redrawn afterwards so the change shows. Exceptions are left to the calling handler.
    ''' </summary>
    Private Sub makeTransparent(ByVal transparent As Boolean)
        Dim names As String

        names = getSelectedSolidsNames()

        Dim solid As New Solid

        solid.modify_solids_transparent(names, transparent)

        frmDraw3D.Draw()

    End Sub

    ''' <summary>
    ''' Follows the same pattern as makeTransparent: the wireframe item passes True and the shaded
    ''' item passes False, then the 3D view is redrawn.
    ''' </summary>
    Private Sub makeWireFrame(ByVal wireframe As Boolean)
        Dim names As String

        names = getSelectedSolidsNames()

        Dim solid As New Solid

        solid.modify_solids_wireframe(names, wireframe)

        frmDraw3D.Draw()
    End Sub

    Private Sub MakeWireframeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakeWireframeToolStripMenuItem.Click

        Try
            makeWireFrame(True)

        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    Private Sub MakeShadedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakeShadedToolStripMenuItem.Click

        Try
            makeWireFrame(False)

        Catch ex As Exception
            User.PrintErr(ex)
        End Try


    End Sub

    Private Sub Convert3DSolidsTo2DToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Convert3DSolidsTo2DToolStripMenuItem.Click

        Try
            Dim solids As List(Of Solid)
            solids = getSelectedSolids()

            ' Names are joined with one trailing space each, so solids A and B give "A B " before
            ' trimming. An empty selection leaves an empty string, which is still passed on.
            Dim solidNames As String = ""

            For Each sd In solids
                solidNames = solidNames & sd.Name & " "
            Next

            ' TrimEnd drops the final separator, so "A B " becomes "A B".
            solidNames = solidNames.TrimEnd(" ")

            Dim frmConvert As New frmListView3Dto2D

            If frmConvert.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Axis code: X gives "0", Y "1", Z "2", Block "3" and Solid "4". If no button is
                ' checked the default "0" stays, the same as X.
                Dim sCoord As String = "0"
                If frmConvert.rdbX.Checked Then
                    sCoord = "0"
                ElseIf frmConvert.rdbY.Checked Then
                    sCoord = "1"
                ElseIf frmConvert.rdbZ.Checked Then
                    sCoord = "2"
                ElseIf frmConvert.rdbBlock.Checked Then
                    sCoord = "3"
                ElseIf frmConvert.rdbSolid.Checked Then
                    sCoord = "4"
                End If

                ' Position code: "2" for max, "1" for min and "0" when neither is checked.
                Dim maxORmin As String = "0"

                If frmConvert.rdbMax.Checked Then
                    maxORmin = "2"
                ElseIf frmConvert.rdbMin.Checked Then
                    maxORmin = "1"
                Else
                    maxORmin = "0"
                End If

                Dim solid As New Solid

                solid.modify_solids_3d_to_2d(solidNames, sCoord, maxORmin)

                ' A geometry redraw is requested, not the plain 3D redraw used for display
                ' changes.
                Draw_Model(DrawEnum.Geometry_Change)

            End If

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub SetSolidCriticalTemperaturesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetSolidCriticalTemperaturesToolStripMenuItem.Click

        Try


            Dim solids As List(Of Solid)
            solids = getSelectedSolids()


            ' Within these menus, only this handler stops on an empty selection; the others pass
            ' an empty list or name string on.
            If solids.Count = 0 Then
                MsgBox("Please select solids in listview first.")
                Exit Sub
            End If

            Dim frmCritTemp As New frmListViewSetCriticalTemp

            If frmCritTemp.ShowDialog = Windows.Forms.DialogResult.OK Then
                For Each sd In solids
                    ' An unchecked box only clears the isCritTempSet or isWarnTempSet flag and
                    ' leaves the stored temperature as it was. If a box is checked and its text is
                    ' not a number, CSng throws, and solids earlier in the loop keep the values
                    ' already set.
                    If frmCritTemp.chkCritical.Checked Then
                        sd.CritTemp = CSng(frmCritTemp.txtCritTemp.Text)
                    Else
                        sd.isCritTempSet = False
                    End If

                    If frmCritTemp.chkWarning.Checked Then
                        sd.WarnTemp = CSng(frmCritTemp.txtWarnTemp.Text)
                    Else
                        sd.isWarnTempSet = False
                    End If

                Next
            End If

        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    Private Sub MergeBlocksWithinSelectedSolidsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MergeBlocksWithinSelectedSolidsToolStripMenuItem.Click

        Try


            Dim solids As List(Of Solid)
            solids = getSelectedSolids()

            For Each sd In solids

                ' Each solid passes its own name. The model is redrawn once, after all merges.
                sd.merge_solid_blocks(sd.Name)

            Next

            Draw_Model(DrawEnum.Geometry_Change)

        Catch ex As Exception
            User.PrintErr(ex)
        End Try


    End Sub

    Private Sub MergeKeyPlanesOfSelectedSolidsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MergeKeyPlanesOfSelectedSolidsToolStripMenuItem.Click

        Try
            Dim names As String = getSelectedSolidsNames()

            ' The tab is added first, then its fields are filled with the names and the option to
            ' merge only the selected solids is ticked. No merge runs in this handler.
            AddTab(TabFrmKeyOpt, frmKeyOpt, "Merge Key Planes", FormEnum.KeyOpt)
            frmKeyOpt.txtSolidsToMergeKeys.Text = names
            frmKeyOpt.chkMergeSelectedSolids.Checked = True

        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    Private Sub Convert2DSolidsTo3DToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Convert2DSolidsTo3DToolStripMenuItem.Click

        Try
            Dim solids As List(Of Solid)
            solids = getSelectedSolids()

            Dim solidNames As String = ""

            For Each sd In solids
                solidNames = solidNames & sd.Name & " "
            Next

            solidNames = solidNames.TrimEnd(" ")

            ' Same flow as the 3D to 2D conversion but without an axis choice, only the max/min
            ' code.
            Dim frmConvert As New frmListView2Dto3D

            If frmConvert.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim maxORmin As String = "0"

                If frmConvert.rdbMax.Checked Then
                    maxORmin = "2"
                ElseIf frmConvert.rdbMin.Checked Then
                    maxORmin = "1"
                Else
                    maxORmin = "0"
                End If

                Dim solid As New Solid

                solid.modify_solids_2d_to_3d(solidNames, maxORmin)

                Draw_Model(DrawEnum.Geometry_Change)

            End If

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

#End Region
#End Region

    ''' <summary>
    ''' Pairs a type string with a name; the constructor sets both fields.
    ''' </summary>
    Public Structure TypeName
        Public TypeStr As String
        Public Name As String

        Public Sub New(ByVal TypeStr_ As String, ByVal Name_ As String)
            TypeStr = TypeStr_
            Name = Name_
        End Sub
    End Structure

    ''' <summary>
    ''' Zero-based column positions for the list view, from Show at 0 to Z2 at 23.
    ''' </summary>
    Public Enum LVCol As Integer
        Show = 0
        Name = 1
        MaxTemp = 2
        AvgTemp = 3
        Power = 4
        [Assembly] = 5
        Part = 6
        Type = 7
        Included = 8
        MatOrAssGeom = 9
        InstallNumOrValue = 10
        CoordOrFunctions = 11
        Color = 12
        Unit = 13
        Temperature = 14
        Power_Input = 15
        Overwrite = 16
        Volume = 17
        X1 = 18
        Y1 = 19
        Z1 = 20
        X2 = 21
        Y2 = 22
        Z2 = 23
    End Enum
End Class
