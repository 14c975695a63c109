Partial Class OrderMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents Label18 As Label
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents OK_Button As Button
    Friend WithEvents CellText12 As TextBox
    Friend WithEvents CellLabel12 As Label
    Friend WithEvents CellLabel11 As Label
    Friend WithEvents CellLabel10 As Label
    Friend WithEvents CellText11 As TextBox
    Friend WithEvents CellText10 As TextBox
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents CheckZip As CheckBox
    Friend WithEvents CheckFolder As CheckBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents RadioNew As RadioButton
    Friend WithEvents RadioAdd As RadioButton
    Friend WithEvents CellText9 As TextBox
    Friend WithEvents CellLabel9 As Label
    Friend WithEvents CellLabel8 As Label
    Friend WithEvents CellLabel7 As Label
    Friend WithEvents CellLabel6 As Label
    Friend WithEvents CellText8 As TextBox
    Friend WithEvents CellText7 As TextBox
    Friend WithEvents CellText6 As TextBox
    Friend WithEvents CellLabel5 As Label
    Friend WithEvents CellText5 As TextBox
    Friend WithEvents CellText1 As TextBox
    Friend WithEvents CellLabel1 As Label
    Friend WithEvents CellText2 As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents CellText0 As TextBox
    Friend WithEvents CellLabel3 As Label
    Friend WithEvents CellLabel2 As Label
    Friend WithEvents CellText3 As TextBox
    Friend WithEvents CellText4 As TextBox
    Friend WithEvents CellLabel4 As Label
End Class
