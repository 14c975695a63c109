Imports System.Data
Imports System.Reflection
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class DatabaseTests

    Private Const Jet As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="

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

    Friend Shared Function Invoke(form As OrderMain, name As String, ParamArray args() As Object) As Object
        Return GetType(OrderMain).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, args)
    End Function

    Friend Shared Function Query(form As OrderMain, connection As String, sql As String) As DataTable
        Dim args() As Object = {connection, sql, "T", Nothing}
        Assert.True(CBool(Invoke(form, "Get_DataSet", args)), sql)
        Return CType(args(3), DataSet).Tables("T")
    End Function

    <Fact>
    Public Sub DatabaseButtonFillsTournamentTeamsAndGamesFromWorkCopy()
        Dim sample As String = MakeWindmill("Sample.mdb")
        Using form As New OrderMain()
            form.Show()
            Dim work As String = CStr(GetType(OrderMain).GetField("DBPath", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form))
            ' Button2 -> dbOpen, with the file its dialog would return.
            Invoke(form, "GetTitleName", sample)
            Invoke(form, "Get_Team", False)
            Invoke(form, "Get_Order", False)

            Assert.Equal("第１回サンプル杯ソフトボール大会", form.Label4.Text)
            Assert.Equal({"青空クラブ", "若葉ソフト"}, form.ListBox2.Items.Cast(Of DataRowView).Select(Function(r) r("チーム名").ToString()))
            Assert.Equal({"1"}, form.ListBox1.Items.Cast(Of String))
            Assert.Equal(29D, form.UpDown2.Value)
            ' The bench size goes into the work copy only.
            Assert.Equal(29L, CLng(Query(form, Jet & work, "SELECT 試合番号 FROM ＭＴ１ WHERE 情報ＩＤ=2").Rows(0)(0)))
            Assert.Equal(0, Query(form, Jet & sample, "SELECT 試合番号 FROM ＭＴ１ WHERE 情報ＩＤ=2").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub GivenStatementShapesRunOnWindmillFile()
        Dim cn As String = Jet & MakeWindmill("Shapes.mdb")
        Dim other As String = MakeWindmill("Other.mdb")
        Using form As New OrderMain()
            ' #date# literal in the current culture's format, read back as a date.
            Assert.True(CBool(Invoke(form, "Cmd_Execute", cn, "INSERT INTO 試合情報 (試合番号,先攻チーム番号,後攻チーム番号,試合タイブレーカー,先合計,後合計,後合計表示,先攻勝ち,後攻勝ち,試合日) VALUES (2,2,1,8,0,0,'0',0,0,#" & New Date(2024, 5, 4).ToShortDateString() & "#)")))
            Assert.Equal(New Date(2024, 5, 4), CDate(Query(form, cn, "SELECT * FROM 試合情報 WHERE 試合番号=2").Rows(0)("試合日")))

            ' ORDER BY VAL(背番号) sorts numbers as numbers: 9 before 19.
            Dim numbers = Query(form, cn, "SELECT 背番号, 選手名, 仮名 FROM 選手 WHERE チーム番号=1 ORDER BY VAL(背番号)").Rows.Cast(Of DataRow).Select(Function(r) r("背番号").ToString()).ToList()
            Assert.Equal({"8", "9", "19", "20", "21"}, numbers.Skip(7))

            ' The join of GetOrderList1, with the names the reader uses.
            Dim order As DataTable = Query(form, cn, "SELECT Ｔ打順表.試合番号,Ｔ打順表.後攻チーム番号 AS チーム番号,チーム.チーム名,Ｔ打順表.後背番号１ FROM Ｔ打順表 LEFT JOIN チーム ON Ｔ打順表.後攻チーム番号 = チーム.チーム番号 WHERE Ｔ打順表.試合番号 = 1")
            Assert.Equal("若葉ソフト", order.Rows(0)("チーム名"))
            Assert.Equal("1", order.Rows(0)("後背番号１"))

            ' SlingShot's table copy from another Windmill file: FROM table IN 'file'.
            Assert.True(CBool(Invoke(form, "Cmd_Execute", cn, "DELETE FROM 選手")))
            Assert.True(CBool(Invoke(form, "Cmd_Execute", cn, "INSERT INTO 選手 (ＩＤ,チーム番号,背番号) SELECT ＩＤ,チーム番号,背番号 FROM 選手 IN '" & other.Replace("'", "''") & "'")))
            Assert.Equal(24, Query(form, cn, "SELECT * FROM 選手").Rows.Count)

            ' A bad statement: Get_DataSet reports False, Cmd_Execute shows its message and reports False.
            Dim args() As Object = {cn, "SELECT * FROM 無い表", "T", Nothing}
            Assert.False(CBool(Invoke(form, "Get_DataSet", args)))
            Using closer As New Timer() With {.Interval = 200}
                AddHandler closer.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot form).ToList().ForEach(Sub(f) f.Close())
                closer.Start()
                Assert.False(CBool(Invoke(form, "Cmd_Execute", cn, "UPDATE 無い表 SET x=1")))
            End Using
        End Using
    End Sub

End Class
