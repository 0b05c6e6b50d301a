' Holds the designer-declared child controls of a form derived from ControlTemplate, as Friend
' fields that code in the same assembly can reach.
Option Explicit On

Imports ElectroFloControlTemplateLibrary
Imports ElectroFlo.GlbUtilityE

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class formGeomMod
    Inherits ControlTemplate

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These labels lack WithEvents, so Handles clauses cannot bind to their events.
    ''' </summary>
    Friend UnitLabel2 As GlbUtilityE.UnitLabel
    Friend UnitLabel1 As GlbUtilityE.UnitLabel
    Friend UnitLabel3 As GlbUtilityE.UnitLabel
    Friend UnitLabel4 As GlbUtilityE.UnitLabel
    Friend UnitLabel5 As GlbUtilityE.UnitLabel
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to this field's events and moves them to any new
    ''' instance assigned.
    ''' </summary>
    Friend WithEvents txt2DZ1 As ElectroFloControlTemplateLibrary.MyTextbox
    Friend WithEvents lbl2DY As System.Windows.Forms.Label
    Friend WithEvents txt2DY1 As ElectroFloControlTemplateLibrary.MyTextbox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chkIs2D As System.Windows.Forms.CheckBox
    Friend WithEvents chkIs2DUserDefined As System.Windows.Forms.CheckBox

#Region "Class Level Variables"

#End Region

End Class
