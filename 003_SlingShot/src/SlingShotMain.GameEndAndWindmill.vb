' Handles end-of-game output for the scoring form: writing inning summaries, moving the game
' workbook's sheets into the database, and saving or archiving the results. GameEnd_Exec2 drives
' the sequence: optional editing of the game info dialog, optional creation and printing of the
' report, Trans_Excel1, then deleting and re-inserting this game's rows through Cmd_Execute and
' Trans_Windmill. After that it optionally copies the database to a chosen .mdb (dbClear/dbCopy,
' driven by an embedded table-definition workbook), splits the game workbook into log books,
' optionally archives the logs, and finally restarts or closes the form. XlsCrt is shared state
' throughout: each routine selects a book by BookID slot (0, 2, 3, 5) and sets SheetNo before
' reading, so callers must not rely on the current sheet surviving a call.
Option Compare Text
Option Strict Off
Option Explicit On

Imports JalvoRia.ExcelCreator
Imports JalvoRia.ExcelCreator.Xls
Imports System.IO

Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form

#Region	"SlingShotMain 変数定義"

#End Region
#Region "SlingShotMain クラス定義関数(Declare)"
#End Region
#Region "SlingShotMain イベントプロシージャ"
#Region "■■■ ファイル ■■■"
    ''' <summary>
    ''' Appends one inning summary row to the play-by-play sheet of book BookID(2), taking hits,
    ''' runs, LOB and errors from InnData(0..3). Cult picks the Japanese sheet and wording;
    ''' otherwise the English sheet is used with plural endings. The method always ends by
    ''' reselecting BookID(0), so callers continue on the main book.
    ''' </summary>
    Private Sub InningDataWrite(ByVal Index As Integer, ByVal Flag As Boolean, ByVal Cult As Boolean)

        '        Hit:  Run:  LOB:  Error:
        '        Index0  Hit           Index1   Run           Index2  LOB            Index3  Error
        '1st  0,            0001     3,           0004     6,            0007     9,            0010
        '2nd  1,            0002     4,           0005     7,            0008     10,           0011
        '3rd  2,            0003     5,           0006     8,            0009     11,           0012

        XlsCrt.SelectBook(BookID(2))

        ' The sheet is looked up by name, so each language keeps its own running log.
        XlsCrt.SheetNo = XlsCrt.SheetNo2(If(Cult, "PlayByPlayJ", "PlayByPlayE"))

        Dim r As Integer
        ' r is one past the last used row, so every call appends below the previous entry instead
        ' of overwriting it.
        r = XlsCrt.GetMaxData().Y + 1
        ' Column D holds the play index that undo deletes rows by; Flag writes 0 there instead.
        XlsCrt.Cell("A1", 3, r).Long = IIf(Flag, 0, Index)  'D列 インデックス

        If Cult Then
            XlsCrt.Cell("A1", 1, r).Str = "安打：" & InnData(0).ToString & " 得点：" & InnData(1).ToString() & " 残塁：" & InnData(2).ToString()
        Else
            ' Example: InnData = {1, 2, 0, 3} gives "1 Hit,2 Runs,0 LOB." because the "s" is
            ' dropped only when a count is exactly 1.
            XlsCrt.Cell("A1", 1, r).Str = InnData(0).ToString & " Hit" & IIf(1 = InnData(0), "", "s") & "," & InnData(1).ToString & " Run" & IIf(1 = InnData(1), "", "s") & "," & InnData(2).ToString & " LOB."
        End If
        If Cult Then
            XlsCrt.Cell("A1", 2, r).Str = "失策：" & InnData(3).ToString
        Else
            ' With 1 this gives "1 Error."; with 0 or 3 it gives "0 Errors." or "3 Errors.".
            XlsCrt.Cell("A1", 2, r).Str = InnData(3).ToString & " Error" & IIf(1 = InnData(3), ".", "s.") ' = 今回失策数
        End If
        '=====================================================
        XlsCrt.Pos(1, r, 2, r).Attr.HorizontalAlignment = JalvoRia.ExcelCreator.HorizontalAlignment.Right
        ' The borders build a box over columns 0 to 2: a thin outer left edge, hair separators
        ' between the columns, a thin right edge, and a thin bottom under the new row.
        XlsCrt.Pos(1, r, 2, r).Attr.FontStyle = JalvoRia.ExcelCreator.FontStyle.Bold
        XlsCrt.Pos(0, r, 0, r).Attr.LineLeft(JalvoRia.ExcelCreator.BorderStyle.Thin, xlColor.xlColorAuto)
        XlsCrt.Pos(1, r, 1, r).Attr.LineLeft(JalvoRia.ExcelCreator.BorderStyle.Hair, xlColor.xlColorAuto)
        XlsCrt.Pos(2, r, 2, r).Attr.LineLeft(JalvoRia.ExcelCreator.BorderStyle.Hair, xlColor.xlColorAuto)
        XlsCrt.Pos(2, r, 2, r).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Thin, xlColor.xlColorAuto)
        XlsCrt.Pos(0, r, 2, r).Attr.LineTop(JalvoRia.ExcelCreator.BorderStyle.Hair, xlColor.xlColorAuto)
        XlsCrt.Pos(0, r, 2, r).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thin, xlColor.xlColorAuto)
        ' The previous row's bottom edge is redrawn as a hair line, so the thin closing line stays
        ' under the newest row only.
        XlsCrt.Pos(0, r - 1, 2, r - 1).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Hair, xlColor.xlColorAuto)

        '文字列を折り返して入力する設定
        XlsCrt.Pos(1, r, 2, r).Attr.WrapText = True
        ' Column 0 is shrunk to fit, while columns 1 and 2 wrap their text.
        XlsCrt.Cell("A1", 0, r).Attr.ShrinkToFit = True
        ' The print area is widened each call to cover rows 0 through the new row r.
        XlsCrt.PrintArea(0, 0, 2, r)

        ' This restores the main book for the caller.
        XlsCrt.SelectBook(BookID(0))

        Return

    End Sub
    ''' <summary>
    ''' Ends the game. n records the report choice: 0 means no report, 1 means create it, and 3
    ''' means create and print it. The report itself is produced only at the end, after all database
    ''' and file work. Every path through the method ends in Application.Restart or Me.Close.
    ''' </summary>
    Private Sub GameEnd_Exec2()
        ' -------------------------------------------------------------------------------
        ' GameEnd_Exec  試合終了処理 実行部分
        '
        ' 機能説明  GameEnd(試合終了処理1)の低レベル処理を行う
        ' 備考　　  GameInfoのファイルメニュー「保存->新しいファイル名で保存」押下で実行される。
        ' -------------------------------------------------------------------------------
        Dim n As Integer
        Dim sFName As String

        n = 0
        ' Default report name. Get_SaveFileName takes it ByRef and may replace it with the chosen
        ' full path, which Create_GameReports later uses.
        sFName = "試合速報" & GameNo.ToString  '試合情報・記録４号ファイル名
        ' 試合情報・記録４号を編集するか？
        If DialogResult.Yes = MessageBox.Show(Me, "試合情報・記録４号を編集しますか？",
                                              "試合番号 " & StrConv(GameNo.ToString, VbStrConv.Wide),
                                               System.Windows.Forms.MessageBoxButtons.YesNo,
                                               System.Windows.Forms.MessageBoxIcon.Information,
                                               System.Windows.Forms.MessageBoxDefaultButton.Button1) Then
            ' WinLabelWrite runs before the dialog opens on the record tab (TabFlag "2", tab index
            ' 1).
            WinLabelWrite()

            '試合情報・記録４号を編集する前に速報タブの先攻後攻メガホンおよびコンボボックスデータをリストへ格納してから下記処理を行う。
            GameInfo.TabFlag.Text = "2"             ' 記録４号入力画面設定
            GameInfo.TabControl1.SelectedIndex = 1  ' 記録４号入力画面指定
            If DialogResult.OK = GameInfo.ShowDialog(Me) Then
                ' 速報を作成するか？
                If DialogResult.Yes = MessageBox.Show(Me, "試合速報を作成しますか？",
                                                      "試合番号 " & StrConv(GameNo.ToString, VbStrConv.Wide),
                                                      System.Windows.Forms.MessageBoxButtons.YesNo,
                                                      System.Windows.Forms.MessageBoxIcon.Information,
                                                      System.Windows.Forms.MessageBoxDefaultButton.Button1) Then
                    If Get_SaveFileName(sFName, 0) = True Then
                        n = 1
                        ' Printing is offered only when CommandCheck reports a print command for
                        ' .xls or .pdf; otherwise n stays 1 and the report is created without
                        ' printing.
                        If CommandCheck(".xls", "print") OrElse CommandCheck(".pdf", "print") Then
                            ' 速報を印刷するか？
                            If DialogResult.Yes = MessageBox.Show(Me, "試合速報を印刷しますか？",
                                                                  "試合番号 " & StrConv(GameNo.ToString, VbStrConv.Wide),
                                                                  System.Windows.Forms.MessageBoxButtons.YesNo,
                                                                  System.Windows.Forms.MessageBoxIcon.Information,
                                                                  System.Windows.Forms.MessageBoxDefaultButton.Button1) Then
                                n = 3
                            End If ' 速報を印刷する
                        End If
                    End If
                End If ' 速報を作成する
            Else
                ' When the dialog is cancelled, the lists are reloaded from the sheets; Mode 0
                ' leaves the team, ballpark and similar combo boxes as they are.
                ExcelToList(0)
            End If
        End If ' 試合情報・記録４号を編集(他のクリックや集計後)

        ' Runs whether or not the user edited anything, and before the database transfer reads the
        ' sheets.
        Trans_Excel1(2)

        ' AndAlso stops at the first failed delete, so Trans_Windmill runs only after all three
        ' tables have lost this game's rows. Any False shows the transfer-failed message and skips
        ' the database copy offer.
        If Cmd_Execute(Me, ConnStr & Windmill, "DELETE FROM 速報 WHERE 試合番号=" & GameNo.ToString) AndAlso
           Cmd_Execute(Me, ConnStr & Windmill, "DELETE FROM 選手成績 WHERE 試合番号=" & GameNo.ToString) AndAlso
           Cmd_Execute(Me, ConnStr & Windmill, "DELETE FROM 試合情報 WHERE 試合番号=" & GameNo.ToString) AndAlso
           Trans_Windmill(Windmill, GameNo, TeamNo(TeamCombo0.SelectedIndex), TeamNo(TeamCombo1.SelectedIndex)) Then

            'おまけ
            If DialogResult.Yes = MessageBox.Show(Me, "Windmillデータを保存しますか？",
                         "名前を付けて保存",
                          System.Windows.Forms.MessageBoxButtons.YesNo,
                          System.Windows.Forms.MessageBoxIcon.Information,
                          System.Windows.Forms.MessageBoxDefaultButton.Button1) Then
                Dim checkdbPath As String
                ' Repeats until a save succeeds or the save dialog is cancelled. A cancelled lock
                ' check or a failed copy both lead back to the save dialog.
                Do While True
                    ' The first suggestion is rdWindmill when it is set; otherwise it is
                    ' MyDocuments\TitleName(0)_GameNo.mdb, for example "<title>_12.mdb" for game
                    ' 12.
                    If "" <> rdWindmill Then
                        checkdbPath = rdWindmill
                    Else
                        checkdbPath = System.IO.Path.Combine(Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments),
                                                             TitleName(0) & "_" & GameNo.ToString & ".mdb")
                    End If
                    If Not Get_SaveFileName(checkdbPath, 1) Then
                        Exit Do
                    End If
                    If CheckWindmillEx(checkdbPath) Then
                        Dim dbflg As Boolean
                        dbflg = True
                        ' When CheckDB matches V2MDB, the whole database file is copied over the
                        ' target. Otherwise the target's tables are emptied and refilled row by
                        ' row with dbMode = Not V2MDB.
                        If CheckDB(checkdbPath, V2MDB) Then
                            'オリジナルWindmillと同バージョン
                            Try
                                System.IO.File.Copy(Windmill, checkdbPath, True)
                            Catch ex As Exception
                                dbflg = False
                            End Try
                        Else
                            dbflg = dbflg And dbClear(checkdbPath, Not V2MDB)
                            ' dbCopy runs only if every delete in dbClear succeeded.
                            If (dbflg) Then dbflg = dbflg And dbCopy(checkdbPath, Not V2MDB)
                        End If
                        If (dbflg) Then
                            MessageBox.Show(Me, "ファイルを保存しました。", "Windmillデータベース", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' The successful path is stored under the "save" registry key.
                            set_Regkey("save", checkdbPath)
                            Exit Do
                        Else
                            MessageBox.Show(Me, "ファイルの保存に失敗しました。", "Windmillデータベース", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If
                Loop
            End If
        Else
            MessageBox.Show(Me, "転送に失敗しました。", "データ転送",
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        XlsCrt.SelectBook(BookID(0))

        ' The batting-order sheets are deleted from the main book before it is closed and
        ' BookID(0) is reused for the log books.
        XlsCrt.DeleteSheet(XlsCrt.SheetNo2("先攻"), 1)
        XlsCrt.DeleteSheet(XlsCrt.SheetNo2("後攻"), 1)

        XlsCrt.CloseBookEx(True, BookID(0))

        XlsCrt.CloseBookEx(True, BookID(3))
        ' Each of the three log books below is opened with its own log name first and
        ' GameData{GameNo}.xls second, then trimmed by deleting every sheet it does not need by
        ' name.
        XlsCrt.OpenBookEx(Path.Combine(LogPath, "イニング連続記録" & GameNo.ToString & ".xls"),
                          Path.Combine(LogPath, "GameData" & GameNo.ToString & ".xls"), BookID(0))
        XlsCrt.SelectBook(BookID(0))

        ' The inning streak book keeps the streak sheets and the inning record; every sheet named
        ' here is removed.
        Dim inxSh() As String = {"先打撃守備", "後打撃守備", "先投手", "後投手", "試合情報", "速報", "画面", "先守備位置別", "後守備位置別"}
        Dim ix1 As Integer
        For ix1 = inxSh.GetLowerBound(0) To inxSh.GetUpperBound(0)
            XlsCrt.DeleteSheet(XlsCrt.SheetNo2(inxSh(ix1)), 1)
        Next
        XlsCrt.CloseBookEx(True, BookID(0))

        ' Fielding-by-position book for team TeamC(0). It removes the home side's position sheet
        ' and keeps the visiting side's.
        XlsCrt.OpenBookEx(Path.Combine(LogPath, "守備位置別記録_" & TeamC(0).Text & GameNo.ToString & ".xls"),
                          Path.Combine(LogPath, "GameData" & GameNo.ToString & ".xls"), BookID(0))
        XlsCrt.SelectBook(BookID(0))

        inxSh = New String() {"先打撃守備", "後打撃守備", "先投手", "後投手", "試合情報", "速報", "画面", "先連続安打", "後連続安打", "チーム連続安打", "先連続奪三振", "後連続奪三振", "イニング記録", "後守備位置別"}
        Dim ix2 As Integer
        For ix2 = inxSh.GetLowerBound(0) To inxSh.GetUpperBound(0)
            XlsCrt.DeleteSheet(XlsCrt.SheetNo2(inxSh(ix2)), 1)
        Next
        XlsCrt.SheetNo = 0
        ' Column 6 is deleted before column 0. Deleting 0 first would shift the original column 6
        ' to index 5 and remove the wrong one.
        XlsCrt.ColumnDelete(6, 1)
        XlsCrt.ColumnDelete(0, 1)
        XlsCrt.CloseBookEx(True, BookID(0))

        ' The same trimming for TeamC(1), this time keeping the home side's position sheet.
        XlsCrt.OpenBookEx(Path.Combine(LogPath, "守備位置別記録_" & TeamC(1).Text & GameNo.ToString & ".xls"),
                          Path.Combine(LogPath, "GameData" & GameNo.ToString & ".xls"), BookID(0))
        XlsCrt.SelectBook(BookID(0))

        inxSh = New String() {"先打撃守備", "後打撃守備", "先投手", "後投手", "試合情報", "速報", "画面", "先連続安打", "後連続安打", "チーム連続安打", "先連続奪三振", "後連続奪三振", "イニング記録", "先守備位置別"}
        Dim ix3 As Integer
        For ix3 = inxSh.GetLowerBound(0) To inxSh.GetUpperBound(0)
            XlsCrt.DeleteSheet(XlsCrt.SheetNo2(inxSh(ix3)), 1)
        Next

        XlsCrt.SheetNo = 0
        XlsCrt.ColumnDelete(6, 1)
        XlsCrt.ColumnDelete(0, 1)
        XlsCrt.CloseBookEx(True, BookID(0))

        'おまけ
        If DialogResult.Yes = MessageBox.Show(Me, "試合データを保存しますか？",
                                              "試合番号 " & StrConv(GameNo.ToString, VbStrConv.Wide),
                                              System.Windows.Forms.MessageBoxButtons.YesNo,
                                              System.Windows.Forms.MessageBoxIcon.Information,
                                              System.Windows.Forms.MessageBoxDefaultButton.Button1) Then
            '保存先をユーザーに指定してもらう
            'フォルダが存在しないときは自動的に作成する
            Dim dmode As Integer = 0
            ' Get_SaveFolder returns the target path and sets dmode ByRef; an empty path skips
            ' archiving. When dmode is 0, the files are staged in LogPath\Zip, which is wiped and
            ' recreated first, and then zipped to the chosen path.
            Dim fpath As String = Get_SaveFolder(dmode)
            If "" <> fpath Then
                Dim unzpath As String = fpath
                If 0 = dmode Then
                    fpath = Path.Combine(LogPath, "Zip")
                    If Directory.Exists(fpath) Then
                        Directory.Delete(fpath, True)
                    End If
                    Directory.CreateDirectory(fpath)
                End If
                Try
                    System.IO.File.Copy(Path.Combine(LogPath, "WindmillData.mdb"), Path.Combine(fpath, "WindmillData.mdb"), True)
                    System.IO.File.Copy(Path.Combine(LogPath, ClickLog), Path.Combine(fpath, ClickLog), True)
                    Dim filePath As String
                    ' Copies every top-level .xls in LogPath whose name ends with the game number,
                    ' including the log books created above.
                    Dim strPath() As String = Directory.GetFiles(LogPath, "*" & GameNo.ToString & ".xls", SearchOption.TopDirectoryOnly)
                    For Each filePath In strPath
                        File.Copy(filePath, Path.Combine(fpath, Path.GetFileName(filePath)), True)
                    Next
                    Dim strPath2() As String = Directory.GetFiles(LogPath, "PlayByPlay*.*", SearchOption.TopDirectoryOnly)
                    For Each filePath2 As String In strPath2
                        File.Copy(filePath2, Path.Combine(fpath, Path.GetFileName(filePath2)), True)
                    Next
                    If 0 = dmode Then
                        ' ZipFile.CreateFromDirectory throws if the destination file exists, so
                        ' any old archive is removed first; the staging folder is deleted after
                        ' zipping.
                        If File.Exists(unzpath) Then
                            File.Delete(unzpath)
                        End If
                        System.IO.Compression.ZipFile.CreateFromDirectory(fpath, unzpath)
                        Directory.Delete(fpath, True)
                    End If
                Catch ex As SystemException
                    ' The first failing copy or zip step stops the rest of the archiving and shows
                    ' the exception message.
                    MessageBox.Show(Me, ex.Message, "試合データコピー",
                            System.Windows.Forms.MessageBoxButtons.OK,
                            System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            End If
        End If

        '速報が作成されていれば開く
        If 0 < n Then
            ' The second argument is True only when printing was chosen (n = 3).
            Create_GameReports(sFName, 3 = n)
        End If
        TeamCombo0.Enabled = True
        ' Clears the in-game flag so game selection is possible again.
        Game = False '試合中（False）

        ' ExeMode 3 never offers a restart and always closes. Elsewhere the default button is No,
        ' so accepting the default also closes.
        If 3 <> ExeMode AndAlso DialogResult.Yes = MessageBox.Show(Me, "プログラムを再起動しますか？" & vbTab,
               "SlingShot",
               System.Windows.Forms.MessageBoxButtons.YesNo,
               System.Windows.Forms.MessageBoxIcon.Information,
               System.Windows.Forms.MessageBoxDefaultButton.Button2) Then
            Application.Restart()
        Else
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Returns the column count of the 速報 table in dbPath, or 0 when the query fails. dbCopy uses
    ''' this as the number of 速報 fields to copy.
    ''' </summary>
    Private Function R4FieldsCheck(ByVal dbPath As String) As Integer
        Dim DS As DataSet
        Dim cnt As Integer

        DS = New DataSet
        Dim tblName As String
        tblName = "TEST"
        If Get_DataSet(ConnStr & dbPath, "SELECT * FROM 速報", tblName, DS) Then
            cnt = DS.Tables(tblName).Columns.Count
        Else
            cnt = 0
        End If
        Return cnt
    End Function
    ''' <summary>
    ''' Empties tables in dbPath according to the embedded table-definition workbook. In each row,
    ''' column 0 is the table name and column 1 is a flag: rows with flag &gt;= 0 are always
    ''' cleared, and rows with flag -1 are cleared only when dbMode is False. res is combined with
    ''' And, so every delete is still attempted after a failure, and any failure makes the result
    ''' False.
    ''' </summary>
    Private Function dbClear(ByVal dbPath As String, ByVal dbMode As Boolean) As Boolean
        Dim res As Boolean
        res = True

        Dim resName As String
        resName = My.Application.Info.Title & "." & TableData : Debug.Print("resName=" & resName)

        Dim TabelStream As IO.Stream
        ' The resource name is the application title plus "." plus TableData; the stream is handed
        ' to OpenBookEmbedEx together with a path under LogPath.
        TabelStream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(resName)

        Dim TablePath As String
        TablePath = Path.Combine(LogPath, TableData)
        XlsCrt.OpenBookEmbedEx(TablePath, TabelStream, BookID(5))

        XlsCrt.SheetNo = 0
        Dim p2 As Point
        p2 = XlsCrt.GetMaxData()
        Dim ix3 As Integer
        ' Goes from row 0 to the last used row inclusive; the workbook has no header row in this
        ' scan.
        For ix3 = 0 To p2.Y
            If XlsCrt.Cell("A1", 1, ix3).Long >= IIf(dbMode, 0, -1) Then
                Dim tabelName As String
                tabelName = XlsCrt.Cell("A1", 0, ix3).Str
                res = res And Cmd_Execute(Me, ConnStr & dbPath, "DELETE FROM " & tabelName)
            End If
        Next ix3

        ' The book is closed with False before its stream is closed; nothing in it is written
        ' back.
        XlsCrt.CloseBookEx(False, BookID(5))
        TabelStream.Close()

        Return res
    End Function
    ''' <summary>
    ''' Refills dbPath's tables from the Windmill database with INSERT … SELECT … IN, using the same
    ''' definition workbook. Columns 3 onward of each row hold the field names, and column 2 holds
    ''' how many of them to use. It returns False without touching anything when the 速報 column count
    ''' comes back below 1.
    ''' </summary>
    Private Function dbCopy(ByVal dbPath As String, ByVal dbMode As Boolean) As Boolean

        Dim chkFldsCnt As Integer
        ' With dbMode the count comes from the Windmill database; otherwise it comes from the
        ' target database.
        chkFldsCnt = R4FieldsCheck(IIf(dbMode, Windmill, dbPath))
        If 1 > chkFldsCnt Then
            Return False
        End If

        Dim res As Boolean
        res = True

        Dim resName As String
        resName = My.Application.Info.Title & "." & TableData : Debug.Print("resName=" & resName)

        Dim TabelStream As IO.Stream
        TabelStream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(resName)

        Dim TablePath As String
        TablePath = Path.Combine(LogPath, TableData)
        XlsCrt.OpenBookEmbedEx(TablePath, TabelStream, BookID(5))

        XlsCrt.SheetNo = 0
        Dim p2 As Integer
        p2 = XlsCrt.GetMaxData().Y
        Dim ix As Integer
        ' Searches from the bottom, so the last row named 速報 gets the measured field count. This
        ' change lives only in the in-memory book.
        For ix = p2 To 0 Step -1
            If "速報" = XlsCrt.Cell("A1", 0, ix).Str Then
                XlsCrt.Cell("A1", 2, ix).Long = chkFldsCnt
                Exit For
            End If
        Next ix

        Dim wndata As String
        ' Quoted SQL literal for the source path, with any single quote doubled, e.g. C:\a'b.mdb
        ' becomes 'C:\a''b.mdb'.
        wndata = "'" & Windmill.Replace("'", "''") & "'"

        Dim ix3 As Integer
        For ix3 = 0 To p2
            Dim flg As Integer
            Dim cntFld As Integer
            Dim tabelName As String

            flg = XlsCrt.Cell("A1", 1, ix3).Long
            tabelName = XlsCrt.Cell("A1", 0, ix3).Str
            cntFld = XlsCrt.Cell("A1", 2, ix3).Long

            Dim strSQL As String
            strSQL = ""
            ' Unlike dbClear, flag -1 rows are never copied in either mode.
            If flg >= 0 Then
                Dim sqlFields As String
                sqlFields = "("

                Dim ix4 As Integer
                For ix4 = 0 To cntFld - 1
                    Dim t As String
                    t = XlsCrt.Cell("A1", 3 + ix4, ix3).Str
                    sqlFields = sqlFields & "," & t
                Next ix4
                sqlFields = sqlFields & ")"
                Debug.Print("--- [" & tabelName & "]" & sqlFields)

                ' Each name is appended as ",name", so fields a and b give "(,a,b)"; removing "(,"
                ' leaves "(a,b)".
                sqlFields = sqlFields.Replace("(,", "(")  'フィールド名が空の場合 のことは考慮しない
                Debug.Print("==> [" & tabelName & "]" & sqlFields)

                ' The select list is the same names without parentheses. Example: INSERT INTO T
                ' (a,b) SELECT a,b FROM T IN 'path'.
                strSQL = "INSERT INTO " & tabelName & " " & sqlFields & " SELECT " & sqlFields.Replace("(", "").Replace(")", "") & " FROM " & tabelName & " IN " & wndata
            End If
            If "" <> strSQL Then
                res = res And Cmd_Execute(Me, ConnStr & dbPath, strSQL)
            End If
        Next ix3

        ' In dbMode the appearance flag is recomputed: every row is reset to 0 first, then set to
        ' 1 for 区分 1 rows with plate appearances, and for 区分 2 rows with steals, assists or
        ' putouts. Reversing the order would wipe the 1s.
        If dbMode Then
            Dim strSQL As String
            strSQL = "UPDATE 選手成績 SET 出場試合=0"
            res = res And Cmd_Execute(Me, ConnStr & dbPath, strSQL)
            strSQL = "UPDATE 選手成績 SET 出場試合=1 WHERE 区分=1 AND 打席数>0"
            res = res And Cmd_Execute(Me, ConnStr & dbPath, strSQL)
            strSQL = "UPDATE 選手成績 SET 出場試合=1 WHERE 区分=2 AND (盗塁>0 OR 補殺>0 OR 刺殺>0)"
            res = res And Cmd_Execute(Me, ConnStr & dbPath, strSQL)
        End If
        XlsCrt.CloseBookEx(False, BookID(5))
        TabelStream.Close()

        Return res
    End Function
    ''' <summary>
    ''' Copies sheets SheetNo(0..5), rows 1 to RowNo(ix), into the mdbPath tables with positional ?
    ''' parameters. Value i from Cols(ix) goes to field i of Fields(ix), so each column list must
    ''' keep the same length and order as its field list. After the table rows, it writes the lineup
    ''' table. Every call is chained with AndAlso, so the first failure stops the remaining writes.
    ''' </summary>
    Private Function Trans_Windmill(ByVal mdbPath As String, ByVal gNo As Integer, ByVal team0 As Integer, ByVal team1 As Integer) As Boolean
        ' 選択中の試合データブックのシート（SheetNo(0～5)、データは 1～RowNo 行）を Windmill の表へ書き込む。
        ' 各シートの Windmill の列名と、それに当たるシートの列
        Dim BatterFields As String = "背番号,選手名,補殺,刺殺,打席数,打数,安打,得点,打点,犠牲打バント,犠牲打フライ,四球,死球,三振,本塁打,失策,残塁,打撃妨,盗塁,三塁打,二塁打,区分,チーム番号,試合番号,試合日,通算成績取込み済,大会名,出場試合"
        ' 28 sheet columns for the 28 batter field names; PitcherCols below also has 28.
        Dim BatterCols() As Integer = {10, 9, 1, 2, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 24, 3, 22, 23, 21, 25, 26, 27, 28, 29, 30, 32, 33, 34}
        ' 投手は同じ列の並びに入る（投球回→補殺、打者数→打席数、被安打→安打…）
        Dim PitcherCols() As Integer = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 27, 28, 29}
        ' 26 named fields matching the 26 base columns; the loop adds two more per inning.
        Dim GameFields As String = "試合番号,試合日,第　日,第　回戦,球場名,風力,開始時間,終了時間,中断時間,試合時間,先攻チーム番号,後攻チーム番号,球審,一塁,二塁,三塁,副審１,副審２,記録,天候,コールド,試合タイブレーカー,先合計,後合計,先攻勝ち,後攻勝ち"
        Dim GameCols As New List(Of Integer)({0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 50, 51, 52, 53})
        ' イニングの得点は 22 列目から先攻・後攻の交互
        For Inn As Integer = 1 To 14
            ' Inning 1 adds fields 先１回 and 後１回 from columns 22 and 23; inning 14 adds 先１４回 and
            ' 後１４回 from columns 48 and 49. That totals 54 fields and 54 columns.
            GameFields &= ",先" & StrConv(Inn.ToString, VbStrConv.Wide) & "回,後" & StrConv(Inn.ToString, VbStrConv.Wide) & "回"
            GameCols.AddRange({20 + Inn * 2, 21 + Inn * 2})
        Next
        Dim ReportFields As String = "試合番号,試合日,戦評タイトル,戦評内容,特記事項"
        Dim ReportCols() As Integer = {0, 1, 10, 11, 31}

        Dim Tables() As String = {"選手成績", "選手成績", "選手成績", "選手成績", "試合情報", "速報"}
        Dim Fields() As String = {BatterFields, BatterFields, BatterFields, BatterFields, GameFields, ReportFields}
        Dim Cols()() As Integer = {BatterCols, BatterCols, PitcherCols, PitcherCols, GameCols.ToArray, ReportCols}
        ' この試合の行を書き直す（データ転送では呼出し元が消していない）
        Dim res As Boolean = True
        ' Distinct reduces the six entries to three deletes, all done before any insert.
        For Each Table As String In Tables.Distinct
            res = res AndAlso Cmd_Execute(Me, ConnStr & mdbPath, "DELETE FROM " & Table & " WHERE 試合番号=?", gNo)
        Next
        For ix As Integer = 0 To Tables.GetUpperBound(0)
            ' One "?" per column, e.g. 28 placeholders for the player tables.
            Dim strSQL As String = "INSERT INTO " & Tables(ix) & " (" & Fields(ix) & ") VALUES (" & String.Join(",", Enumerable.Repeat("?", Cols(ix).Length)) & ")"
            ' 速報 は試合に 1 行：シートの 1 行目（2 行目からは投手・捕手・長打の一覧で、戦評は持たない）
            For Row As Integer = 1 To If(5 = ix, Math.Min(1, RowNo(ix)), RowNo(ix))
                ' SheetNo is set again inside the row loop, so the current sheet stays correct on
                ' every row.
                XlsCrt.SheetNo = SheetNo(ix)
                Dim Values As New List(Of Object)
                For Each Col As Integer In Cols(ix)
                    Values.Add(XlsCrt.Cell("A1", Col, Row).Value)
                Next
                res = res AndAlso Cmd_Execute(Me, ConnStr & mdbPath, strSQL, Values.ToArray)
            Next
        Next
        ' チームの安打・失策（速報シート 1 行目の 12～15 列）
        XlsCrt.SheetNo = SheetNo(5)
        ' Runs after the 試合情報 insert so the row exists. It takes hits and errors for both sides
        ' from row 1, columns 12 to 15, of the report sheet.
        res = res AndAlso Cmd_Execute(Me, ConnStr & mdbPath, "UPDATE 試合情報 SET 先安打=?,先失策=?,後安打=?,後失策=? WHERE 試合番号=?",
                                      XlsCrt.Cell("A1", 12, 1).Long, XlsCrt.Cell("A1", 13, 1).Long, XlsCrt.Cell("A1", 14, 1).Long, XlsCrt.Cell("A1", 15, 1).Long, gNo)
        If Not res Then Return False

        ' 打順表：この試合の行（無ければ作る）に、先攻・後攻の打撃守備シートから打順ごとの先発（最初の行）と交代選手
        ' （11 番以降の、打順表にその背番号があればその欄、無ければ空いた欄）を書く。仮名・審判・ＩＤなどは打順表のまま
        XlsCrt.SheetNo = SheetNo(4)
        ' The game date from row 1, column 1 of the game info sheet, used only when a lineup row
        ' has to be created.
        Dim gDate As String = XlsCrt.Cell("A1", 1, 1).Str
        Dim DS As New DataSet
        ' Each table is loaded into DS under its own name. A missing row is inserted with just the
        ' game number and date, but DS still shows the count read before the insert.
        For Each Table As String In {"Ｔ打順表_SUB", "Ｔ打順表"}
            If Not Get_DataSet(ConnStr & mdbPath, "SELECT * FROM " & Table & " WHERE 試合番号=?", Table, DS, gNo) Then Return False
            If 0 = DS.Tables(Table).Rows.Count AndAlso Not Cmd_Execute(Me, ConnStr & mdbPath, "INSERT INTO " & Table & " (試合番号,日付) VALUES (?,?)", gNo, gDate) Then Return False
        Next
        ' k = 0 writes the 先 side and team0; k = 1 writes the 後 side and team1.
        For k As Integer = 0 To 1
            Dim Tgts As String = If(0 = k, "先", "後")
            Dim Nums As New List(Of String)
            ' Nums(i) holds the uniform number already stored in slot i + 11, or "" when there is
            ' no lineup row yet.
            For Slot As Integer = 11 To 30
                Nums.Add(If(0 = DS.Tables("Ｔ打順表").Rows.Count, "", DS.Tables("Ｔ打順表").Rows(0)(Tgts & "背番号" & StrConv(Slot.ToString, VbStrConv.Wide)).ToString))
            Next
            Dim RowData(,) As Integer = Nothing
            ' DataSort fills RowData for side k. RowData(J, 0) is used as the row count for
            ' batting order J, and RowData(J, 1..) as the sheet rows to read.
            DataSort(k, RowData)
            Dim Sets As New List(Of String) From {Tgts & "攻チーム番号=?"}
            Dim Values As New List(Of Object) From {If(0 = k, team0, team1)}
            Dim SubSets As New List(Of String)
            Dim SubValues As New List(Of Object)
            For J As Integer = 1 To 10
                For n As Integer = 1 To RowData(J, 0)
                    Dim Row As Integer = RowData(J, n)
                    Dim TgtName As String
                    ' The first row of each order J fills 位置J, 背番号J and 氏名J. Each later row is a
                    ' substitute: it takes the slot already holding its number, otherwise the
                    ' first empty slot, and is skipped when no slot is left. Example: Nums(3) =
                    ' "15" places substitute #15 in slot 14, giving 背番号１４.
                    If 1 = n Then
                        TgtName = StrConv(J.ToString, VbStrConv.Wide)
                        Sets.Add(Tgts & "位置" & TgtName & "=?") : Values.Add(XlsCrt.Cell("A1", 5, Row).Str)
                    Else
                        Dim Slot As Integer = Nums.IndexOf(XlsCrt.Cell("A1", 10, Row).Str)
                        If Slot < 0 Then Slot = Nums.IndexOf("")
                        If Slot < 0 Then Continue For
                        Nums(Slot) = XlsCrt.Cell("A1", 10, Row).Str
                        TgtName = StrConv((Slot + 11).ToString, VbStrConv.Wide)
                    End If
                    Sets.Add(Tgts & "背番号" & TgtName & "=?") : Values.Add(XlsCrt.Cell("A1", 10, Row).Str)
                    Sets.Add(Tgts & "氏名" & TgtName & "=?") : Values.Add(XlsCrt.Cell("A1", 9, Row).Str)
                    ' The career record number goes to the _SUB table, and only when column 31 is
                    ' non-empty.
                    If "" <> XlsCrt.Cell("A1", 31, Row).Str Then SubSets.Add(Tgts & "通算成績番号" & TgtName & "=?") : SubValues.Add(XlsCrt.Cell("A1", 31, Row).Str)
                Next
            Next
            ' gNo is added last to match the trailing WHERE ?.
            Values.Add(gNo)
            res = res AndAlso Cmd_Execute(Me, ConnStr & mdbPath, "UPDATE Ｔ打順表 SET " & String.Join(",", Sets) & " WHERE 試合番号=?", Values.ToArray)
            If 0 < SubSets.Count Then
                SubValues.Add(gNo)
                res = res AndAlso Cmd_Execute(Me, ConnStr & mdbPath, "UPDATE Ｔ打順表_SUB SET " & String.Join(",", SubSets) & " WHERE 試合番号=?", SubValues.ToArray)
            End If
        Next
        Return res
    End Function
    ''' <summary>
    ''' Returns True once no .ldb file sits beside the database. While one exists, OK checks again
    ''' and Cancel returns False.
    ''' </summary>
    Private Function CheckWindmillEx(ByVal CheckMDBFile As String) As Boolean
        Do While True
            If File.Exists(Path.ChangeExtension(CheckMDBFile, ".ldb")) Then
                If DialogResult.Cancel = MessageBox.Show(Me, "Windmillを実行中です。" & System.Environment.NewLine _
                   & "Windmillを終了して『ＯＫ』ボタンをクリックしてください。", "Windmill確認",
                                                         System.Windows.Forms.MessageBoxButtons.OKCancel,
                                                         System.Windows.Forms.MessageBoxIcon.Warning,
                                                         System.Windows.Forms.MessageBoxDefaultButton.Button1) Then
                    Return False
                End If
            Else
                Return True
            End If
        Loop
    End Function
    ''' <summary>
    ''' Shows a save dialog. It returns False on Cancel and leaves sFileName unchanged; otherwise it
    ''' writes the chosen path back through the ByRef argument. FileType 0 gives the .xls filter and
    ''' extension; any other value gives .mdb.
    ''' </summary>
    Private Function Get_SaveFileName(ByRef sFileName As String, ByVal FileType As Integer) As Boolean
        ' -------------------------------------------------------------------------------
        ' ■名前を付けて保存■ 開く^ファイルネーム
        ' ※名前を付けて保存ダイアログボックスを表示し、選択したファイル名を返す
        ' ※FileTypeは0:Excelファイル　1:Windmillデータベース
        '　※キャンセルボタン押下でＦｌｓｅを返す
        ' -------------------------------------------------------------------------------
        Dim sf As New SaveFileDialog

        sf.Title = "保存先のファイルを選択してください"
        ' A non-empty path is split into a start folder and a file name; an empty one only clears
        ' the file name.
        If "" <> sFileName Then
            sf.InitialDirectory = Path.GetDirectoryName(sFileName)
            sf.FileName = Path.GetFileName(sFileName)
        Else
            sf.FileName = ""
        End If
        sf.Filter = If(FileType = 0, "Excelファイル (*.xls)|*.xls", "Windmillデータベース (*.mdb)|*.mdb")
        sf.FilterIndex = 1
        'ダイアログボックスを閉じる前に現在のディレクトリを復元する
        sf.RestoreDirectory = True
        sf.CheckPathExists = True
        '既に存在するファイル名が指定されたとき警告する
        sf.OverwritePrompt = True
        'ファイル名に拡張子を自動設定するか設定する
        sf.AddExtension = True
        'ファイル名がされていないときの拡張子を設定する
        sf.DefaultExt = If(FileType = 0, "xls", "mdb")

        If sf.ShowDialog() = DialogResult.Cancel Then
            Return False
        End If

        sFileName = sf.FileName

        sf = Nothing
        Return True
    End Function
    ''' <summary>
    ''' When OpenDB returns a path in rc, it becomes Windmill, the form's Tag gets the connection
    ''' string, and GameNo is reset to 0. Focus then moves to the game combo with its text selected,
    ''' ready for a new game number.
    ''' </summary>
    Private Sub MnuWindmillOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuWindmillOpen.Click
        ' -------------------------------------------------------------------------------
        ' ■Windmillオープン■
        ' -------------------------------------------------------------------------------
        Dim rc As String

        rc = ""
        If OpenDB(rc) Then
            Windmill = rc
            ' レジストリに書き込む
            set_Regkey("open", rdWindmill)
            Me.Tag = ConnStr & Windmill     ' メインフォームにWindmill接続文字列を設定
            GameNo = 0
            Me.ActiveControl = GameNoCombo
            GameNoCombo.Select(0, GameNoCombo.Text.Length)
        End If

        Exit Sub

    End Sub
    ''' <summary>
    ''' Does nothing without a game number above 0 and a database path. TabFlag is "1" during a game
    ''' and "0" otherwise.
    ''' </summary>
    Private Sub MnuGameInPut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuGameInPut.Click
        ' -------------------------------------------------------------------------------
        ' ■試合前入力■
        ' ※試合の情報・選手名を入力する
        ' -------------------------------------------------------------------------------

        If 0 >= GameNo Then
            Exit Sub

        ElseIf Len(Windmill) = 0 Then
            Exit Sub
        End If
        GameInfo.TabFlag.Text = If(Game, "1", "0")
        Me.Tag = ConnStr & Windmill     ' メインフォームにWindmill接続文字列を設定
        GameInfo.TabControl1.SelectedIndex = 0

        If DialogResult.OK <> GameInfo.ShowDialog(Me) Then
        Else
            ' After OK with a non-zero Increment, label 0 gets the numeric value times 60 (for
            ' example 90 gives 5400), and label 2 gets 1.
            If 0 <> GameInfo.NumericUpDown1.Increment Then
                SetLabelText(0, CInt(GameInfo.NumericUpDown1.Value) * 60)
                SetLabelText(2, 1)
            End If
        End If

        Exit Sub

    End Sub
