' Handles the at-bat bookkeeping and the game restore for the main scoring form. setLabelHint sets
' tooltip hints on nine labels from the current out and assist state. PitchCount and BallCount
' keep per-pitcher columns in the shared PitchNum and Balls arrays, and StrikeCount records
' batters in Strikes. RePlay asks for a zip archive or a folder, can convert older data through
' ConvertFromAce and CreateStartData, checks the database and workbooks, then loads game info,
' menu settings and team rosters into the form. Option Compare Text makes = and <> between strings
' in these files case-insensitive.
Option Compare Text

Imports System.IO

Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hints appear only while INextA is disabled and OutLabel is visible. Otherwise SpStr stays
    ''' empty, so the loop below clears every label's tooltip.
    ''' </summary>
    Private Sub setLabelHint()
        Dim BtnList() As Label = {Label1, Label2, Label3, Label4, Label5, Label6, Label7, Label8, Label9}
        Dim SpStr As String = ""
        Dim HitPos As Integer = -1
        If INextA.Enabled = False And OutLabel.Visible Then
            If -1 = hitDir Then
                ' The click-meaning hint (left assist, middle error, right putout) is offered only
                ' while PutOut is empty. Once a putout is recorded and no hit direction is
                ' pending, SpStr stays empty.
                If "" = PutOut Then
                    SpStr = "左：補殺" + vbCrLf + "中：失策" + vbCrLf + "右：刺殺"
                End If
                If "" <> Assist Then
                    ' The last character of Assist is read as a 1-based label number. For example,
                    ' an Assist ending in 3 gives HitPos 2, so Label3 gets an empty tooltip. A
                    ' non-digit last character makes CInt throw.
                    HitPos = CInt(Assist.Substring(Assist.Length - 1, 1)) - 1
                End If
            Else
                SpStr = "左：安打の方向"
            End If
        End If
        For Lp As Integer = BtnList.GetLowerBound(0) To BtnList.GetUpperBound(0)
            ToolTip1.SetToolTip(BtnList(Lp), If(Lp = HitPos, "", SpStr))
        Next
    End Sub

    ''' <summary>
    ''' Stores the fielding side's pitcher in row 0 and PitchRow in row 1 of the last PitchNum
    ''' column. A zero in row 0 marks an unused column, which is filled in place. A new column is
    ''' added only when a different nonzero pitcher already holds the last one, so repeated calls
    ''' for the same pitcher reuse one column.
    ''' </summary>
    Private Sub PitchCount()
        ' InningTB Xor 1 flips 0 and 1, selecting the side opposite InningTB.
        Dim Pitcher As Integer = PlayerIndex(InningTB Xor 1, 0, 3)
        If Pitcher <> PitchNum(0, PitchNum.GetUpperBound(1)) And PitchNum(0, PitchNum.GetUpperBound(1)) <> 0 Then
            ' ReDim Preserve can only grow the last dimension, which is why pitchers are columns
            ' rather than rows.
            ReDim Preserve PitchNum(PitchNum.GetUpperBound(0), PitchNum.GetUpperBound(1) + 1)
        End If
        PitchNum(0, PitchNum.GetUpperBound(1)) = Pitcher
        PitchNum(1, PitchNum.GetUpperBound(1)) = PitchRow(InningTB Xor 1)
        ' Sets bit 0 of TieInn and leaves its other bits as they are.
        TieInn = TieInn Or 1
    End Sub

    ''' <summary>
    ''' Balls uses the same column-per-pitcher layout: row 0 is the pitcher, rows 1 and 2 are
    ''' counters, row 3 is PitchRow and row 5 is the current PitchNum column. For Mode 4 it returns
    ''' a column index. Modes 0, 1 and 9 fall through with the default return value 0.
    ''' </summary>
    Private Function BallCount(ByVal Mode As Integer) As Integer
        Dim Pitcher As Integer = PlayerIndex(InningTB Xor 1, 0, 3)

        If Pitcher <> Balls(0, Balls.GetUpperBound(1)) And Balls(0, Balls.GetUpperBound(1)) <> 0 Then
            ReDim Preserve Balls(Balls.GetUpperBound(0), Balls.GetUpperBound(1) + 1)
        End If

        Balls(0, Balls.GetUpperBound(1)) = Pitcher
        Balls(3, Balls.GetUpperBound(1)) = PitchRow(InningTB Xor 1)
        ' Ties this Balls column to whichever PitchNum column is last at the moment of the call.
        Balls(5, Balls.GetUpperBound(1)) = PitchNum.GetUpperBound(1)

        Select Case Mode
            Case 0
                Balls(1, Balls.GetUpperBound(1)) += 1
            Case 1
                Balls(2, Balls.GetUpperBound(1)) += 1
                ' Row 4 is incremented in column 0 only, so it is a running total across all
                ' pitchers rather than a per-column count.
                Balls(4, Balls.GetLowerBound(1)) += 1
            Case 9  'ボークによる加算（２つめまで）
                ' Mode 9 adds to the same counters as Mode 1 but stops once the column-0 total
                ' reaches 2. A total of 1 still adds; a total of 2 leaves everything unchanged.
                If 2 > Balls(4, Balls.GetLowerBound(1)) Then
                    Balls(2, Balls.GetUpperBound(1)) += 1
                    Balls(4, Balls.GetLowerBound(1)) += 1
                End If
            Case 4
                Balls(1, Balls.GetUpperBound(1)) += 1
                ' With a single column there is only one pitcher, so 0 is returned.
                If 0 = Balls.GetUpperBound(1) Then
                    BallCount = 0
                ElseIf 1 = Balls.GetUpperBound(1) Then
                    ' With two columns, column 0 is chosen when its row-1 count is 3, or when it
                    ' is 2 and its row-2 count is below 2. For example, counts 2 and 1 return 0,
                    ' while counts 2 and 2 return 1.
                    If 3 = Balls(1, Balls.GetLowerBound(1)) Or (2 = Balls(1, Balls.GetLowerBound(1)) And 2 > Balls(2, Balls.GetLowerBound(1))) Then
                        BallCount = 0
                    Else
                        BallCount = 1
                    End If
                Else
                    Dim Lp, Lp2 As Integer
                    '--- Composition balls  同一投手の四球を合算
                    For Lp = Balls.GetUpperBound(1) To Balls.GetLowerBound(1) + 1 Step -1
                        ' Each later column absorbs the row-1 counts of earlier columns with the
                        ' same pitcher, and those earlier counts are zeroed. This rewrites Balls
                        ' permanently. Example: pitchers A, B, A with counts 2, 1, 1 become 0, 1,
                        ' 3.
                        For Lp2 = Lp - 1 To Balls.GetLowerBound(1) Step -1
                            If Balls(0, Lp2) = Balls(0, Lp) Then
                                Balls(1, Lp) += Balls(1, Lp2)
                                Balls(1, Lp2) = 0
                            End If
                        Next
                    Next
                    '--- Sort
                    Dim MaxCount, MaxPos As Integer
                    ' The scan runs from the last column down with a strict comparison, so ties go
                    ' to the highest index. In the example above column 2 (count 3) is returned.
                    ' If every count is 0, MaxPos stays 0.
                    For Lp = Balls.GetUpperBound(1) To Balls.GetLowerBound(1) Step -1
                        If MaxCount < Balls(1, Lp) Then
                            MaxCount = Balls(1, Lp)
                            MaxPos = Lp
                        End If
                    Next
                    BallCount = MaxPos
                End If
            Case Else
                BallCount = 0
        End Select

    End Function

    ''' <summary>
    ''' The low three bits of Mode pick the action on the shared Strikes array, and bit 8 is a
    ''' separate flag. Every path except Mode 3 returns 0.
    ''' </summary>
    Private Function StrikeCount(ByVal Mode As Integer) As Integer
        ' Integer.Parse throws if the batter box does not hold a whole number.
        Dim BatterNo As Integer = PlayerIndex(InningTB, Integer.Parse(Batter(InningTB).Text), 1)

        Select Case Mode And &H7
            Case 1
                ' With bit 8 set (for example Mode 9, whose low bits give 1), nothing is recorded
                ' once Strikes(1) is nonzero.
                If Mode And &H8 Then
                    If Strikes(1) <> 0 Then
                        StrikeCount = 0
                        Exit Function
                    End If
                End If
                ' The batter goes into the first zero slot. When no slot is zero, Strikes is left
                ' unchanged.
                For Lp As Integer = Strikes.GetLowerBound(0) To Strikes.GetUpperBound(0)
                    If Strikes(Lp) = 0 Then
                        Strikes(Lp) = BatterNo
                        Exit For
                    End If
                Next
                StrikeCount = 0
            Case 3
                Strikes(2) = BatterNo
                ' Mode 3 overwrites Strikes(2). It returns that batter if it equals Strikes(0),
                ' and otherwise returns Strikes(1), which may itself be 0.
                If Strikes(0) = Strikes(2) Then
                    StrikeCount = Strikes(2)
                Else
                    StrikeCount = Strikes(1)
                End If
            Case Else
                StrikeCount = 0
        End Select
    End Function

    ''' <summary>
    ''' Repeats the data pick until the chosen data passes every check, then loads it into the form.
    ''' It returns False on any cancel or when the database cannot be opened. ReadPath is ByRef and
    ''' ends up naming the folder the data was read from.
    ''' </summary>
    Private Function RePlay(ByRef ReadPath As String) As Boolean
        Dim TmpFolder As String = Path.Combine(LogPath, "Zip")

        If Directory.Exists(TmpFolder) Then
            ' The scratch folder is emptied first so files from an earlier archive cannot mix with
            ' the new one.
            Directory.Delete(TmpFolder, True)
        End If
        Directory.CreateDirectory(TmpFolder)

        Dim LastGameNo As Integer = 0

        ' ExeMode 3 selects replay wording and GameData workbooks. Any other mode uses suspend
        ' wording and SuspendData workbooks.
        FileModeSelect.Text = If(ExeMode = 3, "リプレー", "サスペンド") + "データの読込み"
        FileModeSelect.Label1.Text = "読込むデータの形式を選択してください。"
        '###########################
        'リプレー
