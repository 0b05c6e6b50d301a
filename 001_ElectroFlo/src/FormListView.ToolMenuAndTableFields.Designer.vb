Partial Class FormListView
    Inherits System.Windows.Forms.Form

    Friend WithEvents SetSolColRandToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FilterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SolidToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BCToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TemperatureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PowerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SensorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConvertSolidsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HeatExchangersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WriteCurrentToFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MultipleSolidsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Links2ViasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GoToTabFormToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RetranslateSolidsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MergeBlocksOfSolidsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RetranslateDisconnectedSolidsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetInitialTemperatureForSolidsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddResistanceToSolidsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddUserKeysForSolidsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MakeTransparentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MakeOpaqueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MakeWireframeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MakeShadedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Convert3DSolidsTo2DToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetSolidCriticalTemperaturesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MergeBlocksWithinSelectedSolidsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Table1 As XPTable.Models.Table
    Friend WithEvents ColumnModel1 As XPTable.Models.ColumnModel
    Friend WithEvents TableModel1 As XPTable.Models.TableModel
    Friend WithEvents ReduceMeshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MergeKeyPlanesOfSelectedSolidsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetSolidsBCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Convert2DSolidsTo3DToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
