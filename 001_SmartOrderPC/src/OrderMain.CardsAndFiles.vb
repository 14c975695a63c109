' Reads teams, players, games and umpires from an Access database through Jet OLE DB, writes game
' details into the record-sheet object Crt1, copies the umpire names and kana back into Ｔ打順表, and
' provides the file and folder pickers used to load entry forms and order CSV files. Every lookup
' goes through Get_DataSet: it builds a SELECT, fills a DataSet under a table name, then picks
' rows in memory with DataTable.Select. Updates go through Cmd_Execute. The methods share form
' state: DBPath, ZipFolder, ZipPath, ReadFolder, Stadium, the labels and the check boxes. Option
' Compare Text makes the = and Like string tests in this file case-insensitive, so ".XLS" matches
' ".xls".
Option Compare Text

Imports System.IO
Imports System.IO.Compression
Imports System.Data.OleDb
Imports System.Globalization

Partial Public Class OrderMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the provider prefix: each caller appends the .mdb path, either DBPath or a path passed
    ''' in.
    ''' </summary>
    Private Const ConnStr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="                    '接続文字列

#Region "    作成処理"
    ''' <summary>  
    ''' 選手情報の取得
    ''' </summary>  
    ''' <param name="dxPath">DBファイルパス</param>
    ''' <param name="tNum">チーム番号</param>
    ''' <param name="Player">戦略番号配列</param>
    ''' <param name="pKana">選手一覧情報</param>
    ''' <remarks>pKana(0,n)=個人ID、(1,n)=仮名、(2,n)=通算成績番号、(3,n)=選手名</remarks>
    Private Sub GetKana1(dxPath As String, tNum As String, ByRef Player As String(), ByRef pKana As String(,))
        Const tbName As String = "PLAYER"
        Dim MyDataSet As New DataSet()
        ' pKana gets 4 rows by one column per Player entry, so column n always matches Player(n).
        ReDim pKana(3, Player.GetUpperBound(0))

        Dim strQuery As String = "SELECT * FROM 選手 WHERE チーム番号=" & tNum
        Call Get_DataSet(ConnStr & dxPath, strQuery, tbName, MyDataSet)

        Dim dt As DataTable = MyDataSet.Tables(tbName)
        For n As Integer = 0 To Player.GetUpperBound(0)
            ' Every slot is reset first, so an entry with no number, no table or no matching row
            ' stays all "".
            pKana(0, n) = ""                                    'ID
            pKana(1, n) = ""                                    '仮名
            pKana(2, n) = ""                                    '通算成績番号
            pKana(3, n) = ""                                    '選手名
            ' dt is Nothing when Get_DataSet failed, because a failed Fill adds no table and
            ' Tables(name) then returns Nothing.
            If IsNothing(Player(n)) OrElse dt Is Nothing Then Continue For           '空データはNext
            ' Only the first row with this 背番号 is used.
            Dim dr As DataRow() = dt.Select("背番号='" & Player(n) & "'")
            If 0 >= dr.Length Then Continue For
            pKana(0, n) = dr(0)("ＩＤ").ToString()
            pKana(3, n) = dr(0)("選手名").ToString()
            ' 仮名 and 通算成績番号 may be null, and then stay "". ＩＤ and 選手名 are read without that check.
            If Not IsDBNull(dr(0)("仮名")) Then pKana(1, n) = dr(0)("仮名").ToString()
            If Not IsDBNull(dr(0)("通算成績番号")) Then pKana(2, n) = dr(0)("通算成績番号").ToString()
        Next
        dt = Nothing
    End Sub

    ''' <summary>  
    ''' チーム固有IDの取得
    ''' </summary>  
    ''' <param name="dxPath">DBファイルパス</param>
    ''' <param name="TeamNames">チーム名（取得後チームID(0,n)を戻す</param>
    Private Sub Get_TeamID(dxPath As String, ByRef TeamNames As String(,))
        Const tbName As String = "TEAM"
        Dim MyDataSet As New DataSet()

        Call Get_DataSet(ConnStr & dxPath, "SELECT チーム番号, チーム名 FROM チーム", tbName, MyDataSet)
        Dim dt As DataTable = MyDataSet.Tables(tbName)
        ' TeamNames is read down its second dimension. Row 1 holds the team name and row 0
        ' receives the team number.
        For n As Integer = 0 To TeamNames.GetUpperBound(1)
            ' Quotes are doubled for the Select filter syntax, so the name A's becomes
            ' チーム名='A''s'. With no table, an empty array sends every entry to "-1".
            Dim dr As DataRow() = If(dt Is Nothing, New DataRow() {}, dt.Select("チーム名='" & TeamNames(1, n).Replace("'", "''") & "'"))
            If 0 < dr.Length Then
                TeamNames(0, n) = dr(0)("チーム番号").ToString()
            Else
                ' -1 marks a team name that is not in the チーム table.
                TeamNames(0, n) = "-1"                                       'エラー値
            End If
        Next n
        dt = Nothing
    End Sub

    ''' <summary>  
    ''' 選手データ位置の取得
    ''' </summary>  
    ''' <param name="dxPath">DBファイルパス</param>
    ''' <param name="tNum">チーム番号</param>
    ''' <param name="Player">戦略番号配列</param>
    ''' <param name="pID">選手データ位置配列</param>
    Private Sub Get_plID(dxPath As String, tNum As String, ByRef Player As String(), ByRef pID As Integer())
        Const tbName As String = "PLAYER"
        Dim MyDataSet As New DataSet()
        ' pID starts as the single element 0 and grows only when a number matches.
        ReDim pID(0)

        ' Sorting by VAL(背番号) makes the row indexes stored in pID follow numeric order, so 1, 2,
        ' 10 sort in that order and not as text (1, 10, 2).
        Dim strQuery As String = "SELECT * FROM 選手 WHERE チーム番号=" & tNum & " ORDER BY VAL(背番号)"
        Call Get_DataSet(ConnStr & dxPath, strQuery, tbName, MyDataSet)
        Dim dt As DataTable = MyDataSet.Tables(tbName)
        Dim setCnt As Integer = 0

        For n As Integer = 0 To Player.GetUpperBound(0)
            If IsNothing(Player(n)) OrElse dt Is Nothing Then Continue For           '空データはNext
            Dim dr As DataRow() = dt.Select("背番号='" & Player(n) & "'")
            If 0 >= dr.Length Then Continue For
            ReDim Preserve pID(setCnt)
            ' The stored value is the row's position in the sorted table, not its ID.
            pID(setCnt) = dt.Rows.IndexOf(dr(0))
            ' Matched numbers are packed to the front in place. This is sound because setCnt never
            ' passes n. For example, {"1", Nothing, "7"} with both numbers found gives Player
            ' {"1","7"} and two pID entries.
            Player(setCnt) = Player(n)                          '有効データの位置詰め
            setCnt += 1
        Next n
        ' Player is trimmed to the length of pID. If nothing matched, pID is still the single 0
        ' from above and Player keeps only its first element.
        ReDim Preserve Player(pID.GetUpperBound(0))
        dt = Nothing
    End Sub
