''' <summary>
''' 起動時の処理選択。ボタンごとの DialogResult を返す：OK 新規試合、Yes サスペンド再開、
''' No データ転送、Retry リプレー、Cancel 終了。
''' </summary>
Public Class StartUp

End Class
