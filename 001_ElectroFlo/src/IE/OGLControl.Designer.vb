Namespace IE
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OGLControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.myPopup = New System.Windows.Forms.ContextMenu
        Me.menuItem1 = New System.Windows.Forms.MenuItem
        Me.myPopupObject = New System.Windows.Forms.ContextMenu
        Me.ContextWireframe = New System.Windows.Forms.MenuItem
        Me.ContextShading = New System.Windows.Forms.MenuItem
        Me.ContMenTranc = New System.Windows.Forms.MenuItem
        Me.ContMenOpq = New System.Windows.Forms.MenuItem
        Me.ContMenDelete = New System.Windows.Forms.MenuItem
        Me.ContextColor = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'myPopup
        '
        Me.myPopup.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuItem1})
        '
        'menuItem1
        '
        Me.menuItem1.Index = 0
        Me.menuItem1.Text = "Change &Background"
        '
        'myPopupObject
        '
        Me.myPopupObject.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ContextWireframe, Me.ContextShading, Me.ContMenTranc, Me.ContMenOpq, Me.ContMenDelete, Me.ContextColor})
        '
        'ContextWireframe
        '
        Me.ContextWireframe.Index = 0
        Me.ContextWireframe.Text = "Wireframe"
        '
        'ContextShading
        '
        Me.ContextShading.Index = 1
        Me.ContextShading.Text = "Shading"
        '
        'ContMenTranc
        '
        Me.ContMenTranc.Index = 2
        Me.ContMenTranc.Text = "Transparent"
        '
        'ContMenOpq
        '
        Me.ContMenOpq.Index = 3
        Me.ContMenOpq.Text = "Opaque"
        '
        'ContMenDelete
        '
        Me.ContMenDelete.Index = 4
        Me.ContMenDelete.Text = "&Hide"
        '
        'ContextColor
        '
        Me.ContextColor.Index = 5
        Me.ContextColor.Text = "Color"
        '
        'OGLControl
        '
        Me.Name = "OGLControl"
        Me.Size = New System.Drawing.Size(320, 261)
        Me.ResumeLayout(False)

    End Sub

    Private myPopup As System.Windows.Forms.ContextMenu
    Friend WithEvents myPopupObject As System.Windows.Forms.ContextMenu
    Friend WithEvents ContextWireframe As System.Windows.Forms.MenuItem
    Friend WithEvents ContextShading As System.Windows.Forms.MenuItem
    Friend WithEvents ContextColor As System.Windows.Forms.MenuItem
    Friend WithEvents ContMenTranc As System.Windows.Forms.MenuItem
    Friend WithEvents ContMenDelete As System.Windows.Forms.MenuItem
    Friend WithEvents menuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents ContMenOpq As System.Windows.Forms.MenuItem
End Class
End Namespace
