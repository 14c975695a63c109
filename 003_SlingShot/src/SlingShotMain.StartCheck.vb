' Starts a game from the lineup on the form and checks lineups and edited positions. Start_Exec
' checks the game number and both orders, then prepares the log folder. It resets the inning,
' runner, batter and position state, then calls ReadIndex for each team. ReadIndex turns the order
' grid into PlayerIndex mappings, adds order rows and records changes at positions 1 and 2 through
' P_C. Start_Exec then writes the pre-game lineup into a workbook built from an embedded template.
' B_Check0 and B_Check1 test an array of edited "first,second" entries against OldPosition, the
' second more strictly, and return False at the first broken rule.
Option Compare Text
Option Strict On

Imports System.IO
Imports System.Math
Imports SlingShot.My
Imports System.Reflection

Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form

#Region "// ゲーム開始処理 //"
    ''' <summary>
    ''' The steps run in a fixed order: validation and confirmation, then state resets, then
    ''' ReadIndex, then play-by-play and inning setup, then the start workbook. An early Exit Sub
    ''' leaves every later step undone. With ExeMode 3 the confirmation, log cleanup, start time and
    ''' click log are skipped, and GameEnd stays disabled.
    ''' </summary>
    Private Sub Start_Exec(ByVal tCount As Integer)
        ' A game number below 1 stops the start before any state is touched.
        If 1 > GameNo Then
            MessageBox.Show(Me, "試合番号を設定してください", "SlingShot", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        TableLayoutPanel18.Visible = ((DataVer And R2023) <> 0)
        TRButtonA1.CtmEnabled = False
        TRButtonA2.CtmEnabled = False
        OutLabel.Visible = False
        OutLabel.Text = "●"
        ReDim InnData(3)
        ' P_C holds the player last recorded at positions 1 and 2 for each team. The value -2
        ' matches no player index and not the -1 used for an empty slot, so the first ReadIndex
        ' records both positions.
        ReDim P_C(1, 2)
        For i As Integer = 0 To 1
            P_C(i, 0) = -2
            P_C(i, 1) = -2
            P_C(i, 2) = -2
        Next
        ' A False result from OrderCheck for 2 or 3 aborts before any confirmation or file work.
        For i As Integer = 2 To 3
            If Not OrderCheck(i, 1) Then Exit Sub
        Next
        If ExeMode <> 3 Then
            If MessageBox.Show(Me, "試合開始です。" & Environment.NewLine &
                               "よろしいですね？",
                               "SlingShot",
                               MessageBoxButtons.OKCancel,
                               MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then Exit Sub
        End If

        If ExeMode <> 3 Then
            ' Only .xls files directly in LogPath are removed; subfolders and other files stay.
            If Directory.Exists(LogPath) Then
                For Each sFile As String In Directory.EnumerateFiles(LogPath, "*.xls", SearchOption.TopDirectoryOnly)
                    File.Delete(sFile)
                Next
            Else
                Directory.CreateDirectory(LogPath)
            End If
        End If
        LeftHand(0).Enabled = True
        LeftHand(1).Enabled = True
        TableLayoutPanel14.Enabled = True
        TableLayoutPanel15.Enabled = True
        setLabelHint()
        If ExeMode <> 3 Then
            StartTime = Round_Time(Now)
            GameInfo.Label27.Text = Format(StartTime, "yyyy/M/d")
            GameInfo.Label28.Text = StartTime.ToString
            GameInfo.Label29.Text = ""
            GameInfo.Label30.Text = ""
            GameInfo.Label31.Text = ""
            ' StartTime minus itself is a zero TimeSpan, so the interval starts at zero.
            Interval0 = StartTime.Subtract(StartTime)
        End If
        ReDim PitchRow(1)
        Excel_Create(ExcelFile0)
        GameInfo.Page2_Clear()
        ' Mode0 0 or 1 picks the team with value 2 clear, so ReadIndex also adds order rows and
        ' records positions 1 and 2.
        For i As Integer = 0 To 1
            ReadIndex(i, 1)
        Next

        Label1.Visible = True
        Label2.Visible = True
        Label3.Visible = True
        Label4.Visible = True
        Label5.Visible = True
        Label6.Visible = True
        Label7.Visible = True
        Label8.Visible = True
        Label9.Visible = True

        SubForm.GroupBox1.Enabled = True
        SubForm.GroupBox2.Enabled = True
        TableLayoutPanel4.Enabled = True
        TableLayoutPanel1.Enabled = True
        TableLayoutPanel2.Enabled = True
        TableLayoutPanel3.Enabled = True

        TRButtonA1.CtmEnabled = False
        TRButtonA2.CtmEnabled = False

        GameStart.Enabled = False
        GameStop.Text = "中断(&X)"
        GameStop.Enabled = True
        GameEnd.Enabled = (ExeMode <> 3)
        Label118.Visible = True
        Label119.Visible = True

        Label29.TextAlign = ContentAlignment.MiddleLeft
        Label30.TextAlign = ContentAlignment.MiddleLeft
        MaskLabel.Visible = True
        MnuJDL.Enabled = False

        ' The inning counters and runner and batter labels are reset here, before InningStart runs
        ' further down.
        InningCt = -1
        InningTB = 1
        PointClear()
        Runner01.Text = ""
        Runner02.Text = ""
        Runner03.Text = ""
        Runner11.Text = ""
        Runner12.Text = ""
        Runner13.Text = ""

        PictBatter(0).Visible = False
        PictBatter(1).Visible = False
        Batter0.Text = "1"
        Batter1.Text = "1"
        Game = True

        SubForm.TableLayoutPanel1.Enabled = True

        ' Each team's extra combo is shown only when it has a selection, and its text is saved in
        ' StartFP either way.
        ComboBox09.Visible = 0 <= ComboBox09.SelectedIndex
        StartFP(0) = ComboBox09.Text
        ComboBox19.Visible = 0 <= ComboBox19.SelectedIndex
        StartFP(1) = ComboBox19.Text

        RestorePosition(0, -1)
        RestorePosition(1, -1)

        FP_Inning = -2
        ReDim DPNo(1)
        DPNo(0) = -1
        DPNo(1) = -1
        ' Copies every position cell into Order_Posi. DPNo gets the last order row whose text is
        ' DP, or -1 when none. FP keeps the final row's position text and selected player text.
        For i As Integer = PositionT.GetLowerBound(0) To PositionT.GetUpperBound(0)
            For k As Integer = PositionT.GetLowerBound(1) To PositionT.GetUpperBound(1)
                Order_Posi(i, k) = PositionT(i, k).Text
                If "DP" = Order_Posi(i, k) Then
                    DPNo(i) = k
                End If
            Next
            FP(i, 0) = Order_Posi(i, PositionT.GetUpperBound(1))
            FP(i, 1) = UNCombo(i, UNCombo.GetUpperBound(1)).Text
        Next

        Trans_Excel1(0)
        PlayIndex = 0
        Create_PlayByPlay(True, 0, 0, 0, "", "")
        If ExeMode <> 3 Then
            OPEN_ClickLog("")
        End If
        XlsCrt.SelectBook(BookID(0))
        InningStart(False)
        iNextEchange(False)
        TableLayoutPanel12.Enabled = True

        Dim mDiff() As String = {}
        With My.Application.Info.Version
            mDiff = {.Major.ToString.PadLeft(2, "0"c) &
                     .Minor.ToString.PadLeft(2, "0"c) &
                     .Build.ToString.PadLeft(2, "0"c) &
                     .Revision.ToString.PadLeft(2, "0"c),
                     GameInfo.NumericUpDown1.Value.ToString,
                     (60 * GameInfo.NumericUpDown1.Value).ToString,
                     DataVer.ToString, "0", "0",
                     Tie_Break(0).ToString,
                     Tie_Break(1).ToString,
                     Tie_Break(2).ToString}
        End With
        XUndone(0, PlayIndex, "試合開始", 98, Get_BPLocation * 1024, mDiff, True)
        Create_PlayByPlay(True, 1, PlayIndex, 0, "", "")
        Create_PlayByPlay(False, 1, PlayIndex, 0, "", "")
        ReDim EditFlag(1)
        EditFlag(0) = True
        EditFlag(1) = True
        Exit_Order(0)
        Exit_Order(1)
        MnuBRSetting.Enabled = True

        ' Any earlier start workbook for this game number is deleted first. A failure shows a
        ' warning and ends the start here, after the game state above is already set.
        Try
            File.Delete(Path.Combine(LogPath, StartFile & GameNo.ToString & ".xls"))
        Catch ex As SystemException
            MessageBox.Show(Me, ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
        Dim bk As String = Path.Combine(LogPath, StartFile & GameNo.ToString & ".xls")
        Dim st As String = My.Application.Info.Title & ".Start.xls"
        Dim ass As Assembly = Assembly.GetExecutingAssembly()
        Dim mStream As Stream = ass.GetManifestResourceStream(st)        'テンプレートファイルが埋め込まれているマニフェストリソース名
        XlsCrt.OpenBookEmbedEx(bk, mStream, BookID(4))

        '開始前のデータを入れる
        Dim tNames() As String = {"先攻", "後攻"}
        ' Sheet 先攻 takes team 0 and 後攻 team 1.
        For t As Integer = tNames.GetLowerBound(0) To tNames.GetUpperBound(0)
            XlsCrt.SheetNo = XlsCrt.SheetNo2(tNames(t))
            XlsCrt.Cell("A1", 0, 1).Long = TeamC(t).SelectedIndex
            XlsCrt.Cell("A1", 0, 2).Long = PName(t).GetUpperBound(0)
            For j As Integer = PositionT.GetLowerBound(1) To PositionT.GetUpperBound(1)
                XlsCrt.Cell("A1", 3, j + 1).Str = PositionT(t, j).Text
                XlsCrt.Cell("A1", 4, j + 1).Long = UNCombo(t, j).SelectedIndex
            Next
            ' After the inner For ends, k equals the last name column. E.g. with an upper bound of
            ' 3, columns 0–2 go to offsets 7–9, Batting column 0 to offset 10 and name column 3 to
            ' offset 11.
            For m As Integer = PName(t).GetLowerBound(0) To PName(t).GetUpperBound(0)
                Dim k As Integer = 0
                For k = PName(t).GetLowerBound(1) To PName(t).GetUpperBound(1) - 1
                    XlsCrt.Cell("A1", k + 7, m + 1).Str = PName(t)(m, k)
                Next
                XlsCrt.Cell("A1", k + 7, m + 1).Long = Batting(t)(m, 0)
                XlsCrt.Cell("A1", k + 8, m + 1).Str = PName(t)(m, k)
            Next
        Next
        ' The book is closed before its resource stream, and book 0 is selected again so later
        ' writes go to the main log.
        XlsCrt.CloseBookEx(True, BookID(4))
        mStream.Close()
        XlsCrt.SelectBook(BookID(0))
        SetLabelText(0, tCount)

        ' Only ExeMode 0 starts the one-second timer, and its first tick fires at once.
        If ExeMode = 0 Then
            SetLabelText(2, 1)
            mTimer.Change(0, 1000)
        End If
        ' An Increment of 0 makes the NumericUpDown arrows leave the value unchanged while the
        ' game runs.
        GameInfo.NumericUpDown1.Increment = 0
    End Sub
#End Region

#Region "// 試合開始時打順チェック //"
    ''' <summary>
    ''' Checks one team's order grid and returns a bit set of problems, 0 when valid. Index is bit 0
    ''' of Mode0, and a Mode0 with value 2 set skips adding rows. Mode 1 adds the position-code and
    ''' duplicate-position checks. PlayerIndex columns 2 and 3 are written even when errors are
    ''' found; the rest only on success.
    ''' </summary>
    Private Function ReadIndex(ByVal Mode0 As Integer, ByVal Mode As Integer) As Integer
        Dim ErrorM As Integer = 0
        Dim Index As Integer = (Mode0 And 1)
        Dim Pitcher3 As Boolean = False
        Dim UN_Pitchers As Integer = 0
        ' P チェック
        If ("" = PositionT(Index, PositionT.GetUpperBound(1)).Text) Xor (UNCombo(Index, UNCombo.GetUpperBound(1)).SelectedIndex < 0) Then
            ErrorM = ErrorM Or 1
        End If
        ' 下段 P
        If (0 <= UNCombo(Index, UNCombo.GetUpperBound(1)).SelectedIndex AndAlso PositionT(Index, PositionT.GetUpperBound(1)).Text Like "[!1-9]") Then
            ErrorM = ErrorM Or 2
        End If
        ' For the other rows, bit 4 marks a code that is neither 1–9 nor DP/OP (Mode 1 only). Bit
        ' 8 marks DP/OP with no final-row player, and bit 16 a second DP/OP. The inner loop
        ' compares each row with every later row, final row included. It sets 32 for the same
        ' player and, in Mode 1, 64 for the same position; two empty selections, both -1, count as
        ' the same player.
        For i As Integer = UNCombo.GetLowerBound(1) To UNCombo.GetUpperBound(1) - 1
            If UNCombo(Index, i).SelectedIndex < 0 Then ErrorM = ErrorM Or 1
            If ("" = PositionT(Index, i).Text) Then ErrorM = ErrorM Or 1
            If (1 = Mode) Then
                If Not PositionT(Index, i).Text Like "[1-9]" AndAlso Not PositionT(Index, i).Text Like "[DO]P" Then ErrorM = ErrorM Or 4
            End If
            If PositionT(Index, i).Text Like "[DO]P" Then
                If UNCombo(Index, UNCombo.GetUpperBound(1)).SelectedIndex < 0 Then ErrorM = ErrorM Or 8
                UN_Pitchers += 1
                If 1 < UN_Pitchers Then
                    ErrorM = ErrorM Or 16
                End If
            End If
            For ii As Integer = i + 1 To UNCombo.GetUpperBound(1)
                If (UNCombo(Index, i).SelectedIndex = UNCombo(Index, ii).SelectedIndex) Then ErrorM = ErrorM Or 32
                If (1 = Mode) AndAlso (PositionT(Index, i).Text = PositionT(Index, ii).Text) Then ErrorM = ErrorM Or 64
            Next
        Next
        If (1 = Mode) Then
            ' With a DP or OP row, ten position slots are cleared to -1, otherwise nine.
            For i As Integer = 1 To If(0 < UN_Pitchers, 10, 9)
                PlayerIndex(Index, i, 2) = -1
            Next
        End If
        Dim U_No As Integer
        ' A row whose text parses as an integer maps that position number to its player in column
        ' 2, with Batting column 3 in column 3. E.g. text "6" with player 12 sets
        ' PlayerIndex(Index, 6, 2) to 12. Position 1 is also copied to slot 0 using Batting column
        ' 4. DP and OP rows do not parse and are skipped.
        For i As Integer = 1 To If(0 < UN_Pitchers, 10, 9)
            If Integer.TryParse(PositionT(Index, i - 1).Text, U_No) Then
                PlayerIndex(Index, U_No, 2) = UNCombo(Index, i - 1).SelectedIndex
                If 0 > PlayerIndex(Index, U_No, 2) Then
                    ErrorM = ErrorM Or 1
                Else
                    PlayerIndex(Index, U_No, 3) = Batting(Index)(PlayerIndex(Index, U_No, 2), 3)
                End If
                If 1 = U_No Then
                    PlayerIndex(Index, 0, 2) = PlayerIndex(Index, U_No, 2)
                    If 0 <= PlayerIndex(Index, 0, 2) Then PlayerIndex(Index, 0, 3) = Batting(Index)(PlayerIndex(Index, 0, 2), 4)
                End If
            End If
        Next
        ' Any of positions 1–9 still at -1 sets bit 64.
        For i As Integer = 1 To 9
            If 0 > PlayerIndex(Index, i, 2) Then
                ErrorM = ErrorM Or 64
            End If
        Next
        If 0 < ErrorM Then
            ReadIndex = ErrorM
        Else
            ' And binds tighter than Or, so this runs when Game is True, or in Mode 1 without
            ' Mode0 value 2. A player at position 1 or 2 who differs from P_C is recorded under
            ' "0" or "1". A new position 1 player also sets LeftHand from Batting column 2 and
            ' triggers PitchCount below.
            If 1 = Mode And 0 = (Mode0 And 2) Or Game Then
                For j As Integer = 1 To 2
                    If P_C(Index, j) <> PlayerIndex(Index, j, 2) Then
                        P_C(Index, j) = PlayerIndex(Index, j, 2)
                        Record4_Add(Index, (j - 1).ToString, PName(Index)(P_C(Index, j), 2), PName(Index)(P_C(Index, j), 0))
                        If 1 = j Then
                            LeftHand(Index).Checked = (0 <> Batting(Index)(P_C(Index, 1), 2))
                            Pitcher3 = True
                        End If
                    End If
                Next
            End If
            ' Column 0 holds the player on each order row and column 1 that player's Batting
            ' column 3. Slot 10 takes UNCombo row 9 whenever that row has a player.
            For i As Integer = 1 To If(0 < UN_Pitchers, 10, 9)
                PlayerIndex(Index, i, 0) = UNCombo(Index, i - 1).SelectedIndex
                PlayerIndex(Index, i, 1) = Batting(Index)(PlayerIndex(Index, i, 0), 3)
            Next
            PlayerIndex(Index, 10, 0) = UNCombo(Index, 9).SelectedIndex
            If 0 <= PlayerIndex(Index, 10, 0) Then
                PlayerIndex(Index, 10, 1) = Batting(Index)(PlayerIndex(Index, 10, 0), 3)
            End If
            ' Without Mode0 value 2, each order row is added and its column 1 value is written
            ' back to Batting column 3.
            If ((Mode0 And 2) = 0) Then
                For i As Integer = 1 To If(0 < UN_Pitchers, 10, 9)
                    If 0 <= PlayerIndex(Index, i, 0) Then
                        Add_Row(Index, PName(Index)(PlayerIndex(Index, i, 0), 2), PName(Index)(PlayerIndex(Index, i, 0), 0), PName(Index)(PlayerIndex(Index, i, 0), 1), PositionT(Index, i - 1).Text, i, PlayerIndex(Index, i, 1))
                        Batting(Index)(PlayerIndex(Index, i, 0), 3) = PlayerIndex(Index, i, 1)
                    End If
                Next
                ' For each order slot k, the first position j holding the same player gets that
                ' slot's column 1 value in column 3; Exit For leaves only the inner loop.
                For k As Integer = 1 To PlayerIndex.GetUpperBound(1)
                    For j As Integer = 1 To PlayerIndex.GetUpperBound(1) - 1
                        If PlayerIndex(Index, j, 2) = PlayerIndex(Index, k, 0) Then
                            PlayerIndex(Index, j, 3) = PlayerIndex(Index, k, 1)
                            Exit For
                        End If
                    Next
                Next
                ' The position 1 player in slot 0 is added as its own row, flagged with Index Or
                ' 2.
                PlayerIndex(Index, 0, 3) = Batting(Index)(PlayerIndex(Index, 0, 2), 4)
                Add_Row(Index Or 2, PName(Index)(PlayerIndex(Index, 0, 2), 2), PName(Index)(PlayerIndex(Index, 0, 2), 0), PName(Index)(PlayerIndex(Index, 0, 2), 1), "1", 0, PlayerIndex(Index, 0, 3))
                Batting(Index)(PlayerIndex(Index, 0, 2), 4) = PlayerIndex(Index, 0, 3)
            End If
            ' PitchCount runs only when position 1 changed and TieInn is 0.
            If Pitcher3 And (0 = TieInn) Then
                'Pitcher情報記録
                PitchCount()
            End If
            ReadIndex = ErrorM
        End If
    End Function
#End Region

#Region "// ランナーが居ない場合こちら側にのみ //"
    ''' <summary>
    ''' Every entry but the last is "first,second". A bare "," keeps both old values, "x,5" replaces
    ''' both, ",5" only the second and "x," only the first. Each given field must differ from its
    ''' old value, and any other shape fails. The # in the patterns means a second field must start
    ''' with a digit.
    ''' </summary>
    Private Function B_Check0(ByVal Index As Integer, ByRef BxData() As String) As Boolean
        Dim PositionB(BxData.GetUpperBound(0), 1) As String
        Dim Runner_MA As Integer = 0
        Dim i As Integer
        For i = PositionB.GetLowerBound(0) To PositionB.GetUpperBound(0) - 1
            If "," = BxData(i) Then    'not move
                PositionB(i, 0) = OldPosition(Index)(0, i)
                PositionB(i, 1) = OldPosition(Index)(1, i)
            ElseIf BxData(i) Like "?*,#*" Then
                PositionB(i, 0) = BxData(i).Split(","c)(0)  'runner
                PositionB(i, 1) = BxData(i).Split(","c)(1)  'ML location
                If PositionB(i, 1) = OldPosition(Index)(1, i) Then
                    B_Check0 = False : Exit Function
                End If
            ElseIf BxData(i) Like ",#*" Then                'ML only
                PositionB(i, 0) = OldPosition(Index)(0, i)
                PositionB(i, 1) = BxData(i).Split(","c)(1)
                If PositionB(i, 1) = OldPosition(Index)(1, i) Then
                    B_Check0 = False : Exit Function
                End If
            ElseIf BxData(i) Like "?*," Then
                PositionB(i, 0) = BxData(i).Split(","c)(0)
                If PositionB(i, 0) = OldPosition(Index)(0, i) Then
                    B_Check0 = False : Exit Function
                End If
                PositionB(i, 1) = OldPosition(Index)(1, i)
            Else
                B_Check0 = False : Exit Function
            End If
        Next i
        ' After the loop, i is the last index. In the last entry only fields marked with @ take
        ' the new value, with the @ removed; unmarked fields keep the old one. E.g. "@H,3" with
        ' old ("1","7") gives ("H","7").
        For k As Integer = PositionB.GetLowerBound(1) To PositionB.GetUpperBound(1)
            PositionB(i, k) = BxData(i).Split(","c)(k)
            If 0 <= PositionB(i, k).IndexOf("@") Then
                PositionB(i, k) = PositionB(i, k).Replace("@", "")
            Else
                PositionB(i, k) = OldPosition(Index)(k, i)
            End If
        Next
        ' An @ edit that changes nothing is rejected.
        If (0 <= BxData(i).IndexOf("@")) AndAlso (PositionB(i, 0) = OldPosition(Index)(0, i)) AndAlso (PositionB(i, 1) = OldPosition(Index)(1, i)) Then
            B_Check0 = False : Exit Function
        End If
        ' The last entry's two fields must be both empty or both filled, and a one-character first
        ' field must be a digit 1–9.
        If ("" = PositionB(PositionB.GetUpperBound(0), 0)) Xor ("" = PositionB(PositionB.GetUpperBound(0), 1)) Then
            B_Check0 = False : Exit Function
        Else
            If ("" <> PositionB(PositionB.GetUpperBound(0), 0)) AndAlso (PositionB(PositionB.GetUpperBound(0), 0) Like "[!1-9]") Then B_Check0 = False : Exit Function
        End If
        Runner_MA = 0
        ' Every entry but the last needs both fields. At most one DP or OP is allowed, and only
        ' when the last entry has a first field. Second fields must differ across all entries.
        ' Single-character first fields other than H or R may not repeat; under Option Compare
        ' Text this ignores case, so H, R and longer codes may appear more than once.
        For i = PositionB.GetLowerBound(0) To PositionB.GetUpperBound(0) - 1
            If ("" = PositionB(i, 0)) OrElse ("" = PositionB(i, 1)) Then
                B_Check0 = False : Exit Function
            End If
            If PositionB(i, 0) Like "[DO]P" Then
                If ("" = PositionB(PositionB.GetUpperBound(0), 0)) Then
                    B_Check0 = False : Exit Function
                End If
                Runner_MA += 1
                If 1 < Runner_MA Then
                    B_Check0 = False : Exit Function
                End If
            End If
            For j As Integer = i + 1 To PositionB.GetUpperBound(0)
                If (PositionB(i, 1) = PositionB(j, 1)) Then B_Check0 = False : Exit Function
                If PositionB(i, 0) Like "[!HR]" AndAlso (PositionB(i, 0) = PositionB(j, 0)) Then B_Check0 = False : Exit Function
            Next
        Next
        B_Check0 = True
    End Function
#End Region

#Region "// ランナーが居る場合 //"
    ''' <summary>
    ''' Works like B_Check0, but an entry fails only when both fields equal the old pair, so "x,5"
    ''' may keep one of them unchanged.
    ''' </summary>
    Private Function B_Check1(ByVal Index As Integer, ByRef BxData() As String) As Boolean
        Dim PositionB(BxData.GetUpperBound(0), 1) As String
        Dim Runner_MA As Integer = 0
        Dim i As Integer
        For i = PositionB.GetLowerBound(0) To PositionB.GetUpperBound(0) - 1
            If "," = BxData(i) Then    'not move
                PositionB(i, 0) = OldPosition(Index)(0, i)
                PositionB(i, 1) = OldPosition(Index)(1, i)
            Else
                If BxData(i) Like "?*,#*" Then
                    PositionB(i, 0) = BxData(i).Split(","c)(0)  'runner
                    PositionB(i, 1) = BxData(i).Split(","c)(1)  'ML location
                ElseIf BxData(i) Like "?*," Then
                    PositionB(i, 0) = BxData(i).Split(","c)(0)
                    PositionB(i, 1) = OldPosition(Index)(1, i)
                ElseIf BxData(i) Like ",#*" Then                'ML only
                    PositionB(i, 0) = OldPosition(Index)(0, i)
                    PositionB(i, 1) = BxData(i).Split(","c)(1)
                Else
                    B_Check1 = False : Exit Function
                End If
                If (PositionB(i, 0) = OldPosition(Index)(0, i)) AndAlso (PositionB(i, 1) = OldPosition(Index)(1, i)) Then
                    B_Check1 = False : Exit Function
                End If
            End If
        Next i
        For k As Integer = PositionB.GetLowerBound(1) To PositionB.GetUpperBound(1)
            PositionB(i, k) = BxData(i).Split(","c)(k)
            If 0 <= PositionB(i, k).IndexOf("@") Then
                PositionB(i, k) = PositionB(i, k).Replace("@", "")
            Else
                PositionB(i, k) = OldPosition(Index)(k, i)
            End If
        Next
        ' Any last entry other than "," must change at least one field through @. E.g. "1,7"
        ' without @ keeps the old pair and fails.
        If (BxData(i) <> ",") AndAlso (PositionB(i, 0) = OldPosition(Index)(0, i)) AndAlso (PositionB(i, 1) = OldPosition(Index)(1, i)) Then
            B_Check1 = False : Exit Function
        End If
        If ("" = PositionB(PositionB.GetUpperBound(0), 0)) Xor ("" = PositionB(PositionB.GetUpperBound(0), 1)) Then
            B_Check1 = False : Exit Function
        Else
            If ("" <> PositionB(PositionB.GetUpperBound(0), 0)) AndAlso (PositionB(PositionB.GetUpperBound(0), 0) Like "[!1-9]") Then B_Check1 = False : Exit Function
        End If
        Runner_MA = 0
        For i = PositionB.GetLowerBound(0) To PositionB.GetUpperBound(0) - 1
            If ("" = PositionB(i, 0)) OrElse ("" = PositionB(i, 1)) Then
                B_Check1 = False : Exit Function
            End If
            ' Unlike B_Check0, every first field here must be 1–9 or DP/OP, and no two entries may
            ' share a first field.
            If Not PositionB(i, 0) Like "[1-9]" AndAlso Not PositionB(i, 0) Like "[DO]P" Then B_Check1 = False : Exit Function
            If PositionB(i, 0) Like "[DO]P" Then
                If ("" = PositionB(PositionB.GetUpperBound(0), 0)) Then
                    B_Check1 = False : Exit Function
                End If
                Runner_MA += 1
                If 1 < Runner_MA Then
                    B_Check1 = False : Exit Function
                End If
            End If

            For j As Integer = i + 1 To PositionB.GetUpperBound(0)
                If (PositionB(i, 1) = PositionB(j, 1)) Then B_Check1 = False : Exit Function
                If (PositionB(i, 0) = PositionB(j, 0)) Then B_Check1 = False : Exit Function
            Next
        Next
        B_Check1 = True
    End Function
#End Region

End Class
