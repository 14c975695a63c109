' Records a fielding substitution by diffing each lineup column before and after the change, and
' writes the result as paired Japanese and English play-by-play lines. It also records one undo
' entry that carries a compact change string. Get_SeatName turns a seat code into a position label
' and, if asked, into the name of the player in that seat; the substitution, illegal-pitch and
' obstruction texts all use it. The rest are button and menu handlers, a score comparison that
' fills the win label, and helpers that read a database path from a config file and find a running
' process's path. Option Compare Text makes every `=` and `<>` on strings here case-insensitive.
Option Compare Text

Imports System.Configuration

Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on side `InningTB Xor 1` throughout. It validates, snapshots OldPosition, lets
    ''' RestorePosition produce the new state, and buffers one text pair per changed column. Only
    ''' after the buffers are built does it update colours, Order_Posi and FP. It then writes the
    ''' undo entry and the play-by-play, all under one new PlayIndex.
    ''' </summary>
    Private Sub P_ChangeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles P_ChangeA.Click
        Dim AttackF, i, k As Integer
        Dim OldName(,) As String
        Dim OldPosi1() As String
        Dim TextBuff(,), Ref1() As String

        ' Flips 0 and 1, so InningTB 0 selects side 1 and InningTB 1 selects side 0.
        AttackF = InningTB Xor 1
        ' The last column is excluded here. If any other column shows "DP" or "OP", the last
        ' column must have text and a selected player, or the handler returns silently before
        ' anything is changed.
        For i = UNCombo.GetLowerBound(1) To UNCombo.GetUpperBound(1) - 1
            If PositionT(AttackF, i).Text = "DP" OrElse PositionT(AttackF, i).Text = "OP" Then
                If "" = PositionT(AttackF, PositionT.GetUpperBound(1)).Text OrElse -1 = PlayerC(AttackF, PlayerC.GetUpperBound(1)).SelectedIndex Then Exit Sub
            End If
        Next i
        ' Snapshot taken before RestorePosition runs, so the loops below can compare old (OldName)
        ' against new (OldPosition) values. Row 0 holds seats and row 1 holds player keys.
        OldName = DirectCast(OldPosition(AttackF).Clone, String(,))
        If OrderCheck(AttackF, 1) = False Then Exit Sub

        ' One entry per column, all starting as ",". A changed column becomes "seat,player" with
        ' only the changed parts filled, for example "7," for a seat move or ",K" for a new
        ' player.
        OldPosi1 = {",", ",", ",", ",", ",", ",", ",", ",", ",", ","}
        Call RestorePosition(AttackF, -1)
        k = 0
        ' Row 0 collects Japanese lines and row 1 English lines; k counts filled columns. The
        ' initial column exists even when k stays 0, which is why the output loop stops at k-1.
        ReDim TextBuff(1, k)
        Ref1 = {"", ""}
        For i = OldPosition(AttackF).GetLowerBound(1) To OldPosition(AttackF).GetUpperBound(1) - 1
            ' Batting-order prefix, 1-based: column 2 gives "3番 ".
            Ref1 = {i + 1 & "番 ", ""}
            If OldPosition(AttackF)(1, i) <> OldName(1, i) Then
                OldPosi1(i) = "," & OldPosition(AttackF)(1, i)
                If OldPosition(AttackF)(0, i) <> OldName(0, i) Then OldPosi1(i) = OldPosition(AttackF)(0, i) & OldPosi1(i)
                ' A pinch hitter or runner ("H"/"R") had no field seat, so only the new seat is
                ' shown. Example: old H/A, new 7/B gives "3番 A ⇒ B (左)" and "B to LF for A".
                If "H" = OldName(0, i) OrElse "R" = OldName(0, i) Then
                    Ref1(0) = Ref1(0) & PName(AttackF)(UN_Index(OldName(1, i), AttackF), 0) & " ⇒ " & PName(AttackF)(UN_Index(OldPosition(AttackF)(1, i), AttackF), 0) & " " & Get_SeatName(True, OldPosition(AttackF)(0, i), AttackF, 0, OldPosition(AttackF), True)
                Else
                    Ref1(0) = Ref1(0) & PName(AttackF)(UN_Index(OldName(1, i), AttackF), 0) & " " & Get_SeatName(True, OldName(0, i), AttackF, 0, OldName, True) & " ⇒ " & PName(AttackF)(UN_Index(OldPosition(AttackF)(1, i), AttackF), 0) & " " & Get_SeatName(True, OldPosition(AttackF)(0, i), AttackF, 0, OldPosition(AttackF), True)
                End If
                Ref1(1) = Ref1(1) & PName(AttackF)(UN_Index(OldPosition(AttackF)(1, i), AttackF), 4) & " to " & Get_SeatName(False, OldPosition(AttackF)(0, i), AttackF, 0, OldPosition(AttackF), True) & " for " & PName(AttackF)(UN_Index(OldName(1, i), AttackF), 4)
                ReDim Preserve TextBuff(1, k)
                TextBuff(0, k) = "交代 " & Ref1(0)
                TextBuff(1, k) = Ref1(1)
                k += 1
            ElseIf OldPosition(AttackF)(0, i) <> OldName(0, i) Then
                OldPosi1(i) = OldPosition(AttackF)(0, i) & ","
                If "H" = OldName(0, i) OrElse "R" = OldName(0, i) Then
                    Ref1(0) = Ref1(0) & PName(AttackF)(UN_Index(OldPosition(AttackF)(1, i), AttackF), 0) & " " & Get_SeatName(True, OldPosition(AttackF)(0, i), AttackF, 0, OldPosition(AttackF), True)
                    Ref1(1) = Ref1(1) & PName(AttackF)(UN_Index(OldPosition(AttackF)(1, i), AttackF), 4) & " to " & Get_SeatName(False, OldPosition(AttackF)(0, i), AttackF, 0, OldPosition(AttackF), True)
                Else
                    Ref1(0) = Ref1(0) & PName(AttackF)(UN_Index(OldPosition(AttackF)(1, i), AttackF), 0) & " " & Get_SeatName(True, OldName(0, i), AttackF, 0, OldName, True) & " ⇒ "
                    Ref1(0) += Get_SeatName(True, OldPosition(AttackF)(0, i), AttackF, 0, OldPosition(AttackF), True)
                    Ref1(1) = Ref1(1) & PName(AttackF)(UN_Index(OldPosition(AttackF)(1, i), AttackF), 4) & " " & Get_SeatName(False, OldName(0, i), AttackF, 0, OldName, True) & " to "
                    Ref1(1) += Get_SeatName(False, OldPosition(AttackF)(0, i), AttackF, 0, OldPosition(AttackF), True)
                End If
                ReDim Preserve TextBuff(1, k)
                TextBuff(0, k) = "交代 " & Ref1(0)
                TextBuff(1, k) = Ref1(1)
                k += 1
            End If
        Next i
        ' The last column is never touched by the loop, so its entry is still ",". Changes are
        ' wrapped in '@': a new seat 1 with new player P gives "@1@,@P@".
        If OldPosition(AttackF)(0, OldPosition(AttackF).GetUpperBound(1)) <> OldName(0, OldName.GetUpperBound(1)) Then OldPosi1(OldPosi1.GetUpperBound(0)) = "@" & OldPosition(AttackF)(0, OldPosition(AttackF).GetUpperBound(1)) & "@" & OldPosi1(OldPosi1.GetUpperBound(0))
        If OldPosition(AttackF)(1, OldPosition(AttackF).GetUpperBound(1)) <> OldName(1, OldName.GetUpperBound(1)) Then OldPosi1(OldPosi1.GetUpperBound(0)) = OldPosi1(OldPosi1.GetUpperBound(0)) & "@" & OldPosition(AttackF)(1, OldPosition(AttackF).GetUpperBound(1)) & "@"

        ' An "FP" line is written only when the last column's combo is visible, it holds a player,
        ' and that player changed. An empty old player yields just "name (seat)". The ElseIf runs
        ' only when the first condition is false, and then only for a seat change.
        If UNCombo(AttackF, UNCombo.GetUpperBound(1)).Visible = True AndAlso "" <> OldPosition(AttackF)(1, OldPosition(AttackF).GetUpperBound(1)) Then
            Ref1 = {"FP ", ""}
            If OldName(1, OldName.GetUpperBound(1)) <> OldPosition(AttackF)(1, OldPosition(AttackF).GetUpperBound(1)) Then
                If "" = OldName(1, OldName.GetUpperBound(1)) Then
                    Ref1(0) = Ref1(0) & PName(AttackF)(UN_Index(OldPosition(AttackF)(1, OldPosition(AttackF).GetUpperBound(1)), AttackF), 0) & " " & Get_SeatName(True, OldPosition(AttackF)(0, OldPosition(AttackF).GetUpperBound(1)), AttackF, 0, OldPosition(AttackF), True)
                    Ref1(1) = Ref1(1) & PName(AttackF)(UN_Index(OldPosition(AttackF)(1, OldPosition(AttackF).GetUpperBound(1)), AttackF), 4) & " to " & Get_SeatName(False, OldPosition(AttackF)(0, OldPosition(AttackF).GetUpperBound(1)), AttackF, 0, OldPosition(AttackF), True)
                Else
                    Ref1(0) = Ref1(0) & PName(AttackF)(UN_Index(OldName(1, OldName.GetUpperBound(1)), AttackF), 0) & " " & Get_SeatName(True, OldName(0, OldName.GetUpperBound(1)), AttackF, 0, OldName, True) & " ⇒ " & _
                        PName(AttackF)(UN_Index(OldPosition(AttackF)(1, OldPosition(AttackF).GetUpperBound(1)), AttackF), 0) & " " & Get_SeatName(True, OldPosition(AttackF)(0, OldPosition(AttackF).GetUpperBound(1)), AttackF, 0, OldPosition(AttackF), True)
                    Ref1(1) = Ref1(1) & PName(AttackF)(UN_Index(OldPosition(AttackF)(1, OldPosition(AttackF).GetUpperBound(1)), AttackF), 4) & " to " & Get_SeatName(False, OldPosition(AttackF)(0, OldPosition(AttackF).GetUpperBound(1)), AttackF, 0, OldPosition(AttackF), True) & " for " & PName(AttackF)(UN_Index(OldName(1, OldName.GetUpperBound(1)), AttackF), 4)
                End If
                ReDim Preserve TextBuff(1, k)
                TextBuff(0, k) = "交代 " & Ref1(0)
                TextBuff(1, k) = Ref1(1)
                k += 1
            End If
        ElseIf OldName(0, OldName.GetUpperBound(1)) <> OldPosition(AttackF)(0, OldPosition(AttackF).GetUpperBound(1)) Then
            Ref1 = {"FP ", ""}
            Ref1(0) = Ref1(0) & PName(AttackF)(UN_Index(OldPosition(AttackF)(1, OldPosition(AttackF).GetUpperBound(1)), AttackF), 0) & " " & Get_SeatName(True, OldName(0, OldName.GetUpperBound(1)), AttackF, 0, OldName, True) & " ⇒ " & Get_SeatName(True, OldPosition(AttackF)(0, OldPosition(AttackF).GetUpperBound(1)), AttackF, 0, OldPosition(AttackF), True)
            Ref1(1) = Ref1(1) & PName(AttackF)(UN_Index(OldPosition(AttackF)(1, OldPosition(AttackF).GetUpperBound(1)), AttackF), 4) & " " & Get_SeatName(False, OldName(0, OldName.GetUpperBound(1)), AttackF, 0, OldName, True) & " to " & Get_SeatName(False, OldPosition(AttackF)(0, OldPosition(AttackF).GetUpperBound(1)), AttackF, 0, OldPosition(AttackF), True)
            ReDim Preserve TextBuff(1, k)
            TextBuff(0, k) = "交代 " & Ref1(0)
            TextBuff(1, k) = Ref1(1)
            k += 1
        End If

        ' Colours "OP" entries blue and resets the others, skipping the last column.
        For i = PositionT.GetLowerBound(1) To PositionT.GetUpperBound(1) - 1
            PositionT(AttackF, i).ForeColor = If("OP" = PositionT(AttackF, i).Text, Color.MediumBlue, SystemColors.WindowText)
        Next i
        Call Exit_Order(AttackF)
        ' Copies every column, including the last, into Order_Posi; FP(side, 0) then takes the
        ' last column's value.
        For i = PositionT.GetLowerBound(1) To PositionT.GetUpperBound(1)
            Order_Posi(InningTB Xor 1, i) = PositionT(InningTB Xor 1, i).Text
        Next i
        FP(InningTB Xor 1, 0) = Order_Posi(InningTB Xor 1, Order_Posi.GetUpperBound(1))
        FP(InningTB Xor 1, 0) = Order_Posi(InningTB Xor 1, Order_Posi.GetUpperBound(1))

        ' Incremented first so the undo entry and every play-by-play line share the same index.
        PlayIndex += 1
        H_RFlag = False
        ' Packs the location into the upper bits and the side into bit 0. Location 3 with side 1
        ' gives 3*1024 Or 1 = 3073. OldPosi1 travels as the undo data.
        Call XUndone(0, PlayIndex, "守備側交代", 28, (Get_BPLocation() * 1024) Or AttackF, OldPosi1, True)
        ' Each buffered pair is written with True for the Japanese line and False for the English
        ' line.
        For i = 0 To k - 1
            Call Create_PlayByPlay(True, 1, PlayIndex, 2, TextBuff(0, i), "")
            Call Create_PlayByPlay(False, 1, PlayIndex, 2, TextBuff(1, i), "")
        Next i
    End Sub

    ''' <summary>
    ''' Cult True selects Japanese labels and PName column 0; False selects English labels and
    ''' column 4. pFlag 0 returns only the label. pFlag 1 returns the name of the player whose row-0
    ''' seat equals Seat in PosiData. Any other pFlag returns "label_name". If no column matches,
    ''' the result is "".
    ''' </summary>
    Private Function Get_SeatName(ByVal Cult As Boolean, ByVal Seat As String, ByVal Index As Integer, ByVal pFlag As Integer, ByRef PosiData(,) As String, Optional ByVal Mode As Boolean = False) As String
        Dim SName As String
        Dim l, SeatNo As Integer

        SName = ""
        ' l first picks the label row here, then is reused as the loop index below.
        l = If(Cult, 0, 1)
        If Integer.TryParse(Seat, SeatNo) Then
            ' A numeric seat must be 1 to 10, because SeatNo-1 indexes this table.
            Dim SPosi As String(,) = {{"投手", "捕手", "一塁手", "二塁手", "三塁手", "遊撃手", "左翼手", "中堅手", "右翼手", "DP"}, {"P", "C", "1B", "2B", "3B", "SS", "LF", "CF", "RF", "DP"}}
            ' In Japanese Mode only the first character is kept: "左翼手" becomes "左" and "DP"
            ' becomes "D".
            SName = If(0 = l And Mode, SPosi(l, SeatNo - 1).Substring(0, 1), SPosi(l, SeatNo - 1))
        Else
            ' Non-numeric codes not listed here leave SName as "".
            Select Case Seat
                Case "R"
                    SName = If(Cult, "代走", "pinch run")
                Case "H"
                    SName = If(Cult, "代打", "pinch hit")
                Case "DP"
                    SName = "DP"
                Case "OP"
                    SName = "OPO"
            End Select
        End If
        ' Parentheses apply only in Japanese Mode, so seat 7 gives "(左)" but English stays "LF".
        ' Pinch codes keep their full text, as in "(代打)".
        If Mode And (0 = l) Then
            SName = "(" & SName & ")"
        End If
        If pFlag = 0 Then
            Get_SeatName = SName
            Exit Function
        End If
        ' The first column whose row-0 seat equals Seat wins, and row 1 supplies the key passed to
        ' UN_Index.
        For l = PosiData.GetLowerBound(1) To PosiData.GetUpperBound(1)
            If Seat = PosiData(0, l) Then
                If 1 = pFlag Then
                    Get_SeatName = PName(Index)(UN_Index(PosiData(1, l), Index), If(Cult, 0, 4))
                Else
                    Get_SeatName = SName & "_" & PName(Index)(UN_Index(PosiData(1, l), Index), If(Cult, 0, 4))
                End If
                Exit Function
            End If
        Next l
        Get_SeatName = ""
    End Function

    ''' <summary>
    ''' Shared by two buttons. The index comes from the last character of the button name, so
    ''' TRButtonA1 gives 0 and TRButtonA2 gives 1. When the R2023 bit is clear, every press passes
    ''' BFlag 0.
    ''' </summary>
    Private Sub TRButtonA1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TRButtonA1.MouseDown, TRButtonA2.MouseDown
        Dim BFlag, Index As Integer

        If 0 <> (DataVer And R2023) Then
            BFlag = 0
            If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then
                ' Shift-left, or ButtonCode 1 in click mode 2, sets BFlag 1. Ctrl-left, or
                ' ButtonCode 2, cancels. A right click also sets 1, and a middle click cancels.
                If ((1 = ClickMode AndAlso My.Computer.Keyboard.ShiftKeyDown) OrElse (2 = ClickMode AndAlso 1 = ButtonCode)) Then
                    BFlag = 1
                ElseIf ((1 = ClickMode AndAlso My.Computer.Keyboard.CtrlKeyDown) OrElse (2 = ClickMode AndAlso 2 = ButtonCode)) Then
                    Exit Sub
                End If
            End If
            If (e.Button And Windows.Forms.MouseButtons.Right) = Windows.Forms.MouseButtons.Right Then BFlag = 1
            If (e.Button And Windows.Forms.MouseButtons.Middle) = Windows.Forms.MouseButtons.Middle Then Exit Sub
        End If
        With DirectCast(sender, Button)
            Index = Integer.Parse(.Name.Substring(.Name.Length - 1, 1)) - 1
        End With
        Call TempolaryRunner23(Index, BFlag)
    End Sub

    Private Sub MnuRecordDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRecordDisp.Click
        ' Checked is read before it is toggled, so a checked item means the form is currently
        ' shown and is now hidden.
        If MnuRecordDisp.Checked = True Then
            SubForm.Hide()
        Else
            ' Owning the sub form keeps it above this form and ties it to this form's lifetime.
            ' Its group boxes are enabled only during a game while TableLayoutPanel5 is enabled.
            Me.AddOwnedForm(SubForm)
            SubForm.Show()
            SubForm.GroupBox1.Enabled = Game AndAlso TableLayoutPanel5.Enabled
            SubForm.GroupBox2.Enabled = Game AndAlso TableLayoutPanel5.Enabled
        End If
        MnuRecordDisp.Checked = Not MnuRecordDisp.Checked
    End Sub

    Private Sub Label47_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label47.TextChanged, Label62.TextChanged
        Call WinLabelWrite()
    End Sub

    ''' <summary>
    ''' Writes "0" when Label47's number is larger, "1" when Label62's is larger and "*" on a tie; 5
    ''' against 3 gives "0". Empty text in either label or in PointL(0,0) clears the result.
    ''' Non-numeric label text makes Integer.Parse throw.
    ''' </summary>
    Private Sub WinLabelWrite()
        If "" <> PointL(0, 0).Text Then
            If ("" <> Label47.Text AndAlso "" <> Label62.Text) Then
                If (Integer.Parse(Label47.Text) > Integer.Parse(Label62.Text)) Then
                    GameInfo.WinT.Text = "0"
                ElseIf (Integer.Parse(Label47.Text) < Integer.Parse(Label62.Text)) Then
                    GameInfo.WinT.Text = "1"
                Else
                    GameInfo.WinT.Text = "*"
                End If
            Else
                GameInfo.WinT.Text = ""
            End If
        Else
            GameInfo.WinT.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when the file is missing or has no Data Source key. A rooted path is
    ''' returned unchanged. A relative path is resolved against the config file's folder, so "Data
    ''' Source=data\db" beside a config in folder F yields F\data\db.
    ''' </summary>
    Private Function Get_DataBase(ByVal ConfigPath As String) As String
        Dim DBFile As String = Nothing

        If Not System.IO.File.Exists(ConfigPath) Then Return DBFile

        Dim exeConfigFileMap As New ExeConfigurationFileMap()
        exeConfigFileMap.ExeConfigFilename = ConfigPath
        Dim config As Configuration = ConfigurationManager.OpenMappedExeConfiguration(exeConfigFileMap, ConfigurationUserLevel.None)
        DBFile = config.ConnectionStrings.ConnectionStrings(ConnName).ConnectionString
        If Not IsNothing(DBFile) Then
            Dim ConStr() As String = Split(DBFile, ";")
            Dim i As Integer
            For i = ConStr.GetLowerBound(0) To ConStr.GetUpperBound(0)
                ' The limit of 2 keeps any '=' inside the value. Under Option Compare Text the key
                ' matches in any letter case.
                Dim ConStr2() As String = Split(ConStr(i).Trim, "=", 2)
                If 2 = ConStr2.Length AndAlso "Data Source" = ConStr2(0).Trim Then
                    DBFile = ConStr2(1).Trim
                    Exit For
                End If
            Next i
            ' When the loop ends without Exit For, i is one past the upper bound, meaning no Data
            ' Source entry was found.
            If ConStr.GetUpperBound(0) < i Then DBFile = Nothing
        End If
        If IsNothing(DBFile) OrElse System.IO.Path.IsPathRooted(DBFile) Then Return DBFile
        Dim DirPath As String = System.IO.Path.GetDirectoryName(ConfigPath)
        ' Without the trailing separator, Uri would treat the last folder as a file and replace it
        ' when combining.
        If Not DirPath.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()) Then DirPath &= System.IO.Path.DirectorySeparatorChar
        Dim dirUri As New Uri(DirPath)
        Dim fileUri As New Uri(dirUri, DBFile)
        ' LocalPath converts the combined URI back to a file-system path with ".." segments
        ' resolved.
        DBFile = fileUri.LocalPath
        Return DBFile
    End Function

    ''' <summary>
    ''' Returns the executable path of the first running SoftBallScore process whose folder also
    ''' contains windmill.exe, or "" if none does. String.Replace is case-sensitive regardless of
    ''' Option Compare, so only the exact "SoftBallScore.exe" text is swapped.
    ''' </summary>
    Private Function GetWindmillPath() As String
        Dim PP As String = ""
        Dim PsArr() As System.Diagnostics.Process

        PsArr = System.Diagnostics.Process.GetProcessesByName("SoftBallScore")
        If PsArr.Length = 0 Then Return PP

        For Each p As System.Diagnostics.Process In PsArr
            Dim mm As System.Diagnostics.ProcessModule = p.MainModule
            PP = mm.FileName
            If System.IO.File.Exists(PP.Replace("SoftBallScore.exe", "windmill.exe")) Then Return PP
        Next p
        Return ""
    End Function

    Private Sub IPButton_MouseDown(ByVal sender As Object, ByVal e As Windows.Forms.MouseEventArgs) Handles IPButtonA.MouseDown
        Dim bFlag As Integer

        bFlag = 0
        ' bFlag 0 means a plain left click. bFlag 1 comes from shift-left, ButtonCode 1 or a right
        ' click; only the left-button path also calls BallCount(0) first. bFlag 2 comes from
        ' ctrl-left, ButtonCode 2 or a middle click.
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                If ((1 = ClickMode AndAlso My.Computer.Keyboard.ShiftKeyDown) OrElse (2 = ClickMode AndAlso 1 = ButtonCode)) Then
                    bFlag = 1
                    Call BallCount(0)
                ElseIf ((1 = ClickMode AndAlso My.Computer.Keyboard.CtrlKeyDown) OrElse (2 = ClickMode AndAlso 2 = ButtonCode)) Then
                    bFlag = 2
                End If
            Case Windows.Forms.MouseButtons.Right
                bFlag = 1
            Case Windows.Forms.MouseButtons.Middle
                bFlag = 2
        End Select
        RadioButton1.Checked = True
        Call IPButton_Exec(bFlag, 0, False)
        Call Exit_OrderMode()
    End Sub

    ''' <summary>
    ''' bFlag chooses the outcome: 0 for an illegal pitch as a ball (a walk on the fourth), 1 for
    ''' hit by pitch, 2 for batting obstruction. Each branch records anything only when Obstruction
    ''' returns True.
    ''' </summary>
    Private Sub IPButton_Exec(ByVal bFlag As Integer, ByVal xFlag0 As Integer, ByVal Mode As Boolean)
        Dim Flag As Integer = xFlag0
        Dim IFlag As Integer = AdvancedCheck(False, 0, "") * 1024
        ' Runner(InningTB, 0) holds the 1-based batting slot; UNCombo is indexed with StNo-1.
        Dim StNo As Integer = Integer.Parse(Runner(InningTB, 0).Text)
        ' The count comes from label text lengths, so three ball marks and one strike mark give
        ' "(3-1)". "*" is a placeholder that each branch replaces with the outcome.
        Dim s1 As String = PName(InningTB)(UNCombo(InningTB, StNo - 1).SelectedIndex, 0) & " *(" & BallLabel.Text.Length.ToString & "-" & StrikeLabel.Text.Length.ToString & If("0" = BCountLabel.Text, "", BSF_CountUp(32, "").Split(","c)(1)) & ")"
        Dim s2 As String = PName(InningTB)(UNCombo(InningTB, StNo - 1).SelectedIndex, 4) & " *(" & BallLabel.Text.Length.ToString & "-" & StrikeLabel.Text.Length.ToString & If("0" = BCountLabel.Text, "", BSF_CountUp(32, "").Split(","c)(1)) & ")"
        ' Seat "1" of the fielding side names the pitcher, whom every branch cites.
        Dim s3 As String = Get_SeatName(True, "1", InningTB Xor 1, 1, OldPosition(InningTB Xor 1)) & " 不正投球"
        Dim s4 As String = "illegal pitch by " & Get_SeatName(False, "1", InningTB Xor 1, 1, OldPosition(InningTB Xor 1))
        Dim Balls As Boolean = Full_Base()
        Dim BData(-1) As String

        Select Case bFlag
            Case 0
                Dim Cmt1 As String = "不正投球"
                If Obstruction(0, Flag, Mode) Then
                    ' With three balls already shown, this pitch is the fourth and becomes a walk.
                    ' Otherwise only BSF_CountUp(257) runs and s1 keeps its "*".
                    If 3 = BallLabel.Text.Length Then
                        Cmt1 &= "(四球)"
                        Call BoB(18, False)
                        If Balls Then
                            ' Only when Full_Base() is True are stat 15 for the batter and inning
                            ' record 15 each incremented by one.
                            Call intCountUp(InningTB, PlayerIndex(InningTB, StNo, 1), 15, 1, False)
                            Call InningRecUp(InningCt, 15, 0, 1)
                        End If
                        s1 = s1.Replace("*", "四球")
                        s2 = s2.Replace("*", "walked ")
                    Else
                        Call BSF_CountUp(257, "")
                    End If
                    PlayIndex += 1
                    Call XUndone(0, PlayIndex, Cmt1, 5, IFlag Or bFlag, BData, True)
                    Call Create_PlayByPlay(True, 1, PlayIndex, 2, s3, "")
                    Call Create_PlayByPlay(False, 1, PlayIndex, 2, s4, "")
                    ' A "*" still present means no walk occurred, so no batter text is passed to
                    ' AdvancedCheck.
                    If 0 > s1.IndexOf("*") Then
                        Call AdvancedCheck(True, PlayIndex, s1 & "|" & s2)
                    Else
                        Call AdvancedCheck(True, PlayIndex, "")
                    End If
                    Exit Sub
                End If
            Case 1
                If Obstruction(8, Flag, Mode) Then
                    Call BoB(19, False)
                    If True = Balls Then
                        Call intCountUp(InningTB, PlayerIndex(InningTB, StNo, 1), 15, 1, False)
                        Call InningRecUp(InningCt, 15, 0, 1)
                    End If
                    PlayIndex += 1
                    Call XUndone(0, PlayIndex, "不正投球(死球)", 5, IFlag Or bFlag, BData, True)
                    ' Unlike the other branches, the hit-by-pitch lines pass (InningTB Xor 1)+1 in
                    ' place of 2.
                    Call Create_PlayByPlay(True, 1, PlayIndex, (InningTB Xor 1) + 1, s3, "")
                    Call Create_PlayByPlay(False, 1, PlayIndex, (InningTB Xor 1) + 1, s4, "")
                    Dim ss As String = s1.Replace("*", "死球") & "|" & s2.Replace("*", "hit by pitch ")
                    Call AdvancedCheck(True, PlayIndex, ss)
                    Exit Sub
                End If
            Case 2
                If Obstruction(18, Flag, Mode) Then
                    If True = Balls Then
                        Call intCountUp(InningTB, PlayerIndex(InningTB, StNo, 1), 15, 1, False)
                        Call InningRecUp(InningCt, 15, 0, 1)
                    End If
                    PlayIndex += 1
                    ' Flag is the fielder's seat shifted by 128. Seat 2 with IFlag 1024 and bFlag
                    ' 2 gives 1024 Or 256 Or 2 = 1282.
                    Call XUndone(0, PlayIndex, "不正投球(打妨)", 5, IFlag Or (Flag * 128) Or bFlag, BData, True)
                    Call Create_PlayByPlay(True, 1, PlayIndex, 2, s3, "")
                    Call Create_PlayByPlay(False, 1, PlayIndex, 2, s4, "")
                    Dim ss As String = s1.Replace("*", "打撃妨害") & "|" & s2.Replace("*", "bstruction ")
                    Call AdvancedCheck(True, PlayIndex, ss)
                    ' A seat above 0 names the offending fielder and adds one to that player's
                    ' stat 3 and one via H_ECountup for the fielding side.
                    If Flag > 0 Then
                        Call Create_PlayByPlay(True, 1, PlayIndex, 2, Get_SeatName(True, Flag.ToString, InningTB Xor 1, 1, OldPosition(InningTB Xor 1)) & " 打撃妨害", "")
                        Call Create_PlayByPlay(False, 1, PlayIndex, 2, "Obstruction By " & Get_SeatName(False, Flag.ToString, InningTB Xor 1, 1, OldPosition(InningTB Xor 1)), "")
                        Call intCountUp(InningTB Xor 1, PlayerIndex(InningTB Xor 1, Flag, 3), 3, 1, False)
                        Call H_ECountup(InningTB Xor 1, 1)
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The click only leaves order mode; the action itself runs in the MouseDown handler.
    ''' </summary>
    Private Sub WPButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WPButtonA.Click
        Call Exit_OrderMode()
    End Sub

    Private Sub WPButton_MouseDown(ByVal sender As Object, ByVal e As Windows.Forms.MouseEventArgs) Handles WPButtonA.MouseDown, PBButtonA.MouseDown
        Dim bFlag, Flag As Integer

        ' A button showing "W" (any case, under Option Compare Text) gives 0 and the other button
        ' gives 1. Only shift-left, ButtonCode 1 or a right click set Flag 1. Ctrl-left still runs
        ' with Flag 0, and other buttons return without acting.
        bFlag = If("W" = DirectCast(sender, Button).Text, 0, 1)
        Flag = 0
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                If ((1 = ClickMode AndAlso My.Computer.Keyboard.ShiftKeyDown) OrElse (2 = ClickMode AndAlso 1 = ButtonCode)) Then Flag = 1
            Case Windows.Forms.MouseButtons.Right
                Flag = 1
            Case Else
                Exit Sub
        End Select
        RadioButton1.Checked = True
        Call WPButton_Exec(bFlag, Flag, False)
    End Sub
End Class