#End Region

#Region "    記録用紙作成"
    ''' <summary>  
    ''' 試合情報の取得
    ''' </summary>  
    ''' <param name="Index">0=入力フォームから呼び出し、1=打順表から呼び出し</param>
    ''' <param name="Mode">記録用紙様式の選択（1=A4サイズ、2=A4 ２枚）</param>
    Private Function PutCard(Index As Integer, Mode As Integer) As Integer
        ' Returns 0 when the game query fails and 1 otherwise. Only Index 0 writes to the database
        ' and copies the file.
        Const tbName As String = "GAME"
        Dim MyDataSet As New DataSet()

        ' The game number is read from a different label depending on which screen called.
        Dim MtchNum As String = If(0 = Index, GameNoLabel.Text, Label6.Text)
        Dim strQuery As String = ""

        strQuery = "SELECT * FROM 試合情報 WHERE 試合番号=" & MtchNum
        If False = Get_DataSet(ConnStr & DBPath, strQuery, tbName, MyDataSet) Then Return 0

        ' Sheet 0 is selected first because the header and date cells below are written there.
        Crt1.SheetNo = 0
        Dim updFlg As Integer = 0
        Dim JpDate As CultureInfo = New CultureInfo("ja-JP", False)
        JpDate.DateTimeFormat.Calendar = New System.Globalization.JapaneseCalendar()
        Crt1.Cell(IIf(1 = Mode, "A4", "I3"), 1, 0).Str = Now.ToString("gy年M月d日(ddd)", JpDate)

        If 1 = Mode Then
            Crt1.Cell("A1", 1, 0).Str = Label4.Text                       '大見出し
            ' When both Stadium values are set, they are joined with a full-width space,
            ' Stadium(1) first.
            If "" <> Stadium(0) And "" <> Stadium(1) Then
                Crt1.Cell("BI1", 1, 0).Str = Stadium(1) & "　" & Stadium(0)
            ElseIf "" <> Stadium(0) Then
                Crt1.Cell("BI1", 1, 0).Str = Stadium(0)
            ElseIf "" <> Stadium(1) Then
                Crt1.Cell("BI1", 1, 0).Str = Stadium(1)
            End If
            ' In Mode 1 the game number goes to cell FI1 on both sheet 0 and sheet 1, and sheet 0
            ' is selected again afterwards.
            Crt1.Cell("FI1", 1, 0).Long = CInt(MtchNum)                   '試合番号
            Crt1.SheetNo = 1
            Crt1.Cell("FI1", 1, 0).Long = CInt(MtchNum)                   '試合番号
            Crt1.SheetNo = 0
        Else
            Crt1.Cell("A1", 0, 0).Str = Label4.Text                       '大見出し
            Crt1.Cell("BB3", 0, 0).Long = CInt(MtchNum)                   '試合番号
            Crt1.Cell("AA3", 0, 0).Str = Stadium(0)                       '会場名
            Crt1.Cell("P2", 0, 0).Str = Stadium(1)                        '記録員
        End If

        Dim dt As DataTable = MyDataSet.Tables(tbName)
        ' The UPDATE is built one column at a time. Each present field appends "col='value'," and
        ' sets updFlg to 1, which means the text ends with a comma. 副審２ is appended without a
        ' trailing comma and sets updFlg to 2.
        strQuery = "UPDATE Ｔ打順表 SET "
        If 0 < dt.Rows.Count Then
            '試合日
            If Not IsDBNull(dt.Rows(0)("試合日")) Then Crt1.Cell(IIf(1 = Mode, "A4", "I3"), 1, 0).Str = CDate(dt.Rows(0)("試合日")).ToString("gy年M月d日(ddd)", JpDate)
            '球場名
            If Not IsDBNull(dt.Rows(0)("球場名")) Then
                Crt1.Cell(IIf(1 = Mode, "DX1", "AR3"), 1, 0).Str = dt.Rows(0)("球場名").ToString                             '会場名
                strQuery = strQuery & "球場名='" & dt.Rows(0)("球場名").ToString.Replace("'", "''") & "',"                 '球場名
                updFlg = 1
            End If
            '第日
            If Not IsDBNull(dt.Rows(0)("第　日")) Then Crt1.Cell(IIf(1 = Mode, "AE4", "B3"), 1, 0).Str = dt.Rows(0)("第　日").ToString
            '風力
            If Not IsDBNull(dt.Rows(0)("風力")) Then
                Dim wData As String = dt.Rows(0)("風力").ToString
                ' Strips 第 and 試合 and narrows the rest, so "第２試合" becomes "2" in Mode 1. Mode 2
                ' writes the raw 風力 text instead.
                wData = wData.Replace("第", "").Replace("試合", "")
                If 1 = Mode Then
                    Crt1.Cell("AP4", 1, 0).Str = StrConv(Trim(wData), VbStrConv.Narrow)           '試合数
                Else
                    Crt1.Cell("S3", 0, 0).Str = dt.Rows(0)("風力").ToString                        '風力
                End If
            End If
            ' In Mode 1 the officials' names go to sheet 1. Mode 2 keeps everything on sheet 0.
            If 1 = Mode Then Crt1.SheetNo = 1
            Dim tmpKana As String
            ' posCnt steps once per official even when the field is null, so each official keeps a
            ' fixed slot. In Mode 1 these are 0 to 5 at F2. In Mode 2 the offset is posCnt*8 from
            ' D42.
            Dim posCnt As Integer = 0
            '球審
            If Not IsDBNull(dt.Rows(0)("球審")) Then
                ' Category 1 of 審判記録員 is used for the plate and base umpires and for both 副審.
                tmpKana = Get_UMPkana(1, dt.Rows(0)("球審").ToString, "")
                If 1 = Mode Then
                    Crt1.Cell("F2", 1, posCnt).Str = dt.Rows(0)("球審").ToString
                Else
                    Crt1.Cell("D42", posCnt * 8, 1).Str = dt.Rows(0)("球審").ToString
                    Crt1.Cell("D42", posCnt * 8, 0).Str = tmpKana
                End If
                strQuery = strQuery & "球審='" & dt.Rows(0)("球審").ToString.Replace("'", "''") & "',"
                If "" <> tmpKana Then strQuery = strQuery & "球審仮名='" & tmpKana.Replace("'", "''") & "',"
                updFlg = 1
            End If
            posCnt += 1
            '一塁
            If Not IsDBNull(dt.Rows(0)("一塁")) Then
                tmpKana = Get_UMPkana(1, dt.Rows(0)("一塁").ToString, "")
                If 1 = Mode Then
                    Crt1.Cell("F2", 1, posCnt).Str = dt.Rows(0)("一塁").ToString
                Else
                    Crt1.Cell("D42", posCnt * 8, 1).Str = dt.Rows(0)("一塁").ToString
                    Crt1.Cell("D42", posCnt * 8, 0).Str = tmpKana
                End If
                strQuery = strQuery & "一塁='" & dt.Rows(0)("一塁").ToString.Replace("'", "''") & "',"
                If "" <> tmpKana Then strQuery = strQuery & "一塁仮名='" & tmpKana.Replace("'", "''") & "',"
                updFlg = 1
            End If
            posCnt += 1
            '二塁
            If Not IsDBNull(dt.Rows(0)("二塁")) Then
                tmpKana = Get_UMPkana(1, dt.Rows(0)("二塁").ToString, "")
                If 1 = Mode Then
                    Crt1.Cell("F2", 1, posCnt).Str = dt.Rows(0)("二塁").ToString
                Else
                    Crt1.Cell("D42", posCnt * 8, 1).Str = dt.Rows(0)("二塁").ToString
                    Crt1.Cell("D42", posCnt * 8, 0).Str = tmpKana
                End If
                strQuery = strQuery & "二塁='" & dt.Rows(0)("二塁").ToString.Replace("'", "''") & "',"
                If "" <> tmpKana Then strQuery = strQuery & "二塁仮名='" & tmpKana.Replace("'", "''") & "',"
                updFlg = 1
            End If
            posCnt += 1
            '三塁
            If Not IsDBNull(dt.Rows(0)("三塁")) Then
                tmpKana = Get_UMPkana(1, dt.Rows(0)("三塁").ToString, "")
                If 1 = Mode Then
                    Crt1.Cell("F2", 1, posCnt).Str = dt.Rows(0)("三塁").ToString
                Else
                    Crt1.Cell("D42", posCnt * 8, 1).Str = dt.Rows(0)("三塁").ToString
                    Crt1.Cell("D42", posCnt * 8, 0).Str = tmpKana
                End If
                strQuery = strQuery & "三塁='" & dt.Rows(0)("三塁").ToString.Replace("'", "''") & "',"
                If "" <> tmpKana Then strQuery = strQuery & "三塁仮名='" & tmpKana.Replace("'", "''") & "',"
                updFlg = 1
            End If
            posCnt += 1
            '記録員
            If Not IsDBNull(dt.Rows(0)("記録")) Then
                tmpKana = Get_UMPkana(2, dt.Rows(0)("記録").ToString, "")
                If 1 = Mode Then
                    Crt1.Cell("F2", 1, posCnt).Str = dt.Rows(0)("記録").ToString
                Else
                    ' In Mode 2, 記録 and 天候 skip one slot: 記録 is at (4+1)*8 = 40 and 天候 at (5+1)*8
                    ' = 48. The free slot at 32 is filled by 副審１ below.
                    Crt1.Cell("D42", (posCnt + 1) * 8, 1).Str = dt.Rows(0)("記録").ToString
                    Crt1.Cell("D42", (posCnt + 1) * 8, 0).Str = tmpKana
                End If
                strQuery = strQuery & "記録='" & dt.Rows(0)("記録").ToString.Replace("'", "''") & "',"
                If "" <> tmpKana Then strQuery = strQuery & "記録仮名='" & tmpKana.Replace("'", "''") & "',"
                updFlg = 1
            End If
            posCnt += 1
            '放送員
            If Not IsDBNull(dt.Rows(0)("天候")) Then
                ' The 天候 field is looked up as category 3 and saved to the 放送員 columns of Ｔ打順表.
                tmpKana = Get_UMPkana(3, dt.Rows(0)("天候").ToString, "")
                If 1 = Mode Then
                    Crt1.Cell("F2", 1, posCnt).Str = dt.Rows(0)("天候").ToString
                Else
                    Crt1.Cell("D42", (posCnt + 1) * 8, 1).Str = dt.Rows(0)("天候").ToString
                    Crt1.Cell("D42", (posCnt + 1) * 8, 0).Str = tmpKana
                End If
                strQuery = strQuery & "放送員='" & dt.Rows(0)("天候").ToString.Replace("'", "''") & "',"
                If "" <> tmpKana Then strQuery = strQuery & "放送員仮名='" & tmpKana.Replace("'", "''") & "',"
                updFlg = 1
            End If
            '副審１
            If Not IsDBNull(dt.Rows(0)("副審１")) Then
                tmpKana = Get_UMPkana(1, dt.Rows(0)("副審１").ToString, "")
                ' 副審１ is printed only in Mode 2, but it is added to the UPDATE in both modes.
                If 2 = Mode Then
                    Crt1.Cell("D42", 32, 1).Str = dt.Rows(0)("副審１").ToString
                    Crt1.Cell("D42", 32, 0).Str = tmpKana
                End If
                strQuery = strQuery & "副審１='" & dt.Rows(0)("副審１").ToString.Replace("'", "''") & "',"
                If "" <> tmpKana Then strQuery = strQuery & "副審１仮名='" & tmpKana.Replace("'", "''") & "',"
                updFlg = 1
            End If
            '副審2
            If Not IsDBNull(dt.Rows(0)("副審２")) Then
                tmpKana = Get_UMPkana(1, dt.Rows(0)("副審２").ToString, "")
                ' 副審２ is never printed, only saved. It is the last field built, so it adds no
                ' trailing comma.
                strQuery = strQuery & "副審２='" & dt.Rows(0)("副審２").ToString.Replace("'", "''") & "'"
                If "" <> tmpKana Then strQuery = strQuery & ",副審２仮名='" & tmpKana.Replace("'", "''") & "'"
                updFlg = 2
            End If
        End If
        dt = Nothing
        If 0 = Index Then
            ' Removes the trailing comma left by the last field when updFlg is 1. For example,
            ' "…球審='X',球審仮名='Y'," becomes "…球審仮名='Y'", and then the WHERE clause is added.
            If 1 = updFlg Then strQuery = strQuery.Substring(0, strQuery.Length - 1)
            If 0 <> updFlg Then Call Cmd_Execute(ConnStr & DBPath, strQuery & " WHERE 試合番号=" & MtchNum)
            ' The database is copied to ZipFolder as WindmillData.mdb, replacing any earlier copy,
            ' even when nothing was updated.
            File.Copy(DBPath, Path.Combine(ZipFolder, "WindmillData.mdb"), True)

        End If
        Return 1
    End Function

    ''' <summary>  
    ''' 審判・記録員・放送員の仮名の取得
    ''' </summary>  
    ''' <param name="Index">UMPIRE番号（ 1=審判、2=記録員、3=放送員）</param>
    ''' <param name="strName">審判・記録員名</param>
    ''' <param name="addStr">追加文字列</param>
    ''' <returns>仮名（取得できない場合は""）</returns>
    Private Function Get_UMPkana(Index As Integer, strName As String, Optional addStr As String = "") As String
        Const tbName As String = "UMPIRE"
        Dim MyDataSet As New DataSet()

        ' An empty name returns "" without querying the database.
        If "" = strName Then Return ""

        ' Index becomes the 区分 value: 1, 2 or 3 as in the parameter doc.
        If False = Get_DataSet(ConnStr & DBPath, "SELECT 仮名 FROM 審判記録員 WHERE 区分=" & Index.ToString() & " AND 審判・記録員名='" & strName.Replace("'", "''") & "'", tbName, MyDataSet) Then Return ""

        Dim dt As DataTable = MyDataSet.Tables(tbName)
        If 0 < dt.Rows.Count AndAlso Not IsDBNull(dt.Rows(0)("仮名")) Then
            ' The kana is converted to half-width katakana and prefixed with addStr. A missing row
            ' or a null kana gives "".
            Return addStr & StrConv(dt.Rows(0)("仮名").ToString(), VbStrConv.Narrow + VbStrConv.Katakana, 0)
        End If
        Return ""
    End Function
