''' <summary>
''' 3D results tab: draws one result value per block, solid, part or surface element in the 3D
''' window through the results3d word.
''' </summary>
Public Class formResults3D

    ''' <summary>
    ''' What each coloured box stands for. The order matches the cboObjType items.
    ''' </summary>
    Public Enum ObjTypeEnum
        Block
        Solid
        Part
        Element
    End Enum

    ''' <summary>
    ''' The value that colours each box. The order matches the cboResType items.
    ''' </summary>
    Public Enum ResTypeEnum
        TempMax
        TempMin
        TempAvg
        Power_Total
    End Enum

    Private Sub formResults3D_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            cboObjType.SelectedIndex = 0
            cboResType.SelectedIndex = 0
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub DrawButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawButton.Click
        Try
            ' The combo indices are the enum values.
            EUtil.results3d(CType(cboObjType.SelectedIndex, ObjTypeEnum), CType(cboResType.SelectedIndex, ResTypeEnum))
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmResults3D)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
