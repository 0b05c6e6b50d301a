Partial Class formGeom
	Inherits ControlTemplate
	Public WithEvents cboExtrAxis As System.Windows.Forms.ComboBox
	Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents UserDGroupBox As System.Windows.Forms.GroupBox
	Public WithEvents _Picture1_4 As System.Windows.Forms.PictureBox
	Public WithEvents TriGroupBox As System.Windows.Forms.GroupBox
	Public WithEvents _Picture1_3 As System.Windows.Forms.PictureBox
	Public WithEvents OvalGroupBox As System.Windows.Forms.GroupBox
	Public WithEvents _Picture1_2 As System.Windows.Forms.PictureBox
End Class
