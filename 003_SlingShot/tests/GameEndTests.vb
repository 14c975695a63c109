Imports System.Reflection
Imports System.Diagnostics

''' <summary>
''' Game end: a short game is started and scored through SlingShotMain, then 試合終了 writes the
''' game's books, the game reports (xls, PDF) and the Windmill rows.
''' </summary>
Public Class GameEndTests

    ''' <summary>
    ''' Answers the dialogs that are no message boxes (GameStart's timer answers those): GameInfo
    ''' with OK, FileModeSelect with ZIP, a file dialog with the next name of SaveNames.
    ''' </summary>
    Friend Class DialogAnswers
        Public ReadOnly SaveNames As New Queue(Of String)
        ' When set, message boxes are closed too and their texts kept.
        Public Boxes As List(Of String)
        Private WithEvents Tick As New Timer With {.Interval = 50, .Enabled = True}
        Public Sub [Stop]()
            Tick.Stop()
        End Sub
        Private Sub Tick_Tick(sender As Object, e As EventArgs) Handles Tick.Tick
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                If Not f.Modal OrElse Not f.Visible OrElse f.DialogResult <> DialogResult.None Then Continue For
                If TypeOf f Is SlingShot.GameInfo Then
                    DirectCast(f, SlingShot.GameInfo).OK_Button.PerformClick()
                ElseIf TypeOf f Is SlingShot.FileModeSelect Then
                    f.DialogResult = DialogResult.Yes
                ElseIf Boxes IsNot Nothing AndAlso "MessageBoxForm" = f.GetType().Name Then
                    Boxes.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                    f.DialogResult = DialogResult.OK
                ElseIf "DialogForm" = f.GetType().Name Then
                    Dim all As IEnumerable(Of Control) = AllControls(f)
                    all.OfType(Of ComboBox)().First(Function(c) c.Parent Is f AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = SaveNames.Dequeue()
                    all.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                End If
            Next
        End Sub
        Private Shared Function AllControls(c As Control) As IEnumerable(Of Control)
            Return c.Controls.Cast(Of Control)().SelectMany(Function(ch) {ch}.Concat(AllControls(ch)))
        End Function
    End Class

    ''' <summary>A mouse click on a control: down, click, mouse click and up, as Windows raises them.</summary>
    Friend Shared Sub Press(c As Control, Optional button As MouseButtons = MouseButtons.Left, Optional y As Integer = -1)
        Dim e As New MouseEventArgs(button, 1, c.Width \ 2, If(0 > y, c.Height \ 2, y), 0)
        For Each name As String In {"OnMouseDown", "OnClick", "OnMouseClick", "OnMouseUp"}
            Dim m As MethodInfo = GetType(Control).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic)
            m.Invoke(c, {If("OnClick" = name, EventArgs.Empty, CType(e, EventArgs))})
        Next
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub GameEndWritesReportsAndWindmillRows()
        Dim report As String = Path.Combine(Path.GetTempPath(), "試合速報1.xls")
        Dim zip As String = Path.Combine(Path.GetTempPath(), "試合データ1.zip")
        For Each f As String In {report, Path.ChangeExtension(report, ".pdf"), zip}
            File.Delete(f)
        Next
        ' The stored line-up (as SmartOrderPC's 印刷２ leaves it) with officials, and the bench swapped:
        ' 11 山本 (21), 12 吉田 (20); 副審１ in 試合情報
        Dim main As SlingShot.SlingShotMain = GameStart.NewGame(
            "UPDATE Ｔ打順表 SET 球場名='中央公園球場',球審='松本　健',球審仮名='マツモト ケン',放送員='森　優子',放送員仮名='モリ ユウコ'," &
            "先氏名１２=先氏名１１,先背番号１２=先背番号１１,先仮名１２=先仮名１１,先氏名１１='山本　花子',先背番号１１='21',先仮名１１='ヤマモト ハナコ';" &
            "UPDATE 試合情報 SET 副審１='木村　翔'")
        ' 選手・守備交代, 試合終了です, 試合情報・記録４号を編集, 試合速報を作成, Windmillデータを保存 (No), 試合データを保存, 再起動 (No)
        For Each a As DialogResult In {DialogResult.OK, DialogResult.OK, DialogResult.Yes, DialogResult.Yes, DialogResult.No, DialogResult.Yes, DialogResult.No}
            GameStart.Answers.Enqueue(a)
        Next
        ' GameInfo (OK), the file dialogs and FileModeSelect (ZIP)
        Dim answers As New DialogAnswers()
        answers.SaveNames.Enqueue(report)
        answers.SaveNames.Enqueue(zip)

        ' 1回表: 代打 吉田 (20)、ボール、ストライク、本塁打（左翼）、中飛三つ; 1回裏: 中飛三つ
        main.ComboBox00.SelectedIndex = main.ComboBox00.FindStringExact("20")
        main.pComboBox00.Text = "H"
        main.PHButtonA.PerformClick()
        Press(main.BallButtonA)
        Press(main.StrikeButtonA)
        Press(main.HomeRunA)
        Press(main.Label7)
        Press(main.BNextA)
        For i As Integer = 1 To 6
            Press(main.Label8, MouseButtons.Right)
            Press(main.Out0A, y:=1)
            If main.BNextA.Enabled Then Press(main.BNextA)
            If 3 = i Then
                ' 選手・守備交代 (OK): 代打 goes to centre field
                Press(main.INextA)
                main.pComboBox00.Text = "8"
                main.P_ChangeA.PerformClick()
            End If
        Next
        ' 記録速報 and Play By Play as PDF into a folder (as its menu item does once a folder is chosen)
        Dim live As String = Path.Combine(Path.GetTempPath(), "SlingShotLive")
        If Directory.Exists(live) Then Directory.Delete(live, True)
        Directory.CreateDirectory(live)
        main.LivePath = {live, live}
        main.MnuPDF0.Checked = True
        main.MnuPDF1.Checked = True
        main.GameEnd.PerformClick()
        answers.Stop()
        GameStart.EndGame()

        ' 試合データと、その写しのイニング連続記録・守備位置別記録（チームごと）
        Dim logPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SlingShotLog")
        For Each book As String In {"GameData1.xls", "イニング連続記録1.xls", "守備位置別記録_青空クラブ1.xls", "守備位置別記録_若葉ソフト1.xls"}
            Assert.True(File.Exists(Path.Combine(logPath, book)), book)
        Next
        Dim xls As New JalvoRia.ExcelCreator.Xls.XlsCreator()
        Assert.True(0 <= xls.ReadBook(Path.Combine(logPath, "守備位置別記録_青空クラブ1.xls")))
        Assert.Equal(1, xls.SheetCount)
        Assert.Equal("先守備位置別", xls.SheetName)
        xls.CloseBook(False)
        Assert.True(0 <= xls.ReadBook(Path.Combine(logPath, "イニング連続記録1.xls")))
        Assert.True(0 > xls.SheetNo2("先打撃守備"))
        Assert.True(0 <= xls.SheetNo2("イニング記録"))
        xls.CloseBook(False)

        ' 試合速報（xls と PDF）: チーム名、投手、本塁打、アナウンス
        Assert.True(File.Exists(report))
        Dim text As String = PdfText(Path.ChangeExtension(report, ".pdf"))
        For Each s As String In {"試合速報", "青空クラブ", "若葉ソフト", "小林", "中央公園球場", "第１日目", "(本)", "吉田", "アナウンス"}
            Assert.Contains(s, text)
        Next

        ' 最終の記録速報と Play By Play
        Assert.Contains("青空クラブ", PdfText(Path.Combine(live, "記録速報J1.pdf")))
        Dim pbp As String = PdfText(Path.Combine(live, "PlayByPlayJ1.pdf"))
        Assert.Contains("試合終了", pbp)
        Assert.Contains("安打", pbp)

        ' ZIP: 試合データ、クリックログ、Windmill の写し
        Using z As IO.Compression.ZipArchive = IO.Compression.ZipFile.OpenRead(zip)
            Dim names = z.Entries.Select(Function(en) en.Name).ToList()
            For Each n As String In {"GameData1.xls", "ClickLog.xls", "WindmillData.mdb", "StartData1.xls"}
                Assert.Contains(n, names)
            Next
        End Using

        ' Windmill: 試合情報（副審１ も）、選手成績（打者 4+3 打席、本塁打 1）、速報 1 行
        Dim db As String = Path.Combine(logPath, "WindmillData.mdb")
        Assert.Equal("1|1|0|1|0|木村　翔", Scalar(db, "SELECT 先攻チーム番号||'|'||先合計||'|'||後合計||'|'||先安打||'|'||後安打||'|'||副審１ FROM 試合情報 WHERE 試合番号=1"))
        Assert.Equal("7|1|1", Scalar(db, "SELECT SUM(打席数)||'|'||SUM(安打)||'|'||SUM(本塁打) FROM 選手成績 WHERE 試合番号=1 AND 区分=1"))
        Assert.Equal("1", Scalar(db, "SELECT COUNT(*) FROM 速報 WHERE 試合番号=1"))
        ' 打順表: 仮名・審判・ＩＤ は残り、代打はベンチの自分の欄（12）に、通算成績番号はシートから
        Assert.Equal("中央公園球場|モリ ユウコ|ヤマダ ハナコ|21|ヤマモト ハナコ|20|吉田　花子|ヨシダ ハナコ", Scalar(db,
            "SELECT 球場名||'|'||放送員仮名||'|'||先仮名１||'|'||先背番号１１||'|'||先仮名１１||'|'||先背番号１２||'|'||先氏名１２||'|'||先仮名１２ FROM Ｔ打順表 WHERE 試合番号=1"))
        Assert.Equal("1|01001|01011", Scalar(db, "SELECT 先ＩＤ１||'|'||先通算成績番号１||'|'||先通算成績番号１２ FROM Ｔ打順表_SUB WHERE 試合番号=1"))
    End Sub

    ''' <summary>
    ''' Saving the Windmill file into a file of the other version: dbClear empties the tables that
    ''' TableData.xls lists and dbCopy fills them from the game's Windmill file, table by table with
    ''' the listed fields (FROM t IN 'file'); with dbMode the 出場試合 flags are set by 区分.
    ''' </summary>
    <Fact>
    Public Sub DbCopyFillsTheSavedFileFromTheTableList()
        Dim source As String = MakeWindmill("SlingShotCopySource.mdb")
        Dim target As String = MakeWindmill("SlingShotCopyTarget.mdb")
        Using cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & source), cmd As New Mono.Data.Sqlite.SqliteCommand(
            "INSERT INTO 選手成績 (選手名,打席数,盗塁,区分,試合番号) VALUES ('山田　花子',3,0,1,1),('佐藤　花子',0,0,1,1),('小林　花子',0,1,2,1)", cn)
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
        Using cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & target), cmd As New Mono.Data.Sqlite.SqliteCommand(
            "INSERT INTO チーム (チーム番号,チーム名) VALUES (9,'前の大会')", cn)
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
        Dim answers As New DialogAnswers With {.Boxes = New List(Of String)}
        Using form As New SlingShot.SlingShotMain()
            Dim t As Type = GetType(SlingShot.SlingShotMain)
            Dim f As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
            t.GetField("LogPath", f).SetValue(form, Path.GetTempPath())
            t.GetField("Windmill", f).SetValue(form, source)
            Assert.True(CBool(t.GetMethod("dbClear", f).Invoke(form, {target, True})))
            Assert.True(CBool(t.GetMethod("dbCopy", f).Invoke(form, {target, True})), String.Join(vbLf, answers.Boxes))
        End Using
        answers.Stop()
        Assert.Equal("2|24|1|1", Scalar(target, "SELECT (SELECT COUNT(*) FROM チーム)||'|'||(SELECT COUNT(*) FROM 選手)||'|'||(SELECT COUNT(*) FROM 試合情報)||'|'||(SELECT COUNT(*) FROM Ｔ打順表)"))
        Assert.Equal("青空クラブ", Scalar(target, "SELECT チーム名 FROM チーム WHERE チーム番号=1"))
        ' 出場試合: 打者 (区分 1) は打席があれば、投手 (区分 2) は盗塁・補殺・刺殺があれば
        Assert.Equal("山田　花子,小林　花子", Scalar(target, "SELECT GROUP_CONCAT(選手名) FROM (SELECT 選手名 FROM 選手成績 WHERE 出場試合=1 ORDER BY 区分)"))
    End Sub

    Friend Shared Function Scalar(mdb As String, sql As String) As String
        Using cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & mdb & ";Version=3")
            cn.Open()
            Return Convert.ToString(New Mono.Data.Sqlite.SqliteCommand(sql, cn).ExecuteScalar())
        End Using
    End Function

    Friend Shared Function PdfText(pdf As String) As String
        Dim psi As New ProcessStartInfo("pdftotext", "-layout """ & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p As Process = Process.Start(psi)
            Return p.StandardOutput.ReadToEnd()
        End Using
    End Function

End Class
