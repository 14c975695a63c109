''' <summary>
''' データの保存・読込み形式の選択。Yes = ZIPファイル、No = フォルダ、Cancel = 中止。
''' 題名と Label1 の文は呼出し側が設定する。
''' </summary>
Public Class FileModeSelect

End Class