#End Region
#End Region
    ''' <summary>
    ''' Rebuilds the GameInfo lists and text boxes from the sheets, clearing them first so repeated
    ''' calls do not duplicate items. Mode 0 skips the last group of combo boxes.
    ''' </summary>
    Private Sub ExcelToList(Optional ByVal Mode As Integer = 1)
        GameInfo.ListView01.Items.Clear()
        GameInfo.ListView02.Items.Clear()
        GameInfo.ListView03.Items.Clear()
        GameInfo.ListView11.Items.Clear()
        GameInfo.ListView12.Items.Clear()
        GameInfo.ListView13.Items.Clear()

        GameInfo.TextBox00.Text = ""
        GameInfo.TextBox01.Text = ""
        GameInfo.TextBox02.Text = ""

        Dim cnt() As Integer = New Integer(1) {}

        XlsCrt.SheetNo = SheetNo(2)
        ' cnt(side) adds columns 4 and 19 of row 1 on each side's pitcher sheet. It is indexed
        ' later by the side value n5 read from each report row.
        cnt(0) = XlsCrt.Cell("A1", 4, 1).Long + XlsCrt.Cell("A1", 19, 1).Long
        XlsCrt.SheetNo = SheetNo(3)
        cnt(1) = XlsCrt.Cell("A1", 4, 1).Long + XlsCrt.Cell("A1", 19, 1).Long

        XlsCrt.SheetNo = SheetNo(5)
        Dim ix2 As Integer
        For ix2 = 1 To RowNo(5)
            Dim s3 As String
            Dim n4 As Integer
            Dim n5 As Integer

            s3 = XlsCrt.Cell("A1", 4, ix2).Str
            n4 = XlsCrt.Cell("A1", 5, ix2).Long
            n5 = XlsCrt.Cell("A1", 2, ix2).Long

            Dim datFlg As Boolean
            datFlg = True
            ' For R2019 data a row is kept only when column 22 is positive, or when it is kind "0"
            ' with n4 = 1 and its side's cnt is positive. Other data versions keep every row.
            If R2019 = DataVer Then
                datFlg = 0 < XlsCrt.Cell("A1", 22, ix2).Long OrElse
                      ("0" = s3 And 1 = n4 And 0 < cnt(n5))
            End If

            If datFlg = True Then

                Dim s6 As String
                Dim s7 As String
                s6 = XlsCrt.Cell("A1", 8, ix2).Str
                s7 = XlsCrt.Cell("A1", 9, ix2).Str

                Select Case s3
                    Case "0"
                        Dim n8 As Integer
                        Dim n9 As Integer
                        Dim s10 As String

                        n8 = XlsCrt.Cell("A1", 32, ix2).Long
                        ' Packs column 32 with the row number, e.g. 2 * 1024 + 5 = 2053, so rows
                        ' sharing a column 32 value still get distinct keys.
                        n8 = n8 * 1024 + ix2
                        n9 = XlsCrt.Cell("A1", 30, ix2).Long

                        s10 = XlsCrt.Cell("A1", 6, ix2).Str
                        ' Column 6 value 1 adds ○, value 2 adds ●, and anything else adds no mark.
                        If "1" = s10 Then
                            GameInfo.ListAddItem(n5, s3, s6, s7, n8, n9, "○")
                        ElseIf "2" = s10 Then
                            GameInfo.ListAddItem(n5, s3, s6, s7, n8, n9, "●")
                        Else
                            GameInfo.ListAddItem(n5, s3, s6, s7, n8, n9, "")
                        End If

                    Case "1"
                        GameInfo.ListAddItem(n5, s3, s6, s7, 0, 0, "")

                    Case "2", "3", "4"
                        Dim n8 As Integer

                        n8 = XlsCrt.Cell("A1", 7, ix2).Long
                        GameInfo.ListAddItem(n5, s3, s6, s7, n8, 0, "")
                End Select
            End If
        Next ix2
        ' Row 1 text: line feeds are dropped for the single-line box and turned into CRLF for the
        ' multi-line boxes so their breaks display. Columns 12 to 15 are the hit and error totals
        ' that Trans_Windmill also writes to the database.
        GameInfo.TextBox00.Text = XlsCrt.Cell("A1", 10, 1).Str.Replace(vbLf, "")
        GameInfo.TextBox01.Text = XlsCrt.Cell("A1", 11, 1).Str.Replace(vbLf, vbCrLf)
        GameInfo.TextBox02.Text = XlsCrt.Cell("A1", 31, 1).Str.Replace(vbLf, vbCrLf)
        GameInfo.Label45.Text = XlsCrt.Cell("A1", 12, 1).Long.ToString
        GameInfo.Label46.Text = XlsCrt.Cell("A1", 13, 1).Long.ToString
        GameInfo.Label48.Text = XlsCrt.Cell("A1", 14, 1).Long.ToString
        GameInfo.Label49.Text = XlsCrt.Cell("A1", 15, 1).Long.ToString

        XlsCrt.SheetNo = SheetNo(4)
        GameInfo.ComboBox5.Text = XlsCrt.Cell("A1", 14, 1).Str
        GameInfo.ComboBox6.Text = XlsCrt.Cell("A1", 15, 1).Str
        GameInfo.ComboBox7.Text = XlsCrt.Cell("A1", 16, 1).Str
        GameInfo.ComboBox8.Text = XlsCrt.Cell("A1", 17, 1).Str
        GameInfo.ComboBox9.Text = XlsCrt.Cell("A1", 18, 1).Str
        GameInfo.ComboBox10.Text = XlsCrt.Cell("A1", 19, 1).Str
        ' Any non-zero Mode, including the default 1, also restores these game-info fields from
        ' row 1.
        If 0 <> Mode Then
            GameInfo.ComboBox3.Text = XlsCrt.Cell("A1", 12, 1).Str
            GameInfo.ComboBox4.Text = XlsCrt.Cell("A1", 13, 1).Str
            GameInfo.ComboBox1.Text = XlsCrt.Cell("A1", 3, 1).Str
            GameInfo.ComboBox2.Text = XlsCrt.Cell("A1", 5, 1).Str
            GameInfo.ComboBox11.Text = XlsCrt.Cell("A1", 4, 1).Str
            GameInfo.TextBox2.Text = XlsCrt.Cell("A1", 2, 1).Str
            GameInfo.ComboBox12.Text = XlsCrt.Cell("A1", 20, 1).Str
        End If
    End Sub
#Region "SlingShotMain 初期設定"
#End Region
End Class