REEPLAY:
        ' Every failed check below jumps back here, so the choice is offered again until the user
        ' cancels or valid data is found.
        Dim Rd As DialogResult = FileModeSelect.ShowDialog(Me)
        ' Yes takes a zip archive and extracts it into the scratch folder. No takes an existing
        ' folder as it is. Any other dialog result returns False.
        If Rd = Windows.Forms.DialogResult.Yes Then
            '###########################
            '旧バージョンからの変換
            Dim ReadDlg As New OpenFileDialog
            Dim ClickDBFn As String = ""
            With ReadDlg
                .Title = If(ExeMode = 3, "リプレー", "サスペンド") + "データを開く"

                .Filter = If(ExeMode = 3, "リプレー", "サスペンド") + "データ (*.zip)|*.zip"
                .FilterIndex = 1
                .RestoreDirectory = True
                .CheckFileExists = True
                If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                    RePlay = False
                    Exit Function
                End If
            End With
            '指定されたファイル名を記憶しておく
            ClickDBFn = ReadDlg.FileName
            ReadPath = TmpFolder
            Try
                If Directory.Exists(TmpFolder) Then
                    Directory.Delete(TmpFolder, True)
                End If
                Directory.CreateDirectory(TmpFolder)
                System.IO.Compression.ZipFile.ExtractToDirectory(ClickDBFn, ReadPath)
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message, "ファイルエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' An empty ReadPath makes every later check fail, which leads straight back to the
                ' dialog.
                ReadPath = ""
            End Try
        ElseIf Rd = Windows.Forms.DialogResult.No Then
            '########################
            '新バージョン
            Dim ReadDlg As New FolderBrowserDialog
            With ReadDlg
                .Description = "フォルダを選択してください。"
                .RootFolder = Environment.SpecialFolder.Desktop
                .ShowNewFolderButton = False
                If .ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    RePlay = False
                    Exit Function
                End If
            End With
            ReadPath = ReadDlg.SelectedPath
        Else
            RePlay = False
            Exit Function
        End If
        '#######################

        '旧バージョンのAceからのファイルの時に変換する。

        Dim ExistsNewGameData As Boolean
        ExistsNewGameData = False
        ' Only replay mode tries conversion. ConvertFromAce may redirect ReadPath to the scratch
        ' folder.
        If "" <> ReadPath AndAlso 3 = ExeMode Then
            ConvertFromAce(ReadPath, TmpFolder)
        End If

        If "" <> ReadPath AndAlso File.Exists(Path.Combine(ReadPath, "WindmillData.mdb")) Then
            If File.Exists(Path.Combine(ReadPath, ClickLog)) Then
                XlsCrt.ReadBook(Path.Combine(ReadPath, ClickLog))
                XlsCrt.SheetNo = 0
                Dim DataFlag As Integer = 0
                ' A missing or non-numeric flag is treated as 0.
                If Not Integer.TryParse(XlsCrt.Cell("A1", 10, 1).Str, DataFlag) Then DataFlag = 0
                XlsCrt.CloseBook(False)
                ' When bit 8 of the flag is set, the data is refused with a version warning.
                If 0 = (DataFlag And &H8) Then
                    For Each st As String In Directory.EnumerateFiles(ReadPath, "StartData*", SearchOption.TopDirectoryOnly)
                        ' The game number is whatever remains of the file name after StartFile is
                        ' removed. The first number that has a matching GameData or SuspendData
                        ' workbook stays in LastGameNo for use after READOK.
                        If Integer.TryParse(Path.GetFileNameWithoutExtension(st).Replace(StartFile, ""), LastGameNo) Then
                            If File.Exists(Path.Combine(ReadPath, If(3 = ExeMode, "GameData", "SuspendData") + LastGameNo.ToString + ".xls")) Then
                                ExistsNewGameData = True
                                Exit For
                            End If
                        End If
                    Next

                    If Not ExistsNewGameData Then
                        ' The OK/Cancel answer is not read; either way control returns to the
                        ' dialog.
                        MessageBox.Show(Me, ReadPath + Environment.NewLine + "ファイルが見つかりません。", "データファイル読込み", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    Else
                        Dim tmpDs As New DataSet
                        Dim GameTable As String = "Game"

                        ' Data is accepted only when the tournament-name query returns a first row
                        ' whose name is not null.
                        If Get_DataSet(ConnStr + Path.Combine(ReadPath, "WindmillData.mdb"), "SELECT 大会名 FROM 大会名", GameTable, tmpDs) Then
                            If 0 < tmpDs.Tables(GameTable).Rows.Count Then
                                If Not IsDBNull(tmpDs.Tables(GameTable).Rows(0).Item("大会名")) Then
                                    '正常終了
                                    GoTo READOK
                                End If
                            End If
                        End If
                        MessageBox.Show(Me, "大会名が確認できません。", "データベースエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    MessageBox.Show(Me, "新しいバージョンの試合データでは" + If(3 = ExeMode, "リプレー", "再開") + "できません。" + Environment.NewLine _
                        + "プログラムを最新版に更新してください。", "データバージョン情報", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End If
        ' A missing database or click log reaches this jump without any message.
        GoTo REEPLAY

READOK:
        '###########################
        Dim DiCol As IEnumerable(Of String) = Directory.EnumerateFiles(LogPath, "*", SearchOption.TopDirectoryOnly)
        ' Only top-level files in LogPath are deleted. The Zip subfolder, which ReadPath may point
        ' into, survives until the end of loading.
        For Each st As String In DiCol
            File.Delete(st)
        Next
        Windmill = Path.Combine(ReadPath, "WindmillData.mdb")

        If Not OpenDB(Windmill) Then
            '###########################
            Windmill = ""
            MessageBox.Show(Me, "Windmillのデータを読込みできません。", "ファイルエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            '###########################
            RePlay = False
            Exit Function
        End If

        ' The click log is copied after the purge above, so the new copy is not removed by it.
        File.Copy(Path.Combine(ReadPath, ClickLog), Path.Combine(LogPath, ClickLog), True)

        GameInfo.Page1_Clear()
        GameInfo.Page2_Clear()
        GameInfo.TextBox1.BackColor = SystemColors.Control

        XlsCrt.ReadBook(Path.Combine(ReadPath, If(3 = ExeMode, "GameData", "SuspendData") + LastGameNo.ToString + ".xls"))

        XlsCrt.SheetNo = XlsCrt.SheetNo2("試合情報")

        GameNo = LastGameNo
        GameNoCombo.Text = GameNo.ToString
        GameInfo.TextBox1.Text = GameNo.ToString

        MaskLabel.Visible = True
        MaskLabel.TextAlign = ContentAlignment.MiddleLeft

        GameInfo.ComboBox3.Text = XlsCrt.Cell("A1", 12, 1).Str
        GameInfo.ComboBox4.Text = XlsCrt.Cell("A1", 13, 1).Str
        GameInfo.ComboBox5.Text = XlsCrt.Cell("A1", 14, 1).Str
        GameInfo.ComboBox6.Text = XlsCrt.Cell("A1", 15, 1).Str
        GameInfo.ComboBox7.Text = XlsCrt.Cell("A1", 16, 1).Str
        GameInfo.ComboBox8.Text = XlsCrt.Cell("A1", 17, 1).Str
        GameInfo.ComboBox9.Text = XlsCrt.Cell("A1", 18, 1).Str
        GameInfo.ComboBox10.Text = XlsCrt.Cell("A1", 19, 1).Str

        GameInfo.ComboBox1.Text = XlsCrt.Cell("A1", 3, 1).Str
        GameInfo.ComboBox2.Text = XlsCrt.Cell("A1", 5, 1).Str
        GameInfo.ComboBox11.Text = XlsCrt.Cell("A1", 4, 1).Str
        GameInfo.TextBox2.Text = XlsCrt.Cell("A1", 2, 1).Str
        ' This block always runs.
        If True Then
            '------------
            '2006/4/16
            '------------
            GameInfo.Label26.Text = Tie_Break(0).ToString
            GameInfo.Label27.Text = XlsCrt.Cell("A1", 1, 1).Str
            GameInfo.ComboBox12.Text = XlsCrt.Cell("A1", 20, 1).Str
            GameInfo.Team0Label.Text = XlsCrt.Cell("A1", 10, 1).Long.ToString
            GameInfo.Team1Label.Text = XlsCrt.Cell("A1", 11, 1).Long.ToString
        End If
        If 1 = ExeMode Then
            StartTime = Date.Parse(XlsCrt.Cell("A1", 6, 1).Str)
            GameInfo.Label28.Text = Format(StartTime, "H:mm")
            ' In ExeMode 1 the game clock resumes from the saved values. Interval0 is the time
            ' elapsed since the saved moment plus the saved interval. For example, a saved 14:00
            ' and 0:45 with a rounded now of 14:30 give 1:15.
            Interval0 = Round_Time(Now).Subtract(Date.Parse(XlsCrt.Cell("A1", 7, 1).Str))
            Interval0 = Interval0.Add(TimeSpan.Parse(XlsCrt.Cell("A1", 8, 1).Str))
            GameInfo.Label29.Text = ""
            GameInfo.Label30.Text = ""
            GameInfo.Label31.Text = ""
        Else
            GameInfo.Label28.Text = XlsCrt.Cell("A1", 6, 1).Str
            GameInfo.Label29.Text = XlsCrt.Cell("A1", 7, 1).Str
            GameInfo.Label30.Text = XlsCrt.Cell("A1", 8, 1).Str
            GameInfo.Label31.Text = XlsCrt.Cell("A1", 9, 1).Str
        End If

        XlsCrt.SheetNo = XlsCrt.SheetNo2("画面")

        Dim InningNo As Integer = 0
        If 1 = ExeMode Then
            ' Only ExeMode 1 restores the saved inning numbers for the live report and the
            ' play-by-play. Other modes start both at 0.
            InningNo = XlsCrt.Cell("A1", 1, 7).Long
        End If
        Create_LiveReports(-1, InningNo)

        If 1 = ExeMode Then
            InningNo = XlsCrt.Cell("A1", 1, 10).Long
        Else
            InningNo = 0
        End If
        PlayByPlayWr(-1, InningNo)

        ' Bits 0 and 1 of this setting select the Japanese and English P menus. Bits 3 and 4,
        ' reached by dividing by 8, select the L menus. For example, a value of 10 checks English
        ' P and Japanese L.
        Dim tmp As Integer = XlsCrt.Cell("A1", 1, 8).Long And &H3    'Mask 11
        MenuJapaneseP.Checked = 0 <> (tmp And &H1)
        MenuEnglishP.Checked = 0 <> (tmp And &H2)

        tmp = (XlsCrt.Cell("A1", 1, 8).Long \ 8) And &H3    'Mask 11
        MenuJapaneseL.Checked = 0 <> (tmp And &H1)
        MenuEnglishL.Checked = 0 <> (tmp And &H2)
        MnuPaperA4V.Checked = 0 <> XlsCrt.Cell("A1", 1, 9).Long
        ' The two paper options are kept opposite: a nonzero cell checks A4V, and A4H gets the
        ' reverse.
        MnuPaperA4H.Checked = Not MnuPaperA4V.Checked

        XlsCrt.SheetNo = XlsCrt.SheetNo2("速報")

        GameInfo.TextBox00.Text = XlsCrt.Cell("A1", 10, 1).Str.Replace(vbLf, "")
        ' Stored LF line breaks are widened to CRLF so multi-line text boxes show them. The first
        ' box drops them instead.
        GameInfo.TextBox01.Text = XlsCrt.Cell("A1", 11, 1).Str.Replace(vbLf, vbCrLf)
        GameInfo.TextBox02.Text = XlsCrt.Cell("A1", 31, 1).Str.Replace(vbLf, vbCrLf)
        XlsCrt.CloseBook(False)

        XlsCrt.ReadBook(Path.Combine(ReadPath, StartFile + LastGameNo.ToString + ".xls"))

        Dim TeamName() As String = {"先攻", "後攻"}
        For Team As Integer = TeamName.GetLowerBound(0) To TeamName.GetUpperBound(0)
            XlsCrt.SheetNo = XlsCrt.SheetNo2(TeamName(Team))
            ' Both arrays are sized from the player count in cell (0,2). ReDim treats that count
            ' as the upper bound, so there are count+1 rows.
            ReDim PName(Team)(XlsCrt.Cell("A1", 0, 2).Long, 4)
            ReDim Batting(Team)(XlsCrt.Cell("A1", 0, 2).Long, 4)
            Dim PBase(PName(Team).GetUpperBound(0)) As String
            Dim UN(PName(Team).GetUpperBound(0)) As String
            For Lp As Integer = 0 To PName(Team).GetUpperBound(0)
                Dim Lp2 As Integer = 0
                For Lp2 = 0 To PName(Team).GetUpperBound(1) - 1
                    PName(Team)(Lp, Lp2) = XlsCrt.Cell("A1", Lp2 + 7, Lp + 1).Str
                Next
                ' After the inner For ends, Lp2 equals 4, the upper bound. So this line reads cell
                ' 11 into Batting, and the next line reads cell 12 into the last PName slot.
                Batting(Team)(Lp, 0) = XlsCrt.Cell("A1", Lp2 + 7, Lp + 1).Long
                PName(Team)(Lp, Lp2) = XlsCrt.Cell("A1", Lp2 + 8, Lp + 1).Str
                ' PBase and UN copy cells 7 and 9 (the same values as PName columns 0 and 2) to
                ' fill the drop-down lists.
                PBase(Lp) = XlsCrt.Cell("A1", 7, Lp + 1).Str
                UN(Lp) = XlsCrt.Cell("A1", 9, Lp + 1).Str
            Next
            TeamC(Team).Enabled = True
            ' Cell (0,1) holds the team number that CreateStartData also uses in its player query.
            TeamC(Team).SelectedIndex = XlsCrt.Cell("A1", 0, 1).Long
            ' PlayerC is filled using UNCombo's column bound, so both grids need the same column
            ' count.
            For Lp As Integer = 0 To UNCombo.GetUpperBound(1)
                UNCombo(Team, Lp).Items.AddRange(UN)
                PlayerC(Team, Lp).Items.AddRange(PBase)
            Next
            PlayerC(Team, PlayerC.GetUpperBound(1)).Items.Add("")
            For Lp1 As Integer = 0 To PositionT.GetUpperBound(1)
                PositionT(Team, Lp1).Text = XlsCrt.Cell("A1", 3, Lp1 + 1).Str
                ' An empty position leaves the number list unselected; otherwise cell 4 gives the
                ' list index.
                UNCombo(Team, Lp1).SelectedIndex = If("" = PositionT(Team, Lp1).Text, -1, XlsCrt.Cell("A1", 4, Lp1 + 1).Long)
            Next
        Next
        XlsCrt.CloseBook(False)
        Label118.Visible = True
        Label119.Visible = True

        ' The scratch folder is removed only after every read from ReadPath is done, because
        ' ReadPath may lie inside it.
        If Directory.Exists(Path.Combine(LogPath, "Zip")) Then _
            Directory.Delete(Path.Combine(LogPath, "Zip"), True)
        ' The game number box turns Aquamarine on success, replacing the plain Control colour set
        ' before loading began.
        GameInfo.TextBox1.BackColor = Color.Aquamarine
        RePlay = True
    End Function

    ''' <summary>
    ''' Runs only when the folder has no click log. It builds the click log, start data and game
    ''' data inside desFolder, then points ReadFolder there. If any condition below fails,
    ''' ReadFolder is left unchanged and nothing is built.
    ''' </summary>
    Private Sub ConvertFromAce(ByRef ReadFolder As String, ByVal desFolder As String)
        If Not File.Exists(Path.Combine(ReadFolder, ClickLog)) Then
            Dim Files As Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(ReadFolder, FileIO.SearchOption.SearchTopLevelOnly, New String() {"*.mdb"})
            ' Conversion needs exactly one .mdb and exactly one ClickLog*.csv. The text after
            ' ClickLog in that csv's name is the game number, and a StartFile csv with the same
            ' number must also exist.
            If 1 = Files.Count Then
                Dim ClickLogs As Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(ReadFolder, FileIO.SearchOption.SearchTopLevelOnly, New String() {"ClickLog*.csv"})
                If 1 = ClickLogs.Count Then
                    Dim gNo As String = Path.GetFileNameWithoutExtension(ClickLogs(0)).Replace("ClickLog", "")
                    If File.Exists(Path.Combine(ReadFolder, StartFile + gNo + ".csv")) Then
                        Try
                            ' A failed copy is ignored, so the steps below then work with whatever
                            ' database is already at the destination.
                            File.Copy(Files(0), Path.Combine(desFolder, "WindmillData.mdb"), True)
                        Catch ex As Exception

                        End Try

                        ' gDate carries default values through the three steps. CreateStartData
                        ' overwrites elements 5 and 6 with the two team numbers.
                        Dim gDate() As String = {"2020/4/1", "0:00", "0:00", "0:00", "0:00", "0", "0"}

                        'ClickLog.csv の生成・変換
                        CreateClickLog(ClickLogs(0), Path.Combine(desFolder, ClickLog), gDate)
                        'StartData.xls の生成・変換
                        CreateStartData(Path.Combine(desFolder, "WindmillData.mdb"), Path.Combine(ReadFolder, StartFile + gNo + ".csv"), Path.Combine(desFolder, "temp.xls"), gNo, gDate)
                        'GameData.xls の生成・変換
                        CreateGameData(Path.Combine(desFolder, "WindmillData.mdb"), Path.Combine(desFolder, "GameData" + gNo + ".xls"), Path.Combine(desFolder, "temp.xls"), gNo, gDate)
                        ReadFolder = desFolder
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub CreateStartData(ByVal mdbPath As String, ByVal CsvPath As String, ByVal xlsPath As String, ByVal GameNo As String, ByRef gDate() As String)
        Dim StartPath As String = My.Application.Info.Title + ".Start.xls"

        ' The resource name is the application title plus .Start.xls; a missing resource gives a
        ' null stream.
        Dim ResStream As Stream = Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(StartPath)

        XlsCrt.OpenBookEmbed(xlsPath, ResStream)

        XlsCrt.SheetNo = 0

        Dim stt As New IO.StreamReader(CsvPath, System.Text.Encoding.UTF8)
        Try
        ' A header with fewer than four fields throws; the Finally block still closes the reader.
        Dim Buf() As String = stt.ReadLine.Split(","c)

        If Buf(2) <> "OrderList" OrElse "0" <> Buf(3) Then
            MessageBox.Show(Me, "読込みできません。", "打順表エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            stt.Close()
            XlsCrt.CloseBook(False)
            Exit Sub
        End If

        Dim PlyCount(1, 1) As Integer

        Dim TeamNo As Integer = 0

        Dim LpRow As Integer = 1
        Do Until stt.EndOfStream = True
            Buf = stt.ReadLine.Split(","c)

            Select Case LpRow
                    'GameNo での区切り
                Case 1
                    If 3 > Buf.Length OrElse GameNo <> Buf(2) Then
                        '試合Noが異なったら終わり
                        Exit Do
                    End If
                    'Team Name
                Case 2, 7
                    If 3 > Buf.Length Then
                        Exit Do
                    End If
                    ' Buf(0) selects the sheet: 0 gives the first-batting sheet and any other
                    ' value the second. Buf(1), the team number, goes to cell (0,1) and to gDate(5
                    ' + TeamNo).
                    TeamNo = Integer.Parse(Buf(0))
                    XlsCrt.SheetNo = XlsCrt.SheetNo2(If(TeamNo = 0, "先攻", "後攻"))
                    XlsCrt.Cell("A1", 0, 1).Long = Integer.Parse(Buf(1))
                    gDate(5 + TeamNo) = Buf(1)
                    'UN and Name
                Case 5, 10
                    Dim RowCount As Integer = Buf.Length

                    ' These lines must have 9 or 10 fields; a 10-field line fills positions 1 to
                    ' 10.
                    If 9 <> RowCount AndAlso 10 <> RowCount Then
                        Exit Do
                    End If

                    PlyCount(TeamNo, 0) = RowCount
                    For Lp As Integer = 1 To RowCount
                        ' Integer.Parse throws on a non-numeric field.
                        XlsCrt.Cell("A1", 4, Lp).Long = Integer.Parse(Buf(Lp - 1))
                    Next
                Case 6, 11
                    Dim RowCount As Integer = Buf.Length

                    If 9 <> RowCount AndAlso 10 <> RowCount Then
                        Exit Do
                    End If

                    PlyCount(TeamNo, 0) = RowCount
                    For Lp As Integer = 1 To RowCount
                        XlsCrt.Cell("A1", 3, Lp).Str = Buf(Lp - 1)
                    Next
                    'Players Name And Other
                Case 3, 4, 8, 9
                    Dim RowCount As Integer = Buf.Length
                    Dim w0 As Integer = If(3 = LpRow Or 8 = LpRow, 7, 9)

                    If 30 < RowCount Then
                        Exit Do
                    End If

                    PlyCount(TeamNo, 1) = RowCount
                    XlsCrt.Cell("A1", 0, 2).Long = RowCount
                    For Lp As Integer = 1 To RowCount
                        XlsCrt.Cell("A1", w0, Lp).Str = Buf(Lp - 1)
                    Next
            End Select
            LpRow += 1
        Loop
        stt.Close()
        If 11 <= LpRow Then
            Dim Lp As Integer = 0
            Do
                XlsCrt.SheetNo = XlsCrt.SheetNo2(If(Lp = 0, "先攻", "後攻"))
                Dim LookUp As Integer = XlsCrt.Cell("A1", 0, 1).Long

                Dim SqlStr As String = "PLAYER"
                Dim tmpDs As New DataSet
                ' Players are fetched for the team number in cell (0,1), ordered by numeric
                ' uniform number. A failed query closes the workbook without saving.
                If Not Get_DataSet(ConnStr + mdbPath, "SELECT 背番号,仮名,FirstName,LastName FROM 選手 WHERE チーム番号 = " + LookUp.ToString + " ORDER BY VAL(背番号)", SqlStr, tmpDs) Then
                    XlsCrt.CloseBook(False)
                    Exit Sub
                End If

                Dim tmpTbl As DataTable = tmpDs.Tables(SqlStr)
                For LpPly As Integer = 1 To PlyCount(Lp, 1)
                    Dim UN As String = XlsCrt.Cell("A1", 9, LpPly).Str
                    ' Single quotes are doubled so the uniform number can sit inside the
                    ' DataTable.Select string literal.
                    Dim res() As DataRow = tmpTbl.Select("背番号='" + UN.Replace("'", "''") + "'")
                    If 0 < res.Count Then
                        If Not IsDBNull(res(0).Item(1)) Then
                            XlsCrt.Cell("A1", 10, LpPly).Str = res(0).Item(1).ToString
                        End If
                        ' First and last names are joined with a space and then trimmed, so a row
                        ' with only a first name leaves no trailing space. A row with neither name
                        ' leaves cell 12 untouched.
                        Dim PlName As String = ""
                        If Not IsDBNull(res(0).Item(2)) Then
                            PlName = res(0).Item(2).ToString + " "
                        End If
                        If Not IsDBNull(res(0).Item(3)) Then
                            PlName += res(0).Item(3).ToString
                        End If
                        If "" <> PlName Then
                            XlsCrt.Cell("A1", 12, LpPly).Str = PlName.Trim
                        End If
                    End If
                Next
                tmpTbl = Nothing

                Lp += 1
            Loop Until 2 <= Lp
            XlsCrt.CloseBook(True)
        Else
            XlsCrt.CloseBook(False)
        End If
        Finally
            ' Closing here also covers the early exits and any exception raised while reading.
            stt.Close()
        End Try
    End Sub

End Class
