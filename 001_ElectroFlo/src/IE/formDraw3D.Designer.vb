Option Strict Off
Option Explicit On

Namespace IE

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class formDraw3D
	Inherits System.Windows.Forms.Form
	
	Private imageList1 As System.Windows.Forms.ImageList
    Private components As System.ComponentModel.IContainer
	Friend WithEvents ZoomAll As System.Windows.Forms.ToolBarButton
	Friend WithEvents ZoomWin As System.Windows.Forms.ToolBarButton
	Friend WithEvents ZoomProg As System.Windows.Forms.ToolBarButton
	Friend WithEvents Pan As System.Windows.Forms.ToolBarButton
	Friend WithEvents PanGlo As System.Windows.Forms.ToolBarButton
	Friend WithEvents Front As System.Windows.Forms.ToolBarButton
	Friend WithEvents Back As System.Windows.Forms.ToolBarButton
	Friend WithEvents Axo As System.Windows.Forms.ToolBarButton
	Friend WithEvents Rot As System.Windows.Forms.ToolBarButton
	Friend WithEvents Reset As System.Windows.Forms.ToolBarButton
	Friend WithEvents HlrOn As System.Windows.Forms.ToolBarButton
    Friend WithEvents HlrOff As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolBarView As System.Windows.Forms.ToolBar
    Friend WithEvents OGLControl As ElectroFlo.IE.OGLControl
    Friend WithEvents TOPogl As System.Windows.Forms.ToolBarButton
    Friend WithEvents Bottomogl As System.Windows.Forms.ToolBarButton
    Friend WithEvents rightogl As System.Windows.Forms.ToolBarButton
    Friend WithEvents leftogl As System.Windows.Forms.ToolBarButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(formDraw3D))
        Dim View1 As OGLshell = New OGLshell
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.toolBarView = New System.Windows.Forms.ToolBar
        Me.ZoomAll = New System.Windows.Forms.ToolBarButton
        Me.ZoomWin = New System.Windows.Forms.ToolBarButton
        Me.ZoomProg = New System.Windows.Forms.ToolBarButton
        Me.Pan = New System.Windows.Forms.ToolBarButton
        Me.PanGlo = New System.Windows.Forms.ToolBarButton
        Me.Front = New System.Windows.Forms.ToolBarButton
        Me.Back = New System.Windows.Forms.ToolBarButton
        Me.TOPogl = New System.Windows.Forms.ToolBarButton
        Me.Bottomogl = New System.Windows.Forms.ToolBarButton
        Me.leftogl = New System.Windows.Forms.ToolBarButton
        Me.rightogl = New System.Windows.Forms.ToolBarButton
        Me.Axo = New System.Windows.Forms.ToolBarButton
        Me.Rot = New System.Windows.Forms.ToolBarButton
        Me.Reset = New System.Windows.Forms.ToolBarButton
        Me.HlrOn = New System.Windows.Forms.ToolBarButton
        Me.HlrOff = New System.Windows.Forms.ToolBarButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.OGLControl = New OGLControl
        Me.SuspendLayout()
        '
        'imageList1
        '
        Me.imageList1.ImageStream = CType(resources.GetObject("imageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.imageList1.Images.SetKeyName(0, "zoom.gif")
        Me.imageList1.Images.SetKeyName(1, "vw-zoom-all.gif")
        Me.imageList1.Images.SetKeyName(2, "vw-zoom-disc.gif")
        Me.imageList1.Images.SetKeyName(3, "axo.gif")
        Me.imageList1.Images.SetKeyName(4, "right.gif")
        Me.imageList1.Images.SetKeyName(5, "back.gif")
        Me.imageList1.Images.SetKeyName(6, "bottom.gif")
        Me.imageList1.Images.SetKeyName(7, "cursor_zoom_2.gif")
        Me.imageList1.Images.SetKeyName(8, "cursor-rotate_2.gif")
        Me.imageList1.Images.SetKeyName(9, "cursor-zoom-new-1.gif")
        Me.imageList1.Images.SetKeyName(10, "cylinder2.gif")
        Me.imageList1.Images.SetKeyName(11, "cylinder.gif")
        Me.imageList1.Images.SetKeyName(12, "dynpan.gif")
        Me.imageList1.Images.SetKeyName(13, "dynrotate.gif")
        Me.imageList1.Images.SetKeyName(14, "front.gif")
        Me.imageList1.Images.SetKeyName(15, "left.gif")
        Me.imageList1.Images.SetKeyName(16, "resetview.gif")
        '
        'toolBarView
        '
        Me.toolBarView.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.toolBarView.AllowDrop = True
        Me.toolBarView.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ZoomAll, Me.ZoomWin, Me.ZoomProg, Me.Pan, Me.PanGlo, Me.Front, Me.Back, Me.TOPogl, Me.Bottomogl, Me.leftogl, Me.rightogl, Me.Axo, Me.Rot, Me.Reset, Me.HlrOn, Me.HlrOff})
        Me.toolBarView.DropDownArrows = True
        Me.toolBarView.ImageList = Me.imageList1
        Me.toolBarView.Location = New System.Drawing.Point(0, 0)
        Me.toolBarView.Name = "toolBarView"
        Me.toolBarView.ShowToolTips = True
        Me.toolBarView.Size = New System.Drawing.Size(708, 28)
        Me.toolBarView.TabIndex = 5
        '
        'ZoomAll
        '
        Me.ZoomAll.ImageIndex = 1
        Me.ZoomAll.Name = "ZoomAll"
        Me.ZoomAll.ToolTipText = "FitAll"
        '
        'ZoomWin
        '
        Me.ZoomWin.ImageIndex = 0
        Me.ZoomWin.Name = "ZoomWin"
        Me.ZoomWin.ToolTipText = "Zoom Window"
        '
        'ZoomProg
        '
        Me.ZoomProg.ImageIndex = 2
        Me.ZoomProg.Name = "ZoomProg"
        Me.ZoomProg.ToolTipText = "Dynamic Zooming"
        '
        'Pan
        '
        Me.Pan.ImageIndex = 12
        Me.Pan.Name = "Pan"
        Me.Pan.ToolTipText = "Dynamic Panning"
        '
        'PanGlo
        '
        Me.PanGlo.ImageIndex = 12
        Me.PanGlo.Name = "PanGlo"
        Me.PanGlo.ToolTipText = "GlobalPanning"
        '
        'Front
        '
        Me.Front.ImageKey = "front.gif"
        Me.Front.Name = "Front"
        Me.Front.ToolTipText = "Front"
        '
        'Back
        '
        Me.Back.ImageIndex = 5
        Me.Back.Name = "Back"
        Me.Back.ToolTipText = "Back"
        '
        'TOPogl
        '
        Me.TOPogl.ImageIndex = 6
        Me.TOPogl.Name = "TOPogl"
        Me.TOPogl.ToolTipText = "Top"
        '
        'Bottomogl
        '
        Me.Bottomogl.ImageIndex = 6
        Me.Bottomogl.Name = "Bottomogl"
        Me.Bottomogl.ToolTipText = "Bottom"
        '
        'leftogl
        '
        Me.leftogl.ImageIndex = 15
        Me.leftogl.Name = "leftogl"
        Me.leftogl.ToolTipText = "Left"
        '
        'rightogl
        '
        Me.rightogl.ImageIndex = 4
        Me.rightogl.Name = "rightogl"
        Me.rightogl.ToolTipText = "Right"
        '
        'Axo
        '
        Me.Axo.ImageIndex = 3
        Me.Axo.Name = "Axo"
        Me.Axo.ToolTipText = "Axo"
        '
        'Rot
        '
        Me.Rot.ImageIndex = 8
        Me.Rot.Name = "Rot"
        Me.Rot.ToolTipText = "Dynamic Rotation"
        '
        'Reset
        '
        Me.Reset.ImageIndex = 16
        Me.Reset.Name = "Reset"
        Me.Reset.ToolTipText = "Reset"
        '
        'HlrOn
        '
        Me.HlrOn.ImageIndex = 10
        Me.HlrOn.Name = "HlrOn"
        Me.HlrOn.Pushed = True
        Me.HlrOn.ToolTipText = "Hidden On"
        '
        'HlrOff
        '
        Me.HlrOff.ImageIndex = 11
        Me.HlrOff.Name = "HlrOff"
        Me.HlrOff.ToolTipText = "Hidden Off"
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(708, 357)
        Me.Panel1.TabIndex = 6
        '
        'OGLControl
        '
        Me.OGLControl.DegenerateMode = True
        Me.OGLControl.Location = New System.Drawing.Point(0, 0)
        Me.OGLControl.Mode = CurrentAction3d.CurAction3d_Nothing
        Me.OGLControl.Name = "OCascade"
        Me.OGLControl.Size = New System.Drawing.Size(320, 261)
        Me.OGLControl.TabIndex = 0
        Me.OGLControl.View = View1
        '
        'frmDraw3D
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(708, 385)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.toolBarView)
        Me.Name = "frmDraw3D"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "3D Window"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
