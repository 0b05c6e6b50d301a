Partial Class FrmListView
    Inherits System.Windows.Forms.Form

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

End Class
