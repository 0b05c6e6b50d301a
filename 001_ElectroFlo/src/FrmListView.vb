' Declares the controls and fields of FrmListView, a Windows Forms window with an XPTable grid, a
' tree view in a split container, menu items, a tool strip and a context menu, and disposes its
' designer components when the form is disposed.
Imports XPTable.Editors

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmListView
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses, and the
    ''' binding follows any new object assigned to the field.
    ''' </summary>
    Friend WithEvents Table1 As XPTable.Models.Table
    Friend WithEvents ColumnModel1 As XPTable.Models.ColumnModel
    Friend WithEvents TableModel1 As XPTable.Models.TableModel
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddToGroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteGroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteGroupsOnlyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteGroupsMembersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PriorityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveToTopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveToBottomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveToIndexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorByMaterialToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

#Region "Define Variables"
    ''' <summary>
    ''' Dim at class level makes these group-name strings Private fields, each Nothing until
    ''' assigned.
    ''' </summary>
    Dim GGGParentGroup As String
    Dim GGParentGroup As String
    Dim GParentGroup As String
    Dim ParentGroup As String
    Dim SelectedGroup As String

    Private EditingModel As GlbModel.Model

    ''' <summary>
    ''' No list is created here, so the field stays Nothing until a New List is assigned, and
    ''' calling Add before then throws NullReferenceException.
    ''' </summary>
    Private strCheckedNodes As List(Of String)

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox

    ''' <summary>
    ''' Starts as False, the Boolean default.
    ''' </summary>
    Private checkingBoxes As Boolean
#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose call (disposing True), not from a
        ' finalizer, and only if the container was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call always runs, so the form's handle and child controls are released even
        ' when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

End Class
