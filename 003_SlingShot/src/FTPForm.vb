Imports System.IO
Imports System.Net

''' <summary>
''' FTP設定と転送。記録速報（TextBox9）と Play by Play（TextBox6）の PDF を、Settings の
''' サーバー・フォルダ・ファイル名へ FTP で送る。設定は FTP\FTPSetting.config（Settings.vb）に
''' 保存し、パスワードは Settings.EncryptString で暗号化して持つ。
''' </summary>
Public Class FTPForm

    ' パスワード暗号化の共通鍵と Salt（Salt は 8 バイト以上）
    Private Const CryptKey As String = "SlingShot"
    Private Const CryptSalt As String = "FTPSetting"

    ''' <summary>
    ''' 転送する書類：bit 0 = 記録速報、bit 1 = Play by Play
    ''' </summary>
    Public ReadOnly Property FTPdocuments As Integer
        Get
            Return If(CheckBox1.Checked, 1, 0) Or If(CheckBox2.Checked, 2, 0)
        End Get
    End Property

    ''' <summary>
    ''' 接続状態の確認（wininet の同名関数の代わり）。ネットワークが使えれば True。
    ''' </summary>
    Public Shared Function InternetGetConnectedState(ByRef lpdwFlags As Integer, ByVal dwReserved As Integer) As Boolean
        Return System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
    End Function

    Public Sub New()
        InitializeComponent()
        Load_ftpSetting()
    End Sub

    ''' <summary>
    ''' 設定ファイルがあれば読込んで画面に表示する
    ''' </summary>
    Private Sub Load_ftpSetting()
        If Not File.Exists(Settings.GetSettingPath()) Then Exit Sub
        Settings.LoadFromXmlFile()
        With Settings.Instance
            TextBox1.Text = .ServerAddress
            TextBox2.Text = .UserName
            TextBox3.Text = ""
            If "" <> .ServerPassWord Then
                TextBox3.Text = Settings.DecryptString(.ServerPassWord, CryptKey, CryptSalt)
            End If
            CheckBox3.Checked = .ftpSSL
            CheckBox4.Checked = .ftpPASV
            CheckBox1.Checked = 0 <> (.ftpReports And 1)
            CheckBox2.Checked = 0 <> (.ftpReports And 2)
            TextBox4.Text = .ServerDirectry0
            TextBox5.Text = .ServerFileName0
            TextBox7.Text = .ServerDirectry1
            TextBox8.Text = .ServerFileName1
        End With
    End Sub

    ''' <summary>
    ''' 画面の設定を FTP\FTPSetting.config へ保存する
    ''' </summary>
    Public Sub Save_ftpSetting()
        ' Instance を先に取る（初めての New は共有の値を消す）
        Dim st As Settings = Settings.Instance
        st.ServerAddress = TextBox1.Text.Trim
        st.UserName = TextBox2.Text.Trim
        st.ServerPassWord = Settings.EncryptString(TextBox3.Text, CryptKey, CryptSalt)
        st.ftpSSL = CheckBox3.Checked
        st.ftpPASV = CheckBox4.Checked
        st.ftpReports = FTPdocuments
        st.ServerDirectry0 = TextBox4.Text.Trim
        st.ServerFileName0 = TextBox5.Text.Trim
        st.ServerDirectry1 = TextBox7.Text.Trim
        st.ServerFileName1 = TextBox8.Text.Trim
        Directory.CreateDirectory(Path.GetDirectoryName(Settings.GetSettingPath()))
        Settings.SaveToXmlFile()
    End Sub

    ''' <summary>
    ''' 指定された書類を転送する。転送したファイル数を返す。
    ''' </summary>
    Public Function Upload_Files() As Integer
        Dim docs(,) As Object = {{CheckBox1, TextBox9, TextBox4, TextBox5}, {CheckBox2, TextBox6, TextBox7, TextBox8}}
        Dim count As Integer = 0
        For i As Integer = 0 To docs.GetUpperBound(0)
            Dim localFile As String = CType(docs(i, 1), TextBox).Text
            If Not CType(docs(i, 0), CheckBox).Checked OrElse Not File.Exists(localFile) Then Continue For
            Dim fileName As String = CType(docs(i, 3), TextBox).Text.Trim
            If "" = fileName Then fileName = Path.GetFileName(localFile)
            Dim folder As String = CType(docs(i, 2), TextBox).Text.Trim.Trim("/"c)
            Dim uri As String = "ftp://" & TextBox1.Text.Trim & "/" & If("" = folder, "", folder & "/") & fileName
            Dim req As FtpWebRequest = CType(WebRequest.Create(New Uri(uri)), FtpWebRequest)
            req.Method = WebRequestMethods.Ftp.UploadFile
            req.Credentials = New NetworkCredential(TextBox2.Text.Trim, TextBox3.Text)
            req.EnableSsl = CheckBox3.Checked
            req.UsePassive = CheckBox4.Checked
            req.UseBinary = True
            Dim data As Byte() = File.ReadAllBytes(localFile)
            req.ContentLength = data.Length
            Using rs As Stream = req.GetRequestStream()
                rs.Write(data, 0, data.Length)
            End Using
            req.GetResponse().Close()
            count += 1
        Next
        Return count
    End Function

    '転送
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            MessageBox.Show(Me, Upload_Files().ToString & " ファイルを転送しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "FTP転送エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '転送ファイルの参照
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, Button2.Click
        Dim tb As TextBox = If(sender Is Button1, TextBox9, TextBox6)
        Dim st As Settings = Settings.Instance
        Dim ofd As New OpenFileDialog
        ofd.Filter = "PDFファイル (*.pdf)|*.pdf|すべてのファイル (*.*)|*.*"
        ofd.InitialDirectory = If(sender Is Button1, st.InitialDir0, st.InitialDir1)
        If "" = ofd.InitialDirectory Then ofd.InitialDirectory = Label7.Text
        If DialogResult.OK = ofd.ShowDialog(Me) Then
            tb.Text = ofd.FileName
            If sender Is Button1 Then st.InitialDir0 = Path.GetDirectoryName(ofd.FileName) Else st.InitialDir1 = Path.GetDirectoryName(ofd.FileName)
        End If
    End Sub

    '閉じる：メニューの表示を外し、設定を保存する
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        SlingShotMain.displayFTP(False)
    End Sub

    Private Sub FTPForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            SlingShotMain.displayFTP(False)
        End If
    End Sub

End Class
