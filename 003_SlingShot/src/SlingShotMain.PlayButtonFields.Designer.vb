Partial Class SlingShotMain
  Inherits System.Windows.Forms.Form

    Friend WithEvents MenuEnglishP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuSetUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuInningP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuNeedP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCreateP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuFTP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XlsCrt As JalvoRia.ExcelCreator.Xls.XlsCreator
    Friend WithEvents timeLabel As System.Windows.Forms.Label
    Friend WithEvents timeLabel0 As System.Windows.Forms.Label
    Friend WithEvents BNextA As CustomButton.CustomButton
    Friend WithEvents INextA As CustomButton.CustomButton
    Friend WithEvents TRButtonA1 As CustomButton.CustomButton
    Friend WithEvents PHButtonA As CustomButton.CustomButton
    Friend WithEvents P_ChangeA As CustomButton.CustomButton
    Friend WithEvents InterFA As CustomButton.CustomButton
    Friend WithEvents KillA As CustomButton.CustomButton
    Friend WithEvents HbPitchA As CustomButton.CustomButton
    Friend WithEvents BoBallsA As CustomButton.CustomButton
    Friend WithEvents SFlyA As CustomButton.CustomButton
    Friend WithEvents BuntA As CustomButton.CustomButton
    Friend WithEvents PBButtonA As CustomButton.CustomButton
    Friend WithEvents IPButtonA As CustomButton.CustomButton
    Friend WithEvents BallButtonA As CustomButton.CustomButton
    Friend WithEvents StrikeButtonA As CustomButton.CustomButton
    Friend WithEvents FoulButtonA As CustomButton.CustomButton
    Friend WithEvents WPButtonA As CustomButton.CustomButton
    Friend WithEvents HomeRunA As CustomButton.CustomButton
    Friend WithEvents Hit3BA As CustomButton.CustomButton
    Friend WithEvents Hit2BA As CustomButton.CustomButton
    Friend WithEvents Out0A As CustomButton.CustomButton
    Friend WithEvents Hit1BA As CustomButton.CustomButton
    Friend WithEvents Go0A As CustomButton.CustomButton
    Friend WithEvents MenuBandW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuJDL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel17 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel18 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TRButtonA2 As CustomButton.CustomButton
End Class
