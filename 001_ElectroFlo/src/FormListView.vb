' Declares the designer-managed part of a Windows Forms form, including its controls (a tree view,
' a split container, group-related menu items, a toolbar with a combo box, and a context menu) and
' private state fields. The Dispose override releases the designer's component container before
' calling the base form's Dispose.
Option Explicit On
Imports XPTable.Models

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormListView
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddToGroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteGroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteGroupsOnlyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteGroupsMembersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' These String fields, like SelectedGroup, have no initial values, so each is Nothing until
    ''' assigned.
    ''' </summary>
    Dim GGGParentGroup As String
    Dim GGParentGroup As String
    Dim GParentGroup As String
    Dim ParentGroup As String
    Dim SelectedGroup As String
    Dim EditingModel As GlbModelE.EModel
    ''' <summary>
    ''' The list is declared but not created here, so it stays Nothing until a New List is assigned.
    ''' </summary>
    Dim strCheckedNodes As List(Of String) 'node checklist
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    ''' <summary>
    ''' Starts as False by default.
    ''' </summary>
    Private checkingBoxes As Boolean

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Runs only on an explicit Dispose call, not during finalization, and skips the call when
        ' no container was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Always runs so the base form frees its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
