Partial Class SlingShotMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents Combo06 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo05 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo04 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo03 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo02 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo01 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo00 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo19 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo18 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo17 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo16 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo15 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo14 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo13 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo12 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo11 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo10 As System.Windows.Forms.ComboBox
    Friend WithEvents ClickModeCombo As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents TableLayoutPanel16 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
End Class
