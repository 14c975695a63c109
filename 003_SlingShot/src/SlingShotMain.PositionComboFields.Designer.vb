Partial Class SlingShotMain
    Inherits System.Windows.Forms.Form
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents GameNoCombo As System.Windows.Forms.ComboBox
    Friend WithEvents MaskLabel As System.Windows.Forms.Label
    Friend WithEvents pComboBox00 As System.Windows.Forms.ComboBox
    Friend WithEvents pComboBox01 As System.Windows.Forms.ComboBox
    Friend WithEvents pComboBox02 As System.Windows.Forms.ComboBox
    Friend WithEvents pComboBox03 As System.Windows.Forms.ComboBox
    Friend WithEvents pComboBox04 As System.Windows.Forms.ComboBox
    Friend WithEvents pComboBox05 As System.Windows.Forms.ComboBox
    Friend WithEvents pComboBox06 As System.Windows.Forms.ComboBox
    Friend WithEvents pComboBox07 As System.Windows.Forms.ComboBox
    Friend WithEvents pComboBox08 As System.Windows.Forms.ComboBox
    Friend WithEvents pComboBox09 As System.Windows.Forms.ComboBox
    Friend WithEvents pComboBox19 As System.Windows.Forms.ComboBox
    Friend WithEvents pComboBox18 As System.Windows.Forms.ComboBox
    Friend WithEvents pComboBox17 As System.Windows.Forms.ComboBox
    Friend WithEvents pComboBox10 As System.Windows.Forms.ComboBox
End Class