#End Region

#Region "    大会結果入力"
    ''' <summary>  
    ''' 使用選手の名前・背番号を取得する
    ''' </summary>  
    ''' <param name="teamNum">チーム番号</param>
    ''' <param name="NameArray">名前を配列（Byrefで割当）</param>
    ''' <param name="UNArray">背番号を配列（Byrefで割当）</param>
    ''' <param name="KanaArray">仮名を配列（Byrefで割当）</param>
    Private Sub Get_PLayerData(teamNum As String, ByRef NameArray As String(), ByRef UNArray As String(), ByRef KanaArray As String())
        Const SheetName As String = "Player"                    'テーブル名
        Dim MyDataSet As New DataSet()

        Dim strQuery As String = "SELECT 背番号, 選手名, 仮名 FROM 選手 WHERE チーム番号=" & teamNum & " ORDER BY VAL(背番号)"
        ' If the query fails or the team has fewer than 9 players, the method returns with the
        ' caller's three arrays left as they were.
        If Get_DataSet(ConnStr & DBPath, strQuery, SheetName, MyDataSet) = False Then Return
        Dim dt As DataTable = MyDataSet.Tables(SheetName)
        If 9 > dt.Rows.Count Then Exit Sub

        ' The three arrays are reallocated to one slot per player, in numeric 背番号 order.
        ReDim NameArray(dt.Rows.Count - 1)
        ReDim UNArray(dt.Rows.Count - 1)
        ReDim KanaArray(dt.Rows.Count - 1)

        For n As Integer = 0 To dt.Rows.Count - 1
            NameArray(n) = dt.Rows(n)("選手名").ToString().Trim()
            UNArray(n) = dt.Rows(n)("背番号").ToString().Trim()
            ' A null kana leaves that KanaArray slot as Nothing, not "". A present kana is trimmed
            ' and converted to half-width katakana.
            If Not IsDBNull(dt.Rows(n)("仮名")) Then
                KanaArray(n) = dt.Rows(n)("仮名").ToString().Trim()
                KanaArray(n) = StrConv(KanaArray(n), VbStrConv.Narrow + VbStrConv.Katakana, 0)
            End If
        Next
        dt = Nothing
    End Sub
#End Region

#Region "    共通処理"
    '----------------------------------------------------------------------------------------------------------------------
    'アクセスDBの更新処理
    'パラメータ --- CnStr：接続文字列
    '           --- Qstr：更新SQL
    '返り値     --- True=更新成功、False=更新時Error発生
    '----------------------------------------------------------------------------------------------------------------------
    Private Function Cmd_Execute(CnStr As String, QStr As String) As Boolean
        ' Any error is shown in a message box and turns into False. No exception reaches the
        ' caller.
        Try
            Using Cn As New OleDbConnection
                Cn.ConnectionString = CnStr
                Cn.Open()
                Using cmd As New OleDbCommand
                    cmd.Connection = Cn
                    cmd.CommandText = QStr
                    cmd.ExecuteNonQuery()
                End Using
                Cn.Close()
            End Using
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "転送エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Return True
    End Function

    '----------------------------------------------------------------------------------------------------------------------
    'データセットの取得
    '引数 --- CnStr：接続文字列
    '     --- QStr：SQL文字列
    '     --- TblName：テーブル名
    '     --- retData：取得したデータセット
    '返り値 -- True=取得成功、False=取得できない
    '----------------------------------------------------------------------------------------------------------------------
    Private Function Get_DataSet(CnStr As String, QStr As String, TblName As String, ByRef retData As DataSet) As Boolean
        Err.Clear()
        ' Errors are skipped instead of thrown. Success is read from Err.Number after Fill, and it
        ' is cleared before returning.
        On Error Resume Next

        ' A fresh DataSet replaces the caller's, so a failed Fill leaves it with no table and
        ' callers see Tables(name) as Nothing.
        retData = New DataSet
        Using Cn As New OleDbConnection
            Cn.ConnectionString = CnStr
            Using da As New OleDbDataAdapter(QStr, Cn)
                retData.Clear()
                ' Fill opens and closes the connection itself, so no explicit Open is needed.
                da.Fill(retData, TblName)
            End Using
        End Using
        Get_DataSet = (Err.Number = 0)

        Err.Clear()
        ' Turns normal exception handling back on for the rest of the caller's code.
        On Error GoTo 0
    End Function

    '----------------------------------------------------------------------------------------------------------------------
    '該当フォルダのファイル名取得
    ''' <summary>対象ファイル取得 </summary>
    ''' <param name="FName">対象ファイル配列（結果を格納）</param>
    ''' <returns>True=取得成功、False=読込みキャンセル</returns>
    Private Function GetDataFiles(ByRef FName As String()) As Boolean
        Dim Flt As String
        ' Three sources are supported: neither box checked lets the user pick entry-form files
        ' directly, CheckFolder scans a chosen folder, and otherwise a zip file is extracted into
        ' ZipPath and scanned.
        If Not CheckZip.Checked And Not CheckFolder.Checked Then
            Flt = "参加申込書ファイル (*.xls;*.xlsx)|*.xls;*.xlsx"
            ' Get_ReadFileName reads rdFiles(0) for the initial file name, so FName needs one
            ' element first.
            FName = {""}
            If Get_ReadFileName(Flt, "読み込むファイルを選択してください", ReadFolder, True, FName) Then
                ' The folder of the first chosen file becomes the default folder for the next
                ' pick.
                ReadFolder = Path.GetDirectoryName(FName(0))
            Else
                Return False
            End If
        Else
            Dim DirPath As String = ""
            Dim FldPath As String = ""
            If CheckFolder.Checked Then
                If Get_ReadFolderName("読み込むフォルダを選択してください", ReadFolder, DirPath) = False Then Return False
                FldPath = DirPath
            Else
                Flt = "圧縮ファイル (*.zip)|*.zip"
                FName = {""}
                If Get_ReadFileName(Flt, "読み込むファイルを選択してください", ReadFolder, False, FName) = False Then Return False
                ' ReadFolder is later set to the zip's own folder, not to the extraction folder.
                FldPath = Path.GetDirectoryName(FName(0))
                DirPath = ZipPath
                If Directory.Exists(DirPath) Then
                    ClearFolder(DirPath)
                Else
                    Directory.CreateDirectory(DirPath)
                End If
                Try
                    ZipFile.ExtractToDirectory(FName(0), DirPath)
                Catch ex As Exception
                    MessageBox.Show(Me, ex.Message, "展開エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End Try
            End If
            '該当フォルダ内のファイル取得（フォルダ下にある参加申込書を取得）
            FName = Directory.GetFiles(DirPath, "*.xls*", SearchOption.AllDirectories)
            '参加申込書のみ絞込み
            If 0 < FName.Count Then
                ' Fcnt starts one below the lower bound (-1) and marks the last kept slot. Matches
                ' are packed to the front in place.
                Dim Fcnt As Integer = FName.GetLowerBound(0) - 1
                For n As Integer = FName.GetLowerBound(0) To FName.GetUpperBound(0)
                    If ".xls" = Path.GetExtension(FName(n)) OrElse ".xlsx" = Path.GetExtension(FName(n)) Then
                        Fcnt += 1
                        FName(Fcnt) = FName(n)
                    End If
                Next
                If Fcnt >= FName.GetLowerBound(0) Then
                    ReDim Preserve FName(Fcnt)
                    ReadFolder = FldPath                    '参加申込書があるフォルダをデフォルトにセット
                Else
                    MessageBox.Show(Me, "読込み可能なファイルがありません。", "ファイル選択", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            End If
        End If
        Return 0 < FName.Count
    End Function

    ''' <summary>  
    '''フォルダー内の削除(下層の一括削除）
    ''' </summary>  
    ''' <param name="FolderPath">中身を削除するフォルダーのパス</param>
    Private Sub ClearFolder(FolderPath As String)
        'フォルダー配下のファイルを削除し、サブフォルダーを削除する
        For Each f As String In Directory.GetFiles(FolderPath, "*.*")
            ' A file that cannot be deleted is skipped silently, and the loop continues.
            Try
                File.Delete(f)
            Catch ex As Exception
            End Try
        Next f
        For Each d As String In Directory.GetDirectories(FolderPath)
            Try
                ' Subfolders are deleted recursively, and any failure is ignored.
                Directory.Delete(d, True)
            Catch ex As Exception
            End Try
        Next d
    End Sub

    '----------------------------------------------------------------------------------------------------------------------
    '読込みフォルダーの取得
    ''' <summary>  
    ''' 読込みフォルダーの選択
    ''' </summary>  
    ''' <param name="strDisp">表示する説明</param>
    ''' <param name="initPath">初期位置のフォルダー（""=マイドキュメント）</param>
    ''' <param name="retPath">選択されたパス</param>
    ''' <returns>True=取得成功、False=キャンせル</returns>
    Private Function Get_ReadFolderName(strDisp As String, initPath As String, ByRef retPath As String) As Boolean
        Dim dlg As New FolderBrowserDialog()

        dlg.Description = strDisp                                               '上部に表示する説明を指定
        dlg.RootFolder = Environment.SpecialFolder.Desktop                      'ルートとなるフォルダにデスクトップを指定
        ' An empty initPath opens the dialog at My Documents.
        If "" = initPath Then
            dlg.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Else
            dlg.SelectedPath = initPath                                         'デフォルト選択フォルダを指定
        End If
        dlg.ShowNewFolderButton = False                                         'フォルダ作成ボタンを表示しない

        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' retPath is assigned only on OK, so the caller's value survives a cancel.
            retPath = dlg.SelectedPath
            Get_ReadFolderName = True
        Else
            Get_ReadFolderName = False
        End If
    End Function

    '----------------------------------------------------------------------------------------------------------------------
    'ファイル選択　ダイアログの呼出し
    ''' <summary>  
    ''' ファイル選択
    ''' </summary>  
    ''' <param name="strFilt">ファイルのフィルター（"表示名(*.???)|*.???"形式）</param>
    ''' <param name="strTitle">ダイアログタイトル</param>
    ''' <param name="initPath">初期位置のフォルダー（デフォルト="" ⇒ カレント）</param>
    ''' <param name="blMulti">複数選択可能 (True-)</param>
    ''' <param name="rdFiles">読込んだファイル（配列）</param>
    ''' <returns>True=取得成功、False=キャンセル</returns>
    Private Function Get_ReadFileName(strFilt As String, strTitle As String, initPath As String, blMulti As Boolean, ByRef rdFiles As String()) As Boolean
        Dim OpenDlg As New OpenFileDialog

        If "" <> initPath Then OpenDlg.InitialDirectory = initPath
        OpenDlg.Filter = strFilt
        OpenDlg.FilterIndex = 1
        ' rdFiles must have at least one element, because element 0 becomes the dialog's initial
        ' file name.
        OpenDlg.FileName = rdFiles(0)
        OpenDlg.RestoreDirectory = True         '最後に現在のディレクトリを復元
        OpenDlg.CheckFileExists = True
        OpenDlg.Multiselect = blMulti
        OpenDlg.Title = strTitle

        If Windows.Forms.DialogResult.Cancel = OpenDlg.ShowDialog(Me) Then
            Return False
        End If
        ' In multi-select mode every chosen file is returned. Otherwise the result is a
        ' one-element array.
        If blMulti Then
            rdFiles = OpenDlg.FileNames.Clone()
        Else
            rdFiles = {OpenDlg.FileName()}
        End If
        OpenDlg = Nothing
        Return True
    End Function

    '----------------------------------------------------------------------------------------------------------------------
    'ファイル選択ダイアログの呼出し（１ファイル選択）
    'パラメータ --- fFilter：フィルター
    '           --- fIndex：フィルターインデックス（1オリジン）
    '返り値     --- 選択されたファイル（""＝未選択）
    '----------------------------------------------------------------------------------------------------------------------
    Private Function GetOpenName(fFilter As String, fIndex As Integer) As String
        Dim OpenDlg As New OpenFileDialog

        OpenDlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        OpenDlg.Filter = fFilter
        OpenDlg.FilterIndex = fIndex
        OpenDlg.Title = "開くファイルを選択してください"
        OpenDlg.RestoreDirectory = True
        OpenDlg.CheckFileExists = True
        OpenDlg.CheckPathExists = True

        ' ダイアログを表示する
        If OpenDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Returns "" unless the user pressed OK.
            Return OpenDlg.FileName
        End If

        Return ""
    End Function
    '----------------------------------------------------------------------------------------------------------------------
    'ファイル選択ダイアログの呼出し（打順表選択）
    ''' <summary>  
    ''' 打順ファイル選択
    ''' </summary>  
    ''' <returns>選択されたファイル名（""=未選択）</returns>
    Private Function GetOpenName1() As String
        Dim InitPath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

        ' Shows the dialog again until the name fits the pattern or the user cancels. The filter
        ' alone would let names like Order1_2 through.
        Do
            Dim OpenDlg As New OpenFileDialog

            Dim ErrMsg As String = ""
            OpenDlg.InitialDirectory = InitPath
            OpenDlg.Filter = "打順ファイル(Order*_*.csv)|Order*_*.csv"
            OpenDlg.FilterIndex = 1
            OpenDlg.Title = "打順ファイルを選択してください"
            OpenDlg.RestoreDirectory = True
            OpenDlg.CheckFileExists = True
            OpenDlg.CheckPathExists = True
            OpenDlg.Multiselect = False

            ' ダイアログを表示する
            If OpenDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Each # in the pattern is exactly one digit, so Order012_003 passes and Order12_3
                ' does not.
                If Path.GetFileNameWithoutExtension(OpenDlg.FileName) Like "Order###_###" Then
                    Return OpenDlg.FileName
                Else
                    ErrMsg = "打順ファイルを選択してください。"
                End If
            Else
                Return ""
            End If
            ' キャンセルクリックの場合、終了
            If DialogResult.Cancel = MessageBox.Show(Me, ErrMsg, "打順ファイル選択", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) Then
                Return ""
            End If
            ' After the first try the dialog is no longer sent to My Documents.
            InitPath = ""
        Loop
    End Function
    '----------------------------------------------------------------------------------------------------------------------
    ''' <summary>  
    ''' 複数の打順ファイルを選択
    ''' </summary>  
    ''' <returns>選択されたファイルの配列</returns>
    Private Function GetOpenName2() As String()
        Dim InitPath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

        Do
            Dim OpenDlg As New OpenFileDialog

            Dim ErrMsg As String = ""
            OpenDlg.InitialDirectory = InitPath
            OpenDlg.Filter = "打順ファイル(Order*_*.csv)|Order*_*.csv"
            OpenDlg.FilterIndex = 1
            OpenDlg.Title = "打順ファイルを選択してください"
            OpenDlg.RestoreDirectory = True
            OpenDlg.CheckFileExists = True
            OpenDlg.CheckPathExists = True
            OpenDlg.Multiselect = True

            ' ダイアログを表示する
            If OpenDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Exactly two files are required, one per team.
                If 2 = OpenDlg.FileNames.Length Then
                    Dim sFName As String = Path.GetFileNameWithoutExtension(OpenDlg.FileNames(0))
                    Dim dFName As String = Path.GetFileNameWithoutExtension(OpenDlg.FileNames(1))
                    If sFName Like "Order###_###" And dFName Like "Order###_###" Then
                        ' The first 9 characters are "Order" plus the three-digit game number and
                        ' the underscore, so Order012_001 pairs with Order012_002 but not with
                        ' Order013_001.
                        If sFName.Substring(0, 9) = dFName.Substring(0, 9) Then
                            Return OpenDlg.FileNames
                        Else
                            ErrMsg = "同じ試合番号のファイルを選択してください。"
                        End If
                    Else
                        ErrMsg = "打順ファイルを選択してください。"
                    End If
                Else
                    ErrMsg = "両チームのファイルを選択してください。"
                End If
            Else
                ' An empty array, never Nothing, signals a cancel.
                Return New String() {}
            End If
            ' キャンセルクリックの場合、終了
            If DialogResult.Cancel = MessageBox.Show(Me, ErrMsg, "打順ファイル選択", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) Then
                Return New String() {}
            End If
            InitPath = ""
        Loop
    End Function
#End Region

End Class
