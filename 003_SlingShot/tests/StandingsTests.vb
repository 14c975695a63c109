Imports NPOI.SS.UserModel

''' <summary>
''' A league's standings table (Excel, through the Excel stand-in): GameInfo's 戦績表に記入 finds the
''' table by its ☆ cells, writes this game's result where the two teams cross, saves, and counts
''' both teams' wins, losses and draws.
''' </summary>
Public Class StandingsTests

    ' A table of three teams, one row a team: names above (row 1) and left (column A), a ☆ merged over
    ' four columns on the diagonal, and one game already played (青空クラブ beat 緑町ズ 5-3).
    Private Shared Function MakeStandings(fileName As String) As String
        Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook()
        Dim sheet As ISheet = book.CreateSheet("戦績表")
        Dim teams() As String = {"青空クラブ", "若葉ソフト", "緑町ズ"}
        sheet.CreateRow(0)
        For t As Integer = 0 To 2
            sheet.GetRow(0).CreateCell(1 + t * 4).SetCellValue(teams(t))
            sheet.CreateRow(1 + t).CreateCell(0).SetCellValue(teams(t))
            sheet.GetRow(1 + t).CreateCell(1 + t * 4).SetCellValue("☆")
            sheet.AddMergedRegion(New NPOI.SS.Util.CellRangeAddress(1 + t, 1 + t, 1 + t * 4, 4 + t * 4))
        Next
        sheet.GetRow(1).CreateCell(9).SetCellValue("○5-3")
        sheet.GetRow(3).CreateCell(1).SetCellValue("●3-5")
        Dim xls As String = Path.Combine(Path.GetTempPath(), fileName)
        Using stream As New FileStream(xls, FileMode.Create)
            book.Write(stream)
        End Using
        Return xls
    End Function

    ' Game 1 of the sample (青空クラブ first, 若葉ソフト second) in a league of three, won 1-0.
    <Fact>
    Public Sub WriteResultAndCountStandings()
        Dim xls As String = MakeStandings("Standings.xls")
        Dim main As SlingShot.SlingShotMain = GameStart.NewGame("UPDATE 大会名 SET 試合形式='1'; INSERT INTO チーム VALUES (3,'緑町ズ','Midori Z','東京都');")
        Dim info As SlingShot.GameInfo = SlingShot.My.MyProject.Forms.GameInfo
        Try
            main.Label47.Text = "1"               ' the run totals (合計), from which WinT takes the winner
            main.Label62.Text = "0"
            info.Show()
            ModesTests.Invoke(info, "OnActivated", EventArgs.Empty)
            info.TabFlag.Text = "2"               ' 記録４号, as 試合終了 opens it
            info.TabControl1.SelectedIndex = 1
            GameStart.Answers.Enqueue(DialogResult.Yes)      ' このシートでよろしいですか？
            ModeDialogs.Files.Enqueue(xls)
            ModeDialogs.Answer(True, False)
            info.Button5.PerformClick()
            ModeDialogs.Answer(False)

            Assert.Equal({"2", "0", "0", "0", "1", "0"}, {info.TextBox5.Text, info.TextBox6.Text, info.TextBox7.Text, info.TextBox8.Text, info.TextBox9.Text, info.TextBox10.Text})
            Using stream As New FileStream(xls, FileMode.Open, FileAccess.Read)
                Dim sheet As ISheet = WorkbookFactory.Create(stream).GetSheetAt(0)
                Assert.Equal("○1-0", sheet.GetRow(1).GetCell(5).StringCellValue)
                Assert.Equal("●0-1", sheet.GetRow(2).GetCell(1).StringCellValue)
            End Using
        Finally
            ModeDialogs.Answer(False)
            info.Close()
            GameStart.EndGame()
        End Try
    End Sub

End Class
