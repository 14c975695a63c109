Imports System.Reflection
Imports Mono.Data.Sqlite
Imports SlingShot

Public Class DatabaseTests

    ' A Windmill file made from stubs/windmill-schema.sql and stubs/windmill-sample.sql.
    Friend Shared Function MakeWindmill(name As String) As String
        Dim file As String = Path.Combine(Path.GetTempPath(), name)
        IO.File.Delete(file)
        Using cn As New SqliteConnection("Data Source=" & file & ";Version=3")
            cn.Open()
            For Each script As String In {"windmill-schema.sql", "windmill-sample.sql"}
                Using cmd As New SqliteCommand(IO.File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, script)), cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        Return file
    End Function

    Private Shared Sub SetField(form As SlingShotMain, name As String, value As Object)
        GetType(SlingShotMain).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, value)
    End Sub

    <Fact>
    Public Sub NewGameOpensWindmillFileIntoWorkCopy()
        Dim sample As String = MakeWindmill("SlingShotSample.mdb")
        Dim logPath As String = Path.Combine(Path.GetTempPath(), "SlingShotLogTest")
        Directory.CreateDirectory(logPath)
        Using form As New SlingShotMain()
            ' What Load sets up before the StartUp dialog's OK reaches OpenDB.
            SetField(form, "TeamC", New ComboBox() {form.TeamCombo0, form.TeamCombo1})
            SetField(form, "LogPath", logPath)
            Dim args() As Object = {sample}
            Assert.True(CBool(GetType(SlingShotMain).GetMethod("OpenDB", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, args)))

            Assert.Equal("大会名 : 第１回サンプル杯ソフトボール大会", form.Text)
            Assert.Equal({"青空クラブ", "若葉ソフト"}, form.TeamCombo0.Items.Cast(Of String))
            Assert.Equal({"青空クラブ", "若葉ソフト"}, form.TeamCombo1.Items.Cast(Of String))
            Assert.Equal({"1"}, form.GameNoCombo.Items.Cast(Of String))
            ' Later writes go to the work copy that OpenDB hands back.
            Assert.Equal(Path.Combine(logPath, "WindmillData.mdb"), args(0))
            Assert.True(IO.File.Exists(CStr(args(0))))
            Assert.Equal("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & CStr(args(0)), form.Tag)
        End Using
    End Sub

    Private Shared Function Query(mdb As String, sql As String) As String()
        Using cn As New SqliteConnection("Data Source=" & mdb & ";Version=3")
            cn.Open()
            Using rd As SqliteDataReader = New SqliteCommand(sql, cn).ExecuteReader()
                Assert.True(rd.Read(), sql)
                Dim row(rd.FieldCount - 1) As Object
                rd.GetValues(row)
                Return row.Select(Function(v) v.ToString()).ToArray()
            End Using
        End Using
    End Function

    <Fact>
    Public Sub GameEndTransfersGameDataIntoWindmill()
        Dim mdb As String = MakeWindmill("SlingShotTransfer.mdb")
        Using form As New SlingShotMain()
            ' A game book of game 1 from the embedded template, as Excel_Create makes it, with one
            ' batter, one pitcher, the game row and the report row.
            Dim id As Object = 0
            With form.XlsCrt
                .OpenBookEmbedEx(Path.Combine(Path.GetTempPath(), "GameData1.xls"), GetType(SlingShotMain).Assembly.GetManifestResourceStream("SlingShot.SlingShotTemplate.xls"), id)
                .SelectBook(id)
                Dim sheets() As Integer = {.SheetNo2("先打撃守備"), .SheetNo2("後打撃守備"), .SheetNo2("先投手"), .SheetNo2("後投手"), .SheetNo2("試合情報"), .SheetNo2("速報")}
                SetField(form, "SheetNo", sheets)
                SetField(form, "RowNo", New Integer() {1, 0, 1, 0, 1, 1})
                .SheetNo = sheets(0)
                .Cell("A1", 0, 1).Long = 1 : .Cell("A1", 5, 1).Str = "遊" : .Cell("A1", 9, 1).Str = "山田太郎" : .Cell("A1", 10, 1).Str = "6"
                .Cell("A1", 13, 1).Long = 2 : .Cell("A1", 24, 1).Long = 1 : .Cell("A1", 26, 1).Long = 1 : .Cell("A1", 27, 1).Long = 1 : .Cell("A1", 31, 1).Str = "101"
                .SheetNo = sheets(2)
                .Cell("A1", 1, 1).Str = "18" : .Cell("A1", 2, 1).Str = "鈴木一郎" : .Cell("A1", 3, 1).Long = 7 : .Cell("A1", 14, 1).Long = 5 : .Cell("A1", 22, 1).Long = 2
                .SheetNo = sheets(4)
                .Cell("A1", 0, 1).Long = 1 : .Cell("A1", 1, 1).Str = "2026/05/03" : .Cell("A1", 10, 1).Long = 1 : .Cell("A1", 11, 1).Long = 2
                .Cell("A1", 22, 1).Str = "3" : .Cell("A1", 23, 1).Str = "0" : .Cell("A1", 50, 1).Long = 3 : .Cell("A1", 51, 1).Long = 0 : .Cell("A1", 52, 1).Long = 1
                .SheetNo = sheets(5)
                .Cell("A1", 0, 1).Long = 1 : .Cell("A1", 10, 1).Str = "先制" : .Cell("A1", 12, 1).Long = 5
            End With
            Assert.True(CBool(GetType(SlingShotMain).GetMethod("Trans_Windmill", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, New Object() {mdb, 1, 1, 2})))
        End Using

        Assert.Equal({"6", "山田太郎", "2", "1", "1"}, Query(mdb, "SELECT 背番号,選手名,安打,本塁打,二塁打 FROM 選手成績 WHERE 区分=1"))
        Assert.Equal({"18", "7", "5"}, Query(mdb, "SELECT 背番号,補殺,三振 FROM 選手成績 WHERE 区分=2"))
        ' The sample's rows of game 1 are replaced, not added to.
        Assert.Equal({"1"}, Query(mdb, "SELECT COUNT(*) FROM 試合情報 WHERE 試合番号=1"))
        Assert.Equal({"1", "2", "3", "0", "3", "5"}, Query(mdb, "SELECT 先攻チーム番号,後攻チーム番号,先１回,後１回,先合計,先安打 FROM 試合情報 WHERE 試合番号=1"))
        Assert.Equal({"先制"}, Query(mdb, "SELECT 戦評タイトル FROM 速報 WHERE 試合番号=1"))
        Assert.Equal({"1", "遊", "6", "山田太郎"}, Query(mdb, "SELECT 先攻チーム番号,先位置１,先背番号１,先氏名１ FROM Ｔ打順表 WHERE 試合番号=1"))
        Assert.Equal({"101"}, Query(mdb, "SELECT 先通算成績番号１ FROM Ｔ打順表_SUB WHERE 試合番号=1"))
    End Sub

End Class
