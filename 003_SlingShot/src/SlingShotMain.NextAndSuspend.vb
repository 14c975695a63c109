' Replays recorded game actions one step at a time, suspends a game and saves its files, and keeps
' the tie-break inning and the lineup combo boxes in step with the scoreboard. NEXT_Exec either
' redoes an undone play from a per-play log file or reads the next action row from book BookID(3).
' It then dispatches on the action code to the same routines the buttons use, with the same packed
' parameter layout that SetTieBK writes. ClickMode and ButtonCode, set by the combo box and the
' radio buttons, decide which mouse gestures NEXT_Exec and the Go buttons accept. Option Compare
' Text makes the string equality tests below case-insensitive, so "r" matches "R".
Option Compare Text

Imports JalvoRia.ExcelCreator.Core
Imports JalvoRia.ExcelCreator
Imports CI_CO = CharConvSpl.CodeConverter
Imports System.Runtime.InteropServices

Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form

#Region "クラス内変数"
    ' ----- R Table -----
    ' ----- WK Table -----
    '       0:延長'インニング     1:タイブレーク'インニング   2:          3:

#Region "WM_SETTINGCHANGEメッセージ処理関連の宣言"
#End Region
#End Region

    ''' <summary>
    ''' Advances play by one step, preferring an existing per-play log for the next index over the
    ''' recorded action sheet. The red ForeColor on SubForm.Label80 marks a recorded action that the
    ''' current screen state cannot accept.
    ''' </summary>
    Public Sub NEXT_Exec(ByVal xButton As MouseButtons, ByVal ctlKey As Boolean)
        ' AndAlso binds tighter than OrElse, so a middle click always passes. A left click passes
        ' only with Ctrl in ClickMode 1, or with ButtonCode 2 in ClickMode 2.
        If xButton = MouseButtons.Middle OrElse xButton = MouseButtons.Left AndAlso (1 = ClickMode AndAlso ctlKey OrElse 2 = ClickMode AndAlso 2 = ButtonCode) Then
            Dim strData() As String = New String() {}
            ' A log named LogFile + GameNo + "_" + three-digit next index exists only after an
            ' undo, so XUndone mode 8 restores that play. For example, game 5 at PlayIndex 11
            ' looks for "…5_012.xls".
            If IO.File.Exists(IO.Path.Combine(LogPath, LogFile & GameNo.ToString() & "_" & (PlayIndex + 1).ToString().PadLeft(3, "0"c) & ".xls")) Then
                XUndone(8, PlayIndex + 1, "", 0, 0, strData, True)
            Else
                XlsCrt.SelectBook(BookID(3))
                XlsCrt.SheetNo = 0
                ' The action for play PlayIndex+1 sits one row further down the sheet, so
                ' PlayIndex 0 reads row 2.
                Dim row As Integer = PlayIndex + 1 + 1
                Dim code As Integer = XlsCrt.Cell("A1", 4, row).Long
                Dim flags As Integer = XlsCrt.Cell("A1", 5, row).Long
                ' The low 10 bits of column 5 carry the action parameter, and the bits above 1024
                ' carry the hand and box state. For example, 3077 gives param 5, and the upper
                ' value 3 sets LeftHand(0) and LeftHand(1).
                Dim param As Integer = flags And 1023
                ' Column 6 gives how many text arguments follow from column 7 onward. A count of 0
                ' leaves strData empty.
                Dim count As Integer = XlsCrt.Cell("A1", 6, row).Long
                If 0 < count Then
                    ReDim strData(count - 1)
                    For i As Integer = 0 To count - 1
                        strData(i) = XlsCrt.Cell("A1", 7 + i, row).Str
                    Next
                End If
                ' The start record (98) keeps BookID(3) selected; every other code switches back
                ' to the main book before acting.
                If 98 <> code Then
                    XlsCrt.SelectBook(BookID(0))
                End If
                My.Forms.SubForm.RadioButton3.Checked = True
                flags \= 1024
                ' Bit i of the shifted value turns the matching LeftHand check box on or off.
                For i As Integer = LeftHand.GetLowerBound(0) To LeftHand.GetUpperBound(0)
                    LeftHand(i).Checked = (flags And CLng(2 ^ i)) <> 0
                Next
                ' Drops two more bits before the Batter loop.
                flags \= 4
                For i As Integer = Batter.GetLowerBound(0) To Batter.GetUpperBound(0)
                    ' flags is reassigned on every pass, so the divisors accumulate: pass 0
                    ' divides by 1, pass 1 by 4 and pass 2 by 16 on top of that. The low two bits
                    ' of each result go to BoxChange.
                    flags = CInt(flags \ CLng(4 ^ i))
                    BoxChange(i, flags And 3)
                Next
                Select Case code
                    Case 0
                        ' Or and And do not short-circuit, and And binds tighter. A ball is
                        ' refused when the ball button is disabled, or when param bit 0 is clear
                        ' and the ball count text already has three or more characters.
                        If Not BallButtonA.Enabled Or Not (1 = (param And 1)) And 3 <= BallLabel.Text.Length Then
                            My.Forms.SubForm.Label80.ForeColor = Color.Red
                        Else
                            Ball_Excec(param And 1)
                        End If
                    Case 1
                        ' Same gate as balls, but the strike count text refuses at two characters.
                        If Not StrikeButtonA.Enabled Or Not (1 = (param And 1)) And 2 <= StrikeLabel.Text.Length Then
                            My.Forms.SubForm.Label80.ForeColor = Color.Red
                        Else
                            Strike_Exec(param And 1)
                        End If
                    Case 2, 21, 25
                        CmdButton(code).PerformClick()
                    Case 24
                        TempolaryRunner23(param And 1, (param And 8) \ 8)
                    Case 3, 4
                        ' param 0 needs WPmode bit 0 and param 1 needs WPmode bit 1. Any other
                        ' param value passes straight to WPButton_Exec.
                        If param = 0 And (WPmode And 1) = 0 Or 1 = param And (WPmode And 2) = 0 Then
                            My.Forms.SubForm.Label80.ForeColor = Color.Red
                        Else
                            ' code - 3 maps codes 3 and 4 to 0 and 1.
                            WPButton_Exec(code - 3, param, True)
                        End If
                    Case 5
                        ' Bits 0–2 and bits 7–9 of param are passed as two separate values.
                        IPButton_Exec(param And 7, param \ 128 And 7, True)
                    Case 6
                        ' Out-type codes expect at least one stored string, because strData(0) is
                        ' read unconditionally.
                        OutCheck(17, strData(0), True)
                        Out0_Exec(param And 3)
                    Case 7 To 9
                        OutCheck(17, strData(0), True)
                        CmdButton(code).PerformClick()
                    Case 10
                        ' Each param value 0, 2 and 1 is allowed only when FCmode has bit 0, 1 or
                        ' 2 respectively. Any other value is refused.
                        If param = 0 And (FCmode And 1) <> 0 Or 2 = param And (FCmode And 2) <> 0 Or 1 = param And (FCmode And 4) <> 0 Then
                            Go0_Exec(param, True)
                        Else
                            My.Forms.SubForm.Label80.ForeColor = Color.Red
                        End If
                    Case 11 To 13
                        ' Codes 11–13 map to base 1–3. Bit 0 and bits 3–5 match the arguments
                        ' StealGo_MouseDown passes for a live click.
                        Steal_Exec(param And 1, code - 10, param \ 8 And 7)
                    Case 14 To 17
                        CmdButton(code).PerformClick()
                        ' A param of 0 means no hit direction was recorded; otherwise param \ 8
                        ' and param And 7 give the two direction parts.
                        If 0 < param Then
                            Put_HitDirection(param \ 8, param And 7)
                        End If
                    Case 18
                        OutCheck(17, strData(0), True)
                        Bunt_Exec(True)
                    Case 19
                        OutCheck(17, strData(0), True)
                        sFly_Exec(True)
                    Case 20
                        BaseOnBalls(param, True)
                    Case 22
                        OutCheck(17, strData(0), True)
                        Kill_Exec(param, True)
                    Case 23
                        ' Only values 2–5 of the low three bits act; any other value leaves the
                        ' record without effect.
                        Select Case param And 7
                            Case 2, 3
                                Obst_Exec(param And 3, param \ 128 And 7, True)
                            Case 4, 5
                                Illegal_Batted(param And 7)
                        End Select
                    Case 26
                        iNext_Exec(True)
                    Case 27
                        Dim idx As Integer
                        ' Every entry but the last is "position,number" for lineup slot idx. The
                        ' loop checks each one against the current colours and exits at the first
                        ' mismatch. Entries that are exactly "," are skipped.
                        For idx = strData.GetLowerBound(0) To strData.GetUpperBound(0) - 1
                            If "," <> strData(idx) Then
                                If "R" = strData(idx).Split(","c)(0) Then
                                    ' An "R" entry requires the slot's order label to have
                                    ' RLabel's colour and a non-empty number.
                                    If OrderLabel(param, idx + 1).BackColor <> RLabel.BackColor Then
                                        Exit For
                                    End If
                                    If "" = strData(idx).Split(","c)(1) Then
                                        Exit For
                                    End If
                                ElseIf "H" = strData(idx).Split(","c)(0) Then
                                    If OrderLabel(param, idx + 1).BackColor <> BLabel.BackColor Then
                                        Exit For
                                    End If
                                    If "" = strData(idx).Split(","c)(1) Then
                                        Exit For
                                    End If
                                ElseIf "" <> strData(idx).Split(","c)(0) Then
                                    ' A position entry requires a MediumBlue position box and an
                                    ' empty number field.
                                    If PositionT(param, idx).ForeColor <> Color.MediumBlue Then
                                        Exit For
                                    End If
                                    If "" <> strData(idx).Split(","c)(1) Then
                                        Exit For
                                    End If
                                ElseIf OrderLabel(param, idx + 1).BackColor <> RLabel.BackColor AndAlso OrderLabel(param, idx + 1).BackColor <> BLabel.BackColor Then
                                    Exit For
                                End If
                            End If
                        Next
                        ' idx reaches the upper bound only when the loop ran to the end without
                        ' Exit For. With an empty strData the loop never runs, idx stays 0, the
                        ' bound is -1, and the action is refused.
                        If idx = strData.GetUpperBound(0) AndAlso B_Check0(param, strData) Then
                            Dim items() As String = strData(idx).Split(","c)
                            ' The last entry holds '@'-marked values for slot idx. The marks are
                            ' stripped and written before the other slots are filled.
                            If 0 <= items(0).IndexOf("@") Then
                                PositionT(param, idx).Text = items(0).Replace("@", "")
                            End If
                            If 0 <= items(1).IndexOf("@") Then
                                UNCombo(param, idx).Text = items(1).Replace("@", "")
                            End If
                            For j As Integer = strData.GetLowerBound(0) To strData.GetUpperBound(0) - 1
                                If "," <> strData(j) Then
                                    If "" <> strData(j).Split(","c)(0) Then
                                        PositionT(param, j).Text = strData(j).Split(","c)(0)
                                    End If
                                    If "" <> strData(j).Split(","c)(1) Then
                                        UNCombo(param, j).Text = strData(j).Split(","c)(1)
                                    End If
                                End If
                            Next
                            ' The change is committed by clicking the button the user would press.
                            PHButtonA.PerformClick()
                        Else
                            My.Forms.SubForm.Label80.ForeColor = Color.Red
                        End If
                    Case 28
                        ' Unlike code 27, the '@'-marked last entry is applied after the other
                        ' slots. "," entries are not skipped here, but both of their fields are
                        ' empty, so they change nothing.
                        If B_Check1(param, strData) Then
                            Dim k As Integer = 0
                            For k = strData.GetLowerBound(0) To strData.GetUpperBound(0) - 1
                                If "" <> strData(k).Split(","c)(0) Then
                                    PositionT(param, k).Text = strData(k).Split(","c)(0)
                                End If
                                If "" <> strData(k).Split(","c)(1) Then
                                    UNCombo(param, k).Text = strData(k).Split(","c)(1)
                                End If
                            Next
                            ' After the For loop, k equals the upper bound, so this reads the last
                            ' entry.
                            Dim lastItems() As String = strData(k).Split(","c)
                            If 0 <= lastItems(0).IndexOf("@") Then
                                PositionT(param, k).Text = lastItems(0).Replace("@", "")
                            End If
                            If 0 <= lastItems(1).IndexOf("@") Then
                                UNCombo(param, k).Text = lastItems(1).Replace("@", "")
                            End If
                            P_ChangeA.PerformClick()
                        Else
                            My.Forms.SubForm.Label80.ForeColor = Color.Red
                        End If
                    Case 31
                        ' The record written by SetTieBK stores the inning in param, so replaying
                        ' it calls SetTieBK again with that inning.
                        If Not SetTieBK(param) Then
                            My.Forms.SubForm.Label80.ForeColor = Color.Red
                        End If
                    Case 32
                        OutCheck(17, strData(0), True)
                        ' Stores two strings, each checked under a different OutCheck mode.
                        OutCheck(3, strData(1), False)
                    Case 33
                        brSettingExe(strData)
                    Case 98
                        ' delay starts at Decimal's default of 0, so the spin box resets to 0
                        ' unless a valid value is stored.
                        Dim version As Integer
                        Dim delay As Decimal
                        My.Forms.GameInfo.NumericUpDown1.Value = delay
                        Dim startMode As Integer = 0
                        ' R2019 is the data version used when the start record carries fewer than
                        ' four strings.
                        DataVer = R2019
                        If 0 < strData.Length Then
                            ' strData(0) is a numeric version. A value of 2000803 or higher shows
                            ' the extra SubForm controls below.
                            If Not Integer.TryParse(strData(0), version) Then
                                version = 0
                            End If
                            If 1 < strData.Length AndAlso Decimal.TryParse(strData(1), delay) Then
                                My.Forms.GameInfo.NumericUpDown1.Value = delay
                            End If
                            If 2 < strData.Length Then
                                ' TryParse writes 0 into its target when parsing fails, so a bad
                                ' startMode, DataVer or Tie_Break field becomes 0.
                                Integer.TryParse(strData(2), startMode)
                            End If
                            If 3 < strData.Length Then
                                Integer.TryParse(strData(3), DataVer)
                            End If
                            ' Tie_Break values come from strings 6–8 and are read only when all
                            ' nine strings are present.
                            If 8 < strData.Length Then
                                For n As Integer = 6 To 8
                                    Integer.TryParse(strData(n), Tie_Break(n - 6))
                                Next
                                BreakIn.Text = Tie_Break(1).ToString()
                            End If
                        Else
                            version = 0
                        End If
                        ' Calls the label handlers directly so that anything they derive from the
                        ' current ball and strike text is recomputed.
                        BallLabel_TextChanged(BallLabel, New EventArgs())
                        StrikeLabel_TextChanged(StrikeLabel, New EventArgs())
                        MnuJDL.Enabled = True
                        ' The menu item is enabled only while its check state is set from
                        ' Tie_Break(2), then locked again.
                        MnuJDL.Checked = 1 = Tie_Break(2)
                        MnuJDL.Enabled = False
                        My.Forms.SubForm.ComboBox2.Visible = 2000803 <= version
                        My.Forms.SubForm.Label3.Visible = 2000803 <= version
                        Start_Exec(startMode)
                    Case 99
                        MessageBox.Show(Me, "試合終了です", "SlingShot", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        GameEnd_Exec(True)
                End Select
                ' Returning to RadioButton1 also resets ButtonCode to 0 through its CheckedChanged
                ' handler, so ClickMode 2 needs a fresh choice before the next step.
                My.Forms.SubForm.RadioButton1.Checked = True
            End If
            RadioButton1.Checked = True
            My.Forms.SubForm.Label79.Refresh()
            My.Forms.SubForm.Label80.Refresh()
            My.Forms.SubForm.Label81.Refresh()
            Me.Refresh()
            ' The forced repaints plus a 100 ms pause make each replayed step visible before the
            ' next click is handled.
            Threading.Thread.Sleep(100)
        End If
    End Sub

    ''' <summary>
    ''' Hands the current play index to XUndone in mode 4.
    ''' </summary>
    Public Sub Del_Excec()
        Dim strData() As String = New String() {}
        XUndone(4, PlayIndex, "", 0, 0, strData, True)
    End Sub

    ''' <summary>
    ''' Runs only after OK and a non-empty target from Get_SaveFolder. Get_SaveFolder also switches
    ''' fMode to 0 for a zip file or 1 for a folder.
    ''' </summary>
    Private Sub MnuSuspend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MnuSuspend.Click
        If DialogResult.Cancel <> MessageBox.Show(Me, "サスペンデッドゲームにします。" & Environment.NewLine & "よろしいですね？", "試合番号 " & StrConv(GameNo.ToString(), VbStrConv.Wide), MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1) Then
            Dim fMode As Integer = 1
            Dim savePath As String = Get_SaveFolder(fMode)
            If "" <> savePath Then
                Suspended0(True, False)
                ' Round_Time rounds the end time before it is shown beside the interval on
                ' GameInfo.
                Dim endTime As DateTime = Round_Time(Now)
                My.Forms.GameInfo.Label29.Text = endTime.ToString()
                My.Forms.GameInfo.Label30.Text = Interval0.ToString()
                Dim jpText As String = "サスペンデッドゲーム"
                Dim enText As String = "The game was suspended"
                ' The clock time is added only when ExeMode is 0, in each language's own order.
                If ExeMode = 0 Then
                    jpText = jpText & " (" & Format(Now, "H時mm分") & ")"
                    enText = Now.ToShortTimeString() & " " & enText
                End If
                ' Writes the suspension line to the Japanese log and then the English log,
                ' followed by a mode-3 call.
                Create_PlayByPlay(True, 1, PlayIndex, 1, jpText, "")
                Create_PlayByPlay(False, 1, PlayIndex, 1, enText, "")
                Create_PlayByPlay(True, 3, 0, 0, "", "")
                ' Books 2 and 3 are closed with True and book 0 with False. Trans_Excel1 and
                ' XUndone run on book 0 before it closes, so this order must hold.
                XlsCrt.CloseBookEx(True, BookID(2))
                XlsCrt.SelectBook(BookID(0))
                Trans_Excel1(0)
                Dim strData() As String = New String() {}
                XUndone(0, -1, "", 0, 0, strData, True)
                XlsCrt.CloseBookEx(False, BookID(0))
                XlsCrt.CloseBookEx(True, BookID(3))
                Dim zipPath As String = savePath
                ' For a zip target, savePath becomes a fresh staging folder under LogPath, and
                ' zipPath keeps the chosen file name.
                If fMode = 0 Then
                    savePath = IO.Path.Combine(LogPath, "Zip")
                    If IO.Directory.Exists(savePath) Then
                        IO.Directory.Delete(savePath, True)
                    End If
                    IO.Directory.CreateDirectory(savePath)
                End If
                ' Four files are saved: the database, the click log, the start sheet and the
                ' suspend sheet for this game number. Each overwrites any existing copy.
                IO.File.Copy(IO.Path.Combine(LogPath, "WindmillData.mdb"), IO.Path.Combine(savePath, "WindmillData.mdb"), True)
                IO.File.Copy(IO.Path.Combine(LogPath, ClickLog), IO.Path.Combine(savePath, ClickLog), True)
                IO.File.Copy(IO.Path.Combine(LogPath, StartFile & GameNo.ToString() & ".xls"), IO.Path.Combine(savePath, StartFile & GameNo.ToString() & ".xls"), True)
                IO.File.Copy(IO.Path.Combine(LogPath, "SuspendData" & GameNo.ToString() & ".xls"), IO.Path.Combine(savePath, "SuspendData" & GameNo.ToString() & ".xls"), True)
                If fMode = 0 Then
                    ' ZipFile.CreateFromDirectory throws if the destination exists, so an old zip
                    ' is removed first. The user already confirmed the overwrite in the save
                    ' dialog.
                    If IO.File.Exists(zipPath) Then
                        IO.File.Delete(zipPath)
                    End If
                    IO.Compression.ZipFile.CreateFromDirectory(savePath, zipPath)
                    IO.Directory.Delete(savePath, True)
                End If
                MessageBox.Show(Me, "データ保存しました。", "サスペンデッドゲーム", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                ' Clears Game before Close so that closing does not treat the game as still
                ' running.
                Game = False
                Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' fMode is both input and output: on entry 0 selects "試合" wording and anything else "サスペンド";
    ''' on return it is 0 for a zip file or 1 for an empty folder. An empty string means the user
    ''' cancelled.
    ''' </summary>
    Private Function Get_SaveFolder(ByRef fMode As Integer) As String
        Dim selPath As String = ""
        My.Forms.FileModeSelect.Text = If(fMode = 0, "試合", "サスペンド") & "データの保存"
        My.Forms.FileModeSelect.Label1.Text = "データの保存形式を選択してください。"
        ' Repeats only when the chosen folder is not empty and the user presses OK on the warning,
        ' which reopens the format choice.
        Do
            Select Case My.Forms.FileModeSelect.ShowDialog(Me)
                ' Yes means save as a zip. The Zip staging folder under LogPath is recreated
                ' empty.
                Case DialogResult.Yes
                    Dim sfd As New SaveFileDialog()
                    With sfd
                        .Title = If(fMode = 0, "試合", "サスペンド") & "データを保存"
                        .FileName = If(fMode = 0, "試合", "サスペンド") & "データ"
                        .Filter = If(fMode = 0, "試合", "サスペンド") & "データ (*.zip)|*.zip"
                        .FilterIndex = 1
                        .RestoreDirectory = True
                        .OverwritePrompt = True
                    End With
                    If sfd.ShowDialog() = DialogResult.Cancel Then
                        Return ""
                    End If
                    selPath = sfd.FileName
                    Dim zipDir As String = IO.Path.Combine(LogPath, "Zip")
                    If IO.Directory.Exists(zipDir) Then
                        IO.Directory.Delete(IO.Path.Combine(zipDir), True)
                    End If
                    IO.Directory.CreateDirectory(zipDir)
                    fMode = 0
                    Return selPath
                ' No means save into a folder, which must have no subfolders or files at its top
                ' level.
                Case DialogResult.No
                    Dim fbd As New FolderBrowserDialog()
                    fbd.Description = "フォルダを選択してください。"
                    fbd.RootFolder = Environment.SpecialFolder.Desktop
                    fbd.ShowNewFolderButton = True
                    If fbd.ShowDialog(Me) <> DialogResult.OK Then
                        Return ""
                    End If
                    selPath = fbd.SelectedPath
                    Dim existing As String = ""
                    If 0 < IO.Directory.GetDirectories(selPath, "*", IO.SearchOption.TopDirectoryOnly).Length Then
                        existing = "サブフォルダー"
                    End If
                    If 0 < IO.Directory.GetFiles(selPath, "*", IO.SearchOption.TopDirectoryOnly).Length Then
                        existing = existing & If("" <> existing, " 及び ", "") & "ファイル"
                    End If
                    If "" = existing Then
                        fMode = 1
                        Return selPath
                    End If
                    If DialogResult.Cancel = MessageBox.Show(Me, selPath & Environment.NewLine & existing & "が存在します。" & Environment.NewLine & "空のフォルダーを選択してください。", If(fMode = 0, "試合", "サスペンド") & "データの保存", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) Then
                        Return ""
                    End If
                ' Closing or cancelling the format dialog returns an empty path.
                Case Else
                    Return ""
            End Select
        Loop
    End Function

    ''' <summary>
    ''' Double-clicking an inning number label picks that inning as the tie-break inning. This works
    ''' only when Windmill is set and the GameStop text does not contain "再開".
    ''' </summary>
    Private Sub Label15_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Label15.DoubleClick, Label16.DoubleClick, Label17.DoubleClick, Label18.DoubleClick, Label19.DoubleClick, Label20.DoubleClick, Label21.DoubleClick
        If "" <> Windmill AndAlso 0 > GameStop.Text.IndexOf("再開") Then
            Dim inning As Integer = Integer.Parse(CType(sender, Label).Text)
            ' Ignores the current tie-break inning and any inning whose first-row score cell
            ' already has text.
            If inning <> Tie_Break(1) AndAlso "" = PointL(0, inning - 1).Text Then
                ' The warning is informational; SetTieBK still rejects an inning above
                ' Tie_Break(0) and returns False.
                If inning > Tie_Break(0) Then
                    MessageBox.Show(Me, StrConv(Tie_Break(0).ToString(), VbStrConv.Wide) & "回以降を指定することはできません", "タイブレーク入力エラー", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                End If
                SetTieBK(inning)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the tie-break inning to inningBK and returns False when the move is refused.
    ''' </summary>
    Private Function SetTieBK(ByVal inningBK As Integer) As Boolean
        ' Refused if the target inning or the current tie-break inning already has a first-row
        ' score, or if the target exceeds Tie_Break(0).
        If "" <> PointL(0, inningBK - 1).Text OrElse "" <> PointL(0, Tie_Break(1) - 1).Text OrElse inningBK > Tie_Break(0) Then
            Return False
        Else
            Tie_Break(1) = inningBK
            BreakIn.Text = inningBK.ToString()
            If Not Game Then
                Return True
            Else
                ' During a game, the change is recorded as a new play with code 31. param packs
                ' Get_BPLocation() above 1024 and the inning in the low bits, which is the layout
                ' NEXT_Exec unpacks.
                PlayIndex += 1
                Dim strData() As String = New String() {}
                XUndone(0, PlayIndex, "タイブレークインニング(" & inningBK.ToString() & "回)", 31, Get_BPLocation() * 1024 Or inningBK, strData, True)
                Return True
            End If
        End If
    End Function

    Private Sub BreakIn_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles BreakIn.TextChanged
        ' Mirrors the tie-break inning into the GameInfo form.
        My.Forms.GameInfo.TextBox3.Text = BreakIn.Text
    End Sub

    ''' <summary>
    ''' Handles the non-last batting slots of both teams. The digits of the combo's name encode team
    ''' and slot.
    ''' </summary>
    Private Sub Combo00_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Combo08.SelectedIndexChanged, Combo07.SelectedIndexChanged, Combo06.SelectedIndexChanged, Combo05.SelectedIndexChanged, Combo04.SelectedIndexChanged, Combo03.SelectedIndexChanged, Combo02.SelectedIndexChanged, Combo01.SelectedIndexChanged, Combo00.SelectedIndexChanged, Combo18.SelectedIndexChanged, Combo17.SelectedIndexChanged, Combo16.SelectedIndexChanged, Combo15.SelectedIndexChanged, Combo14.SelectedIndexChanged, Combo13.SelectedIndexChanged, Combo12.SelectedIndexChanged, Combo11.SelectedIndexChanged, Combo10.SelectedIndexChanged
        Dim cmb As ComboBox = CType(sender, ComboBox)
        Dim order As Integer = Integer.Parse(cmb.Name.Replace("Combo", ""))
        ' The number is split by half of PlayerC.Length. If that half is 10, Combo13 becomes team
        ' 1, slot 3.
        Dim tb As Integer = order \ (PlayerC.Length \ 2)
        order = order Mod (PlayerC.Length \ 2)
        If Game Then
            ' During a game, the pick is undone when the next-inning button is enabled, or when
            ' this team is batting and the next slot's order label has the plain Control colour.
            ' In that case the slot's current UNCombo selection is restored.
            If INextA.Enabled OrElse tb = InningTB AndAlso OrderLabel(tb, (order + 1) Mod (PlayerC.Length \ 2)).BackColor = SystemColors.Control Then
                cmb.SelectedIndex = UNCombo(tb, order).SelectedIndex
            End If
        End If
        ' Copies the pick into the team's UNCombo, clears its text for no selection, and puts the
        ' caret at the end.
        UNCombo(tb, order).SelectedIndex = cmb.SelectedIndex
        If -1 = cmb.SelectedIndex Then
            UNCombo(tb, order).Text = ""
        End If
        If 0 < UNCombo(tb, order).Text.Length Then
            UNCombo(tb, order).Select(UNCombo(tb, order).Text.Length, 0)
        End If
        If Not Game Then
            ' Outside a game, the slot turns pink when its position is empty or no number is
            ' chosen.
            If "" = PositionT(tb, order).Text OrElse -1 = cmb.SelectedIndex Then
                UNCombo(tb, order).BackColor = Color.Pink
                PositionT(tb, order).BackColor = Color.Pink
            Else
                UNCombo(tb, order).BackColor = SystemColors.Control
                PositionT(tb, order).BackColor = SystemColors.Control
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles the last slot of each team, where the list's final item means "clear".
    ''' </summary>
    Private Sub Combo09_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Combo09.SelectedIndexChanged, Combo19.SelectedIndexChanged
        Dim cmb As ComboBox = CType(sender, ComboBox)
        Dim tb As Integer = Integer.Parse(cmb.Name.Replace("Combo", ""))
        ' Only the team index is needed; the slot is always the upper bound of the second
        ' dimension.
        tb \= PlayerC.Length \ 2
        If Game AndAlso INextA.Enabled Then
            cmb.SelectedIndex = UNCombo(tb, UNCombo.GetUpperBound(1)).SelectedIndex
        End If
        ' No selection or the final item clears the slot; the final item is then also reset to no
        ' selection on this combo.
        If -1 = cmb.SelectedIndex OrElse cmb.Items.Count - 1 = cmb.SelectedIndex Then
            UNCombo(tb, UNCombo.GetUpperBound(1)).SelectedIndex = -1
            UNCombo(tb, UNCombo.GetUpperBound(1)).Text = ""
        Else
            UNCombo(tb, UNCombo.GetUpperBound(1)).SelectedIndex = cmb.SelectedIndex
        End If
        If cmb.Items.Count - 1 = cmb.SelectedIndex Then
            cmb.SelectedIndex = -1
        End If
        UNCombo(tb, UNCombo.GetUpperBound(1)).SelectedIndex = cmb.SelectedIndex
        If -1 = cmb.SelectedIndex Then
            UNCombo(tb, UNCombo.GetUpperBound(1)).Text = ""
        End If
        If Not Game Then
            ' Xor turns the slot pink only when exactly one of position and number is filled. When
            ' both are empty, the slot stays normal.
            If "" = PositionT(tb, PositionT.GetUpperBound(1)).Text Xor -1 = cmb.SelectedIndex Then
                UNCombo(tb, UNCombo.GetUpperBound(1)).BackColor = Color.Pink
                PositionT(tb, PositionT.GetUpperBound(1)).BackColor = Color.Pink
            Else
                UNCombo(tb, UNCombo.GetUpperBound(1)).BackColor = SystemColors.Control
                PositionT(tb, PositionT.GetUpperBound(1)).BackColor = SystemColors.Control
            End If
        End If
        If 0 < UNCombo(tb, UNCombo.GetUpperBound(1)).Text.Length Then
            UNCombo(tb, UNCombo.GetUpperBound(1)).Select(UNCombo(tb, UNCombo.GetUpperBound(1)).Text.Length, 0)
        End If
    End Sub

    Private Sub ClickModeCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ClickModeCombo.SelectedIndexChanged
        ' ClickMode 2 is the only mode that shows the action radio buttons, and every mode change
        ' starts again at ButtonCode 0.
        ClickMode = ClickModeCombo.SelectedIndex
        RadioButton1.Checked = True
        TableLayoutPanel16.Visible = 2 = ClickMode
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButton1.CheckedChanged
        ' RadioButton1–3 set ButtonCode to 0, 1 and 2. NEXT_Exec acts on 2 and StealGo_MouseDown
        ' on 1.
        If RadioButton1.Checked Then
            RadioButton1.BackColor = Color.GreenYellow
            ButtonCode = 0
        Else
            RadioButton1.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked Then
            RadioButton2.BackColor = Color.GreenYellow
            ButtonCode = 1
        Else
            RadioButton2.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButton3.CheckedChanged
        If RadioButton3.Checked Then
            RadioButton3.BackColor = Color.GreenYellow
            ButtonCode = 2
        Else
            RadioButton3.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub GameNoCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GameNoCombo.SelectedIndexChanged
        ' ExeMode 3 ignores game number picks, and a cleared selection (-1) is skipped.
        If 3 <> ExeMode AndAlso 0 <= GameNoCombo.SelectedIndex Then
            Enter_GameNo(Integer.Parse(GameNoCombo.Items(GameNoCombo.SelectedIndex).ToString()))
        End If
    End Sub

    Private Sub GameNoCombo_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GameNoCombo.TextChanged
        MaskLabel.Text = GameNoCombo.Text
    End Sub

    Private Sub MenuOnScreen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuOnScreen.Click
        ' Starts the on-screen keyboard only when no window of the Windows touch keyboard class
        ' "IPTip_Main_Window" is found.
        If FindWindow("IPTip_Main_Window", "") = IntPtr.Zero Then
            Process.Start(OSKpath)
            MenuOnScreen.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The number in the button's name (Go1–Go3) is the base passed to Steal_Exec.
    ''' </summary>
    Private Sub StealGo_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Go1.MouseDown, Go2.MouseDown, Go3.MouseDown
        Dim baseNo As Integer = Integer.Parse(CType(sender, Button).Name.Replace("Go", ""))
        Dim runMode As Integer = 0
        Select Case e.Button
            Case MouseButtons.Left
                ' A left click means runMode 1 with Shift in ClickMode 1, or with ButtonCode 1 in
                ' ClickMode 2; otherwise runMode is 0. A right click is always runMode 1.
                If 1 = ClickMode AndAlso My.Computer.Keyboard.ShiftKeyDown OrElse 2 = ClickMode AndAlso 1 = ButtonCode Then
                    runMode = 1
                End If
            Case MouseButtons.Right
                runMode = 1
            ' Any other mouse button leaves order mode instead of recording a steal.
            Case Else
                Exit_OrderMode()
                Return
        End Select
        Steal_Exec(runMode, baseNo, 0)
    End Sub

End Class
