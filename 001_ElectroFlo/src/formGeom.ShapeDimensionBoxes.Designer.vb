Partial Public Class formGeom
    Inherits ControlTemplate

    Public WithEvents Oval_TB_Sc As ElectroFlo.MyTextbox
    Public WithEvents Oval_TB_L1 As ElectroFlo.MyTextbox
    Public WithEvents _Label1_16 As System.Windows.Forms.Label
    Public WithEvents _Label1_13 As System.Windows.Forms.Label
    Public WithEvents CircGroupBox As System.Windows.Forms.GroupBox
    Public WithEvents _Picture1_1 As System.Windows.Forms.PictureBox
    Public WithEvents Sph_TB_Out As ElectroFlo.MyTextbox
    Public WithEvents Sph_TB_Sc As ElectroFlo.MyTextbox
    Public WithEvents Sph_TB_In As ElectroFlo.MyTextbox
    Public WithEvents _Label1_12 As System.Windows.Forms.Label
    Public WithEvents _Label1_11 As System.Windows.Forms.Label
    Public WithEvents _Label1_10 As System.Windows.Forms.Label
    Public WithEvents RectGroupBox As System.Windows.Forms.GroupBox
    Public WithEvents _Picture1_0 As System.Windows.Forms.PictureBox
    Public WithEvents Rect_txtSO_Sc2 As ElectroFlo.MyTextbox
    Public WithEvents Rect_txtSO_L2 As ElectroFlo.MyTextbox
    Public WithEvents Rect_txtSO_Sc1 As ElectroFlo.MyTextbox
    Public WithEvents Rect_txtSO_L1 As ElectroFlo.MyTextbox
    Public WithEvents _Label1_6 As System.Windows.Forms.Label
    Public WithEvents _Label1_5 As System.Windows.Forms.Label
    Public WithEvents _Label1_4 As System.Windows.Forms.Label
    Public WithEvents _Label1_3 As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Tri_TB_Sc2 As ElectroFlo.MyTextbox
    Public WithEvents Tri_TB_L1 As ElectroFlo.MyTextbox
    Public WithEvents Tri_TB_L2 As ElectroFlo.MyTextbox
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents Tri_TB_Sc1 As ElectroFlo.MyTextbox
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents Oval_TB_L2 As ElectroFlo.MyTextbox
    Public WithEvents Label2 As System.Windows.Forms.Label
End Class
