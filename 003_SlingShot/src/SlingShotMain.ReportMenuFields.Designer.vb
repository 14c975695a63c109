Partial Class SlingShotMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents pComboBox11 As System.Windows.Forms.ComboBox
    Friend WithEvents pComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents pComboBox13 As System.Windows.Forms.ComboBox
    Friend WithEvents pComboBox14 As System.Windows.Forms.ComboBox
    Friend WithEvents pComboBox15 As System.Windows.Forms.ComboBox
    Friend WithEvents pComboBox16 As System.Windows.Forms.ComboBox
    Friend WithEvents MenuKeyBoard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuOnScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitButton0 As System.Windows.Forms.Button
    Friend WithEvents ExitButton1 As System.Windows.Forms.Button
    Friend WithEvents MenuReports As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents BCountLabel As System.Windows.Forms.Label
    Friend WithEvents MnuLive As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuPrintOut0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuExcel0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuPDF0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuInningL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuNeedL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCreateL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuPlayByPlay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuPrintOut1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuExcel1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuPDF1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuPaperA4V As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuPaperA4H As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuJapaneseL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuEnglishL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuJapaneseP As System.Windows.Forms.ToolStripMenuItem
End Class
