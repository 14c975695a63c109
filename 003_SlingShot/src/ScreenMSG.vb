''' <summary>
''' A dialog that asks the user to turn the screen to landscape and closes itself once the display
''' is landscape. On first activation it sets its caption, message and images and subscribes to the
''' static display-settings-changed event. Closing clears the setup flag and unsubscribes, so the
''' next showing repeats the setup. The close button ends with Cancel; a change to 0° or 180°
''' orientation ends with OK.
''' </summary>
Public Class ScreenMSG

    Dim Flag As Boolean = False    '初期設定済みフラグ；初期設定、イベント増殖を抑制

    '画面表示
    Private Sub Dialog1_Activated(sender As System.Object, e As System.EventArgs) Handles Me.Activated
        ' Activated fires every time the form regains focus, so without this guard the handler
        ' would be added again on each activation and run once per copy.
        If Flag Then Return ' 初期設定済みなら抜ける

        Flag = True         ' 初期設定したのでフラグを立てる
        Me.Text = "SlingShot画面設定"
        Label1.Text = "横長画面にしてください。"

        Button3.Image = GetIconImageFromDLL("", 131, False).ToBitmap
        PictureBox1.Image = GetIconImageFromDLL("", 277, False).ToBitmap

        '設定されているディスプレイが変更されたときに発生するイベントから取得する
        AddHandler Microsoft.Win32.SystemEvents.DisplaySettingsChanged, AddressOf SystemEvents_DisplaySettingsChanged
    End Sub

    '閉じる
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    '非表示
    Private Sub Dialog1_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Reset so a reopened instance runs setup again. The handler must be removed because the
        ' system event is static and would otherwise keep calling Close on this closed form.
        Flag = False
        '内のイベントハンドラを削除する
        RemoveHandler Microsoft.Win32.SystemEvents.DisplaySettingsChanged, AddressOf SystemEvents_DisplaySettingsChanged
    End Sub

    '設定されているディスプレイが変更されたときに発生するイベント
    Private Sub SystemEvents_DisplaySettingsChanged(sender As System.Object, e As System.EventArgs)
        ' Angle0 and Angle180 are the landscape orientations; 90 or 270 leaves the dialog open.
        If SystemInformation.ScreenOrientation = Windows.Forms.ScreenOrientation.Angle0 OrElse SystemInformation.ScreenOrientation = Windows.Forms.ScreenOrientation.Angle180 Then
            '横長なら閉じて続行できるようにする
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

End Class
