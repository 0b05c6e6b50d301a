<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formGeom
    Inherits ControlTemplate

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents DimBox As System.Windows.Forms.GroupBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents cboSolidType As System.Windows.Forms.ComboBox
    Friend WithEvents SolidName As MyTextbox
    Friend WithEvents ObjectName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Dimension As System.Windows.Forms.ComboBox
    Friend WithEvents Label_DimType As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents X1TextBox As MyTextbox
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents MinPtLabel As System.Windows.Forms.Label
    Friend WithEvents Coord_CB As System.Windows.Forms.ComboBox
    Friend WithEvents Z2TextBox As MyTextbox
    Friend WithEvents MaxPtLabel As System.Windows.Forms.Label
    Friend WithEvents Y2TextBox As MyTextbox
    Friend WithEvents XLabel As System.Windows.Forms.Label
    Friend WithEvents X2TextBox As MyTextbox
    Friend WithEvents ZLabel As System.Windows.Forms.Label
    Friend WithEvents Z1TextBox As MyTextbox
    Friend WithEvents YLabel As System.Windows.Forms.Label
    Friend WithEvents Y1TextBox As MyTextbox
    Friend WithEvents GroupBoxLoc As System.Windows.Forms.GroupBox
    Friend WithEvents XTextBox As MyTextbox
    Friend WithEvents btnResetWidHghDpt As System.Windows.Forms.Button
    Friend WithEvents HeightZTextBox As MyTextbox
    Friend WithEvents DepthYTextBox As MyTextbox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents WidthXTextBox As MyTextbox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ZTextBox As MyTextbox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents YTextBox As MyTextbox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cbomat As System.Windows.Forms.ComboBox
    Friend WithEvents EncLabel As System.Windows.Forms.Label
    Friend WithEvents EncThickMinTextBox As MyTextbox
    Friend WithEvents EncLabel2 As System.Windows.Forms.Label
    Friend WithEvents EncThickLocTextBox As MyTextbox
    Friend WithEvents GroupBox_IRSolid As System.Windows.Forms.GroupBox
    Friend WithEvents Ir_X As MyTextbox
    Friend WithEvents btnResetComplexXYZ As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Ir_Z As MyTextbox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Ir_Y As MyTextbox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ComBox_Cross As System.Windows.Forms.ComboBox
    Friend WithEvents ExDistTextBox As MyTextbox
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents BlockEncPanel As System.Windows.Forms.Panel
    Friend WithEvents GeomPanel As System.Windows.Forms.Panel
    Friend WithEvents HideCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents OverWrite_CB As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToleranceTB As MyTextbox
    Friend WithEvents FastRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents BestRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend UnitLabel1 As GlbUtilityE.UnitLabel
    Friend UnitLabel2 As GlbUtilityE.UnitLabel
    Friend UnitLabel3 As GlbUtilityE.UnitLabel
    Friend UnitLabel4 As GlbUtilityE.UnitLabel
    Friend WithEvents ModifySolidsButton As System.Windows.Forms.Button
    Friend WithEvents LayersButton As System.Windows.Forms.Button
    Friend WithEvents CylinderGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtCylinderRadius As System.Windows.Forms.TextBox
    Friend WithEvents dgvProps As System.Windows.Forms.DataGridView
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnPaste As System.Windows.Forms.Button
    Friend WithEvents clmX As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmY As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkIs2D As System.Windows.Forms.CheckBox
    Friend WithEvents grp2DDim As System.Windows.Forms.GroupBox
    Friend UnitLabel5 As GlbUtilityE.UnitLabel
    Friend WithEvents txt2DX As MyTextbox
    Friend WithEvents btn2DReset As System.Windows.Forms.Button
    Friend WithEvents txt2DZ2 As MyTextbox
    Friend WithEvents txt2DY2 As MyTextbox
    Friend WithEvents lbl2DX As System.Windows.Forms.Label
    Friend WithEvents txt2DThick As MyTextbox
    Friend WithEvents lbl2DZ As System.Windows.Forms.Label
    Friend WithEvents txt2DZ1 As MyTextbox
    Friend WithEvents lbl2DY As System.Windows.Forms.Label
    Friend WithEvents txt2DY1 As MyTextbox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cboThickDir As System.Windows.Forms.ComboBox
    Friend WithEvents pnlDimType As System.Windows.Forms.Panel
    Public SS_Row_Clicked As Integer
End Class
