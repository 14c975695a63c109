' Records plate-appearance results for the side at bat (`InningTB`): walks, intentional walks,
' strikeouts, hit-by-pitch, sacrifice bunts and sacrifice flies. It also filters keys in the
' lineup combo boxes and repositions button panels when the side changes. Each result follows the
' same order of calls. `AdvancedCheck(False…)` takes a snapshot flag, the score is read, and
' `OutCheck`/`GoCheck`/`BoB` move the players. RBIs come from the score difference, `PutRealPlay`
' writes the score sheet, `PlayIndex` is bumped, `XUndone` logs an undo entry, and
' `AdvancedCheck(True…)` gets the "Japanese|English" text. `strPbP`, `bCountFlag`, `PlayIndex` and
' `battCount` are shared form state.
Option Compare Text
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Threading
Imports System.Xml.Serialization
Imports System.Printing
Imports JalvoRia.ExcelCreator

Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form

#Region "変数の定義"

#End Region

#Region "フォームコントロール"

    ''' <summary>
    ''' Decides per keystroke whether a lineup combo box accepts the key; setting `e.Handled` to
    ''' True discards it. Backspace is the one key left unhandled in every case.
    ''' </summary>
    Private Sub pComboBox00_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles pComboBox00.KeyPress, pComboBox16.KeyPress, pComboBox15.KeyPress, pComboBox14.KeyPress, pComboBox13.KeyPress, pComboBox12.KeyPress, pComboBox11.KeyPress, pComboBox10.KeyPress, pComboBox08.KeyPress, pComboBox07.KeyPress, pComboBox06.KeyPress, pComboBox05.KeyPress, pComboBox04.KeyPress, pComboBox03.KeyPress, pComboBox02.KeyPress, pComboBox01.KeyPress, pComboBox18.KeyPress, pComboBox17.KeyPress, pComboBox09.KeyPress, pComboBox19.KeyPress
        Dim selCombo As ComboBox = DirectCast(sender, ComboBox)
        ' The two-digit suffix of the control name gives the row and column, e.g. `pComboBox13`
        ' gives row 1 and column 4, and `pComboBox09` gives row 0 and column 0.
        Dim selRow As Integer = Integer.Parse(selCombo.Name.Replace("pComboBox", ""))
        ' Shifts the ones digit up by one and wraps 9 to 0, so the column matches the `OrderLabel`
        ' indexing.
        Dim selCol As Integer = ((selRow Mod 10) + 1) Mod 10
        selRow = selRow \ 10

        ' Upper-casing first lets lowercase r/h/p/d/o match the letter cases below.
        e.KeyChar = Char.ToUpper(e.KeyChar)

        Select Case e.KeyChar
            Case Chr(Keys.Back)
            Case "1"c To "9"c
                ' Digits are refused only during a game, on the row of the side now batting, and
                ' while the box shows normal text colour; otherwise they pass.
                e.Handled = Game And (selRow Xor InningTB) = 0
                e.Handled = e.Handled And
                      selCombo.ForeColor = SystemColors.WindowText
            Case "R"c
                ' R and H are accepted only while the matching order label has the same colour as
                ' the `RLabel` or `BLabel` marker.
                e.Handled = OrderLabel(selRow, selCol).BackColor <> RLabel.BackColor
            Case "H"c
                e.Handled = OrderLabel(selRow, selCol).BackColor <> BLabel.BackColor
            Case "P"c
                ' P needs the last `PositionT` column of this row to be visible, and is refused
                ' for the batting side during a game; D adds the border check below.
                e.Handled = Not PositionT(selRow, PositionT.GetUpperBound(1)).Visible
                e.Handled = e.Handled Or (Game And (selRow Xor InningTB) = 0)
            Case "D"c
                e.Handled = Not PositionT(selRow, PositionT.GetUpperBound(1)).Visible
                e.Handled = e.Handled Or (Game And (selRow Xor InningTB) = 0)
                ' During a game, D is also refused when the order label has no border.
                e.Handled = e.Handled Or (Game And OrderLabel(selRow, selCol).BorderStyle = BorderStyle.None)
            ' O is the inverse of the batting-side rule: it needs a game, a visible position
            ' column, the fielding row, and an order label that is not bordered FixedSingle.
            Case "O"c
                e.Handled = Not Game
                e.Handled = e.Handled Or Not PositionT(selRow, PositionT.GetUpperBound(1)).Visible
                e.Handled = e.Handled Or (selRow Xor InningTB) = 0
                e.Handled = e.Handled Or OrderLabel(selRow, selCol).BorderStyle = BorderStyle.FixedSingle
            ' Every other key is swallowed, including Return, which is still acted on just below.
            Case Else
                e.Handled = True
        End Select

        ' Return is discarded above but moves focus to the next tab stop, so Enter steps through
        ' the lineup.
        If e.KeyChar = Chr(Keys.Return) Then
            SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If

    End Sub
#End Region

#Region "攻守交替時の色初期化"
    ''' <summary>
    ''' Clears one highlight colour from the batting side's order labels. Column 0 is skipped
    ''' because the loop starts at 1.
    ''' </summary>
    Private Sub BatterColor(ByVal Col As Color)
        Dim i As Integer
        For i = 1 To OrderLabel.GetUpperBound(1)
            If OrderLabel(InningTB, i).BackColor = Col Then
                OrderLabel(InningTB, i).BackColor = SystemColors.Control
            End If
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Mirrors the clicked colour into `Label98` and resets every order label in row 0 to the
    ''' default colour.
    ''' </summary>
    Private Sub Label33_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label33.BackColorChanged, Label34.BackColorChanged, Label35.BackColorChanged, Label36.BackColorChanged, Label38.BackColorChanged, Label39.BackColorChanged, Label40.BackColorChanged, Label41.BackColorChanged, Label42.BackColorChanged, Label43.BackColorChanged, Label44.BackColorChanged, Label45.BackColorChanged, Label46.BackColorChanged
        Label98.BackColor = DirectCast(sender, Label).BackColor
        For Ctrl As Integer = OrderLabel.GetLowerBound(1) To OrderLabel.GetUpperBound(1)
            OrderLabel(0, Ctrl).BackColor = SystemColors.Control
        Next
    End Sub
    ''' <summary>
    ''' Same as the row-0 handler, but for row 1, with `Label114` showing the colour.
    ''' </summary>
    Private Sub Label48_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label48.BackColorChanged, Label49.BackColorChanged, Label50.BackColorChanged, Label51.BackColorChanged, Label52.BackColorChanged, Label53.BackColorChanged, Label54.BackColorChanged, Label55.BackColorChanged, Label56.BackColorChanged, Label57.BackColorChanged, Label58.BackColorChanged, Label59.BackColorChanged, Label60.BackColorChanged, Label61.BackColorChanged
        Label114.BackColor = DirectCast(sender, Label).BackColor
        For Ctrl As Integer = OrderLabel.GetLowerBound(1) To OrderLabel.GetUpperBound(1)
            OrderLabel(1, Ctrl).BackColor = SystemColors.Control
        Next
    End Sub

    Private Sub TableLayoutPanel8_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TableLayoutPanel8.LocationChanged
        ButtonMove()
    End Sub

    ''' <summary>
    ''' Places button panels 14 and 15 relative to whichever lineup panel (8 for `InningTB` 0, 9
    ''' otherwise) belongs to the side at bat.
    ''' </summary>
    Private Sub ButtonMove()
        If InningTB = 0 Then
            ' When `RList` sits on the batting panel, panels 14, 17 and 18 are right-aligned to
            ' its edge. E.g. Left 10, Width 400 and the three widths 100+50+50 give Left 210.
            If RList.X = TableLayoutPanel8.Left Then
                TableLayoutPanel14.Left = RList.X + TableLayoutPanel8.Width -
                                      (TableLayoutPanel14.Width + TableLayoutPanel17.Width + TableLayoutPanel18.Width)
            Else
                TableLayoutPanel14.Left = TableLayoutPanel8.Left
            End If
            ' Centres panel 15 over the other side's panel. With Width 400 and panel 14 at 100, it
            ' goes 150 pixels in from panel 9's left.
            TableLayoutPanel15.Left = TableLayoutPanel9.Left + (TableLayoutPanel8.Width - TableLayoutPanel14.Width) \ 2
        Else
            If RList.X = TableLayoutPanel9.Left Then
                TableLayoutPanel14.Left = RList.X + TableLayoutPanel9.Width -
                                      (TableLayoutPanel14.Width + TableLayoutPanel17.Width + TableLayoutPanel18.Width)
            Else
                TableLayoutPanel14.Left = TableLayoutPanel9.Left
            End If
            TableLayoutPanel15.Left = TableLayoutPanel8.Left + (TableLayoutPanel8.Width - TableLayoutPanel14.Width) \ 2
        End If
    End Sub

    Private Sub TableLayoutPanel9_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TableLayoutPanel9.LocationChanged
        ButtonMove()
    End Sub

#Region "ベースオンボール"

    ''' <summary>
    ''' Records a walk. `bFlagX` bit 1 marks an intentional walk and bit 8 a penalty walk; the whole
    ''' value is also OR-ed into the undo flag.
    ''' </summary>
    Private Sub BaseOnBalls(ByVal bFlagX As Integer, ByVal Mode As Boolean)
        Exit_OrderMode()

        Dim PenDes(,) As String = {{"", ""}, {"P", "ペナルティ"}}
        Dim PenaltyBit As Integer
        Dim PName As String = ""
        Dim PName1 As String = ""
        Dim PinchRun As Integer
        Dim strCmnt As String
        Dim rData() As String

        ' E.g. `bFlagX` = 9 gives PenaltyBit 1 and PinchRun 1, so `strCmnt` becomes "故P四球" and the
        ' undo label is "故意四球".
        PenaltyBit = (bFlagX And 8) \ 8
        bCountFlag = (PenaltyBit = 0)
        PName = ""
        PName1 = ""
        ' Despite its name, this bit selects the intentional-walk branch.
        PinchRun = bFlagX And 1
        strCmnt = PenDes(PenaltyBit, 0) & "四球"
        If PinchRun = 1 Then
            Dim res As DialogResult = DialogResult.OK
            ' When `Mode` is True the confirmation is skipped and `res` stays OK.
            If Mode = False Then
                res = MessageBox.Show(Me, "故意四球ですか？", "カウント確認",
                                  MessageBoxButtons.OKCancel, MessageBoxIcon.Question,
                                  MessageBoxDefaultButton.Button1)
            End If

            If Not res = Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            ' For data without the `R2020` bit, `bCountUp` is called with the number of balls
            ' still short of three, e.g. 2 when one ball is shown.
            If (DataVer And R2020) = 0 Then
                bCountUp(3 - BallLabel.Text.Length, False)
            End If
            ' The count is shown as "balls-strikes", with "/pitches" added from the second field
            ' of `BSF_CountUp(32, "")`. The pitch part is left out when `BCountLabel` reads "0".
            PName = " 故意四球 (" & BallLabel.Text.Length.ToString & "-" &
                        StrikeLabel.Text.Length.ToString & If("0" = BCountLabel.Text, "",
                                                "/" & BSF_CountUp(32, "").Split(",")(1)) & ")"
            ' Discards the pitch records of this plate appearance.
            ReDim Balls(5, 0)
            strCmnt = "故" & strCmnt
        Else
            ' An ordinary walk needs three balls already shown; otherwise the walk button flashes
            ' and nothing is recorded.
            If 3 > BallLabel.Text.Length Then
                Blink_Button(BoBallsA)
                Exit Sub
            End If
            PName = " " & PenDes(PenaltyBit, 1) & "四球 (" & BallLabel.Text.Length.ToString & "-" &
                        StrikeLabel.Text.Length.ToString & "/" &
                            BSF_CountUp(32, "").Split(",")(1) & ")"
        End If

        Dim flag As Integer

        ' Multiplying by 1024 moves the snapshot flag above the low bits, so it can be OR-ed with
        ' `bFlagX` without overlap.
        flag = AdvancedCheck(False, 0, "") * 1024
        ' The score is read before the runners move; any change afterwards is credited as RBIs to
        ' the batter.
        Dim ptx As String = PointL(InningTB, InningCt \ 2).Text
        Dim rx As Integer = Integer.Parse(Runner(InningTB, 0).Text)
        ' Nothing below runs, and no undo entry is made, unless `OutCheck(4…)` returns True.
        If OutCheck(4, "", True) Then
            PName1 = Me.PName(InningTB)(UNCombo(InningTB, rx - 1).SelectedIndex, 4) & PName

            PName = Me.PName(InningTB)(UNCombo(InningTB, rx - 1).SelectedIndex, 0) & PName

            ' E.g. a score going from "2" to "3" gives diff 1, which is added to the batter's
            ' counter 15 and to the inning record.
            BoB(18, 1 = PinchRun)
            Dim pty As String = PointL(InningTB, InningCt \ 2).Text
            If ptx <> pty Then
                Dim diff As Integer = Integer.Parse(pty) - Integer.Parse(ptx)
                intCountUp(InningTB, PlayerIndex(InningTB, rx, 1), 15, diff, False)
                InningRecUp(InningCt, 15, 0, diff)
            End If

            PutRealPlay(PlayerIndex(InningTB, rx, 1), strCmnt, 0, ptx <> pty)
            PlayIndex += 1

            ' A walk carries no extra undo data, so an empty array is passed.
            ReDim rData(-1)
            XUndone(0, PlayIndex, If(PName.IndexOf("故意") >= 0, "故意四球", _
                                     PenDes(PenaltyBit, 1) & "四球"), 20, flag Or bFlagX,
            rData, True)
            ' Turns the Japanese wording into the English line, e.g. "故意四球" becomes "intentionaly
            ' walked".
            PName1 = PName1.Replace("ペナルティ", "penalty ")

            PName1 = PName1.Replace("四球", "walked")

            PName1 = PName1.Replace("故意", "intentionaly ")
            AdvancedCheck(True, PlayIndex, PName & "|" & PName1)
        End If
    End Sub

    ''' <summary>
    ''' Flashes the button red twice, with an 800 Hz, 200 ms beep each time. The UI thread is
    ''' blocked for about half a second.
    ''' </summary>
    Private Sub Blink_Button(BlkButton As Button)

        Dim BackColor1 = BlkButton.BackColor
        BlkButton.BackColor = Color.Red
        ' `Refresh` forces an immediate repaint; without it the colour changes would not show
        ' while the thread is busy beeping and sleeping.
        BlkButton.Refresh()
        Console.Beep(800, 200)
        BlkButton.BackColor = BackColor1
        BlkButton.Refresh()
        Threading.Thread.Sleep(150)             'ms待機
        BlkButton.BackColor = Color.Red
        BlkButton.Refresh()
        Console.Beep(800, 200)
        BlkButton.BackColor = BackColor1


    End Sub
#End Region

#Region "三振"
    Private Sub Kill_Click(sender As Object, e As EventArgs) Handles KillA.Click

    End Sub

    ''' <summary>
    ''' Records a strikeout. `kCodeX` bits 1 to 4 give the kind (1 swinging, 2 looking, 3 bunt, any
    ''' other value penalty) and bit 8 the penalty flag.
    ''' </summary>
    Private Sub Kill_Exec(ByVal kCodeX As Integer, ByVal Mode As Boolean)
        Dim PenDes(,) As String = {{"", ""}, {"P", "ペナルティ"}}
        Dim kCode As Integer
        Dim PenaltyBit As Integer
        Dim flag As Integer
        Dim rx As Integer
        ' E.g. `kCodeX` = 8 gives kCode 0 and PenaltyBit 1, so the text reads "ペナルティ三振" and
        ' "struck out penalty".
        kCode = kCodeX And 7
        PenaltyBit = (kCodeX And 8) \ 8
        bCountFlag = (PenaltyBit = 0)

        Exit_OrderMode()
        flag = AdvancedCheck(False, 0, "") * 1024
        rx = Integer.Parse(Runner(InningTB, 0).Text)
        ' Builds the Japanese and English lines in `strPbP`; `StrikeOut` then appends to both, so
        ' this must run before it.
        strPbP = {PName(InningTB)(UNCombo(InningTB, rx - 1).SelectedIndex, 0) &
            If(kCode = 1, " 空振り", If(kCode = 2, " 見逃し", If(kCode = 3, " バント",
                        " " & PenDes(PenaltyBit, 1)))) &
            "三振 (" & BallLabel.Text.Length.ToString & "-" & StrikeLabel.Text.Length.ToString & "/" & _
            BSF_CountUp(32, "").Split(",")(1) & ")",
                PName(InningTB)(UNCombo(InningTB, rx - 1).SelectedIndex, 4) & " struck out " & _
            If(kCode = 1, "swinging", If(kCode = 2, "looking", If(kCode = 3, "by rule on bunt",
                If("" <> PenDes(PenaltyBit, 1), "penalty", "")))) &
            " (" & BallLabel.Text.Length.ToString & "-" & StrikeLabel.Text.Length.ToString & "/" &
            BSF_CountUp(32, "").Split(",")(1) & ")"}
        Dim ErrPl As String = ""

        ' A False result means the user cancelled in `GoCheck`; nothing is written, but `strPbP`
        ' is still reset below.
        If StrikeOut(Mode, kCode, ErrPl) Then

            ' Text before the first "@" is the display line. The "@…@" part that `StrikeOut`
            ' appended holds the fielder path.
            Dim p1 As String = strPbP(0).Substring(0, strPbP(0).IndexOf("@"))
            Dim p2 As String = strPbP(1).Substring(0, strPbP(1).IndexOf("@"))
            Dim rData(0) As String
            ' Removing the display text and the "@" marks leaves only the path, ">" or
            ' "fielder>fielder", which is stored with the undo entry.
            rData(0) = strPbP(0).Replace(p1, "").Replace("@", "")

            ' The sheet abbreviation is the first letter of the kind, e.g. "空三振" for swinging.
            PutRealPlay(StrikeCount(3), If(kCode = 1, "空", If(kCode = 2, "見", If(kCode = 3, "バ", PenDes(PenaltyBit, 0)))) &
            "三振")
            PlayIndex += 1

            XUndone(0, PlayIndex, If(kCode = 1, "空振り", If(kCode = 2, "見逃し", If(kCode = 3, "バント",
                        PenDes(PenaltyBit, 1)))) & "三振", 22, flag Or kCodeX,
            rData, True)
            AdvancedCheck(True, PlayIndex, p1 & "|" & p2)

            ' `StrikeOut` sets `ErrPl` to "|" when no putout was recorded. Otherwise its Japanese
            ' and English halves are added as fielder play-by-play.
            If ErrPl <> "|" Then
                Create_PlayByPlay(True, 5, PlayIndex, 2, _
                    ErrPl.Split("|")(0), "")
                Create_PlayByPlay(False, 5, PlayIndex, 2, _
                    ErrPl.Split("|")(1), "")
            End If
        End If
        ' Clears the shared text on every path, so the next play starts from empty strings.
        strPbP = {"", ""}
    End Sub

    Private Function StrikeOut(ByVal Mode As Boolean, ByVal kCode As Integer, ByRef Bct As String) As Boolean
        Dim PName As String
        Dim bOut As Boolean = True
        ' A bunt strikeout, or fewer than two outs with first base occupied, runs the `OutCheck`
        ' calls below before fielders are read.
        If (3 = kCode) OrElse (2 > OutLabel.Text.Length AndAlso
                      "" <> Runner(InningTB, 1).Text) Then

            If "2" = SubForm.RichTextBox2.Text Then
                OutCheck(17, ">2", True) 'sacrifice fly(2nd base out)
            Else
                OutCheck(8, "", True) 'Dropped third strike
                OutCheck(2, "2", True)
            End If
        End If
        ' `Bct` collapses to "|" when neither language mentions a putout, which tells `Kill_Exec`
        ' to add no fielder entries.
        Bct = get_APplayer(True, "") & "|" & get_APplayer(False, "")
        If 0 > Bct.IndexOf("刺殺") And 0 > Bct.IndexOf("putout") And
            0 > Bct.IndexOf("Putout") Then
            Bct = "|"
        End If
        ' E.g. no putout gives "@>@", while a putout with the text boxes "2" and "3" gives
        ' "@2>3@".
        PName = "@" & If("|" = Bct, ">", SubForm.RichTextBox1.Text & ">" & SubForm.RichTextBox2.Text) & "@"
        ' `GoCheck` is asked when a manual entry is made or a putout exists; a False reply from it
        ' aborts the whole strikeout.
        If OutLabel.Visible And (Not Mode OrElse "|" <> Bct) Then
            bOut = GoCheck(20)
        Else
            ' Otherwise the batter is treated as reaching base on the dropped third strike, with
            ' the negative code, provided outs are shown.
            If OutLabel.Visible Then
                strPbP(0) &= " 振り逃げ"
                strPbP(1) &= " dropped third strike"
            End If
            BoB(-20, False)
        End If
        strPbP(0) &= PName
        strPbP(1) &= PName

        Return bOut
    End Function

    ''' <summary>
    ''' Records a hit-by-pitch. It follows the walk path with `BoB` code 19 and undo code 21, but
    ''' passes no extra bits.
    ''' </summary>
    Private Sub HbPitch_Click(sender As Object, e As EventArgs) Handles HbPitchA.Click
        Exit_OrderMode()

        Dim flag As Integer
        Dim pty As String
        flag = AdvancedCheck(False, 0, "") * 1024

        Dim ptx As String = PointL(InningTB, InningCt \ 2).Text
        Dim rx As Integer = Integer.Parse(Runner(InningTB, 0).Text)

        Dim PName As String = Me.PName(InningTB)(UNCombo(InningTB, rx - 1).SelectedIndex, 0) & " 死球 (" & BallLabel.Text.Length.ToString & "-" &
            StrikeLabel.Text.Length.ToString & If("0" = BCountLabel.Text, "",
                    "/" & BSF_CountUp(32, "").Split(",")(1)) & ")"
        Dim PName1 As String = Me.PName(InningTB)(UNCombo(InningTB, rx - 1).SelectedIndex, 4) & " hit by pitch (" &
            BallLabel.Text.Length.ToString & "-" & StrikeLabel.Text.Length.ToString & If(
                        "0" = BCountLabel.Text, "", "/" & BSF_CountUp(32, "").Split(",")(1)) & ")"
        ' Only a True return from `OutCheck(4…)` lets the runners move and the play get recorded.
        If OutCheck(4, "", True) Then ' HBP
            BoB(19, False)
            pty = PointL(InningTB, InningCt \ 2).Text
            If ptx <> pty Then
                Dim diff As Integer = Integer.Parse(pty) - Integer.Parse(ptx)
                intCountUp(InningTB, PlayerIndex(InningTB, rx, 1), 15, diff, False)
                InningRecUp(InningCt, 15, 0, diff)
            End If
            PutRealPlay(PlayerIndex(InningTB, rx, 1), "死球", 0, ptx <> pty)
            PlayIndex += 1
            Dim rData(-1) As String
            XUndone(0, PlayIndex, "死球", 21, flag, rData, True)
            AdvancedCheck(True, PlayIndex, PName & "|" & PName1)
        End If
    End Sub

#End Region

#Region "ボールバント"
    Private Sub Bunt_Click(sender As Object, e As EventArgs) Handles BuntA.Click
        Exit_OrderMode()
        Bunt_Exec(False)
    End Sub

    ''' <summary>
    ''' Records a sacrifice bunt. It builds the sheet abbreviation from the fielders, lets `GoCheck`
    ''' or `BoB` place the batter, then advances runners and credits RBIs from the score change.
    ''' </summary>
    Private Sub Bunt_Exec(ByVal Mode As Boolean)
        Dim PName1 As String
        Dim PName As String
        Dim ErrPos1 As String
        Dim flag As Integer
        ' Snapshot of batter and bases 1 to 3 taken before `GoCheck`, so later steps can tell
        ' which runners were on at the start.
        Dim runner1(3) As String
        Dim rbi As Integer

        bCountFlag = False
        flag = AdvancedCheck(False, 0, "") * 1024
        Dim RnName As Integer = CInt(Runner(InningTB, 0).Text)
        PName1 = Me.PName(InningTB)(UNCombo(InningTB, RnName - 1).SelectedIndex, 4) & " sacrifice bunt (" &
        BallLabel.Text.Length.ToString & "-" & StrikeLabel.Text.Length.ToString & If(
            "0" = BCountLabel.Text, "", "/" & BSF_CountUp(32, "").Split(",")(1)) & ")"
        PName = Me.PName(InningTB)(UNCombo(InningTB, RnName - 1).SelectedIndex, 0) & " 犠牲バント (" &
        BallLabel.Text.Length.ToString & "-" & StrikeLabel.Text.Length.ToString & If(
                "0" = BCountLabel.Text, "", "/" & BSF_CountUp(32, "").Split(",")(1)) & ")"
        ErrPos1 = get_APplayer(True, "")
        Dim ErrPos2 = get_APplayer(False, "")
        Dim strba As String = "犠打"
        ' The single character after "補殺:" is put in front, e.g. "…補殺:1…" gives "1犠打".
        If 0 <= ErrPos1.IndexOf("補殺") Then
            strba = ErrPos1.Substring(ErrPos1.IndexOf("補殺:") + 3, 1) &
                strba

        End If
        ' Without a putout both fielder texts are dropped. With a putout but no assist, the
        ' character after "刺殺:" is used instead.
        If 0 > ErrPos1.IndexOf("刺殺") Then
            ErrPos1 = ""
            ErrPos2 = ""
        ElseIf "犠打" = strba Then
            strba = ErrPos1.Substring(ErrPos1.IndexOf("刺殺:") + 3, 1) &
                    strba

        End If
        ' When no fielder code was found but `ErrPos` is set, the play is written as an error
        ' sacrifice, `ErrPos` & "犠失".
        If "犠打" = strba And
        "" <> ErrPos Then
            strba = ErrPos & "犠失"
        End If

        ' The fielder path is ">" when no putout was found, else "box1>box2"; it goes with the
        ' undo entry and its label.
        Dim pData() As String = {If("" = ErrPos1, ">", SubForm.RichTextBox1.Text & ">" & SubForm.RichTextBox2.Text)}

        Dim ptx As String = PointL(InningTB, InningCt \ 2).Text
        runner1(0) = Runner(InningTB, 0).Text 'batter index
        runner1(1) = Runner(InningTB, 1).Text 'runner index
        runner1(2) = Runner(InningTB, 2).Text 'runner index
        runner1(3) = Runner(InningTB, 3).Text 'runner index
        ' In `Mode`, an empty second text box skips `GoCheck` and calls `BoB(-16)` directly; a
        ' cancelled `GoCheck` leaves the play unrecorded.
        If Not Mode OrElse "" <> SubForm.RichTextBox2.Text Then
            If Not GoCheck(16) Then
                Exit Sub
            End If
        Else
            BoB(-16, False)
        End If


        rbi = 0
        ' Runners are advanced here only if first base was empty beforehand or still holds the
        ' same runner.
        If ("" = runner1(1)) OrElse (runner1(1) = Runner(InningTB, 1).Text) Then
            Dim pty As String
            Dim ct As Integer, p As Integer
            Dim ix As Integer

            ' move runner
            ct = 0
            p = 0
            For ix = 1 To 3
                If "" <> runner1(ix) Then
                    ct += 1
                    p = ix
                End If
            Next

            ' With nobody on base no runner moves, and the play is still written to the sheet and
            ' the undo list below.
            If 1 = ct Then
                RunnerGo(p, True)
            ElseIf 1 < ct Then
                ' With several runners, each advances only if the base behind him was occupied at
                ' the start. E.g. runners on first and third: only the runner on first moves,
                ' because the batter slot is index 0.
                For i = p To 1 Step -1
                    If "" <> runner1(i) AndAlso ("" <> runner1(i - 1)) Then
                        RunnerGo(i, True)
                    End If
                Next

            End If
            ' RBIs equal the score change, e.g. "4" to "5" gives 1, which is credited to the
            ' batter from the snapshot.
            pty = PointL(InningTB, InningCt \ 2).Text
            If ptx <> pty Then
                rbi = Integer.Parse(pty) - Integer.Parse(ptx)
                intCountUp(InningTB, PlayerIndex(InningTB, Integer.Parse(runner1(0)), 1), 15, rbi, False)
                InningRecUp(InningCt, 15, 0, rbi)
            End If
        End If

        PutRealPlay(PlayerIndex(InningTB, RnName, 1), strba, 0, 0 <> rbi)
        PlayIndex += 1
        XUndone(0, PlayIndex, "犠牲バント" &
                If(">" <> pData(0), "(" & pData(0) & ")", ""), 18, flag, pData, True)

        AdvancedCheck(True, PlayIndex, PName & "|" & PName1)

        If "" <> ErrPos1 Then
            Create_PlayByPlay(True, 5, PlayIndex, 2, ErrPos1, "")
            Create_PlayByPlay(False, 5, PlayIndex, 2, ErrPos2, "")
        End If

    End Sub

    ''' <summary>
    ''' Asks whether the batter reached base when `OutCheck(16…)` reports True. It returns False if
    ''' the user answers No or Cancel, and otherwise calls `BoB` with the play code.
    ''' </summary>
    Private Function GoCheck(ByVal Index As Integer) As Boolean
        Dim i As Integer

        i = Index
        ' When the check fails, `OutCheck(0…)` runs and `BoB` gets the positive code.
        If Not OutCheck(16, "", True) Then

            OutCheck(0, "", True)
        Else
            ' Yes has no case of its own: it falls through to the negative code below.
            Select Case MessageBox.Show(Me, "打者は出塁しましたか？", "状況確認", _
                       MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case Windows.Forms.DialogResult.No
                    MessageBox.Show(Me,
                                    "刺殺を処理してから再実行してください",
                                    "アウト処理", MessageBoxButtons.OK,
        MessageBoxIcon.Information)
                    Return False
                Case Windows.Forms.DialogResult.Cancel
                    Return False
            End Select
            ' The negated code, e.g. -20, tells `BoB` that the batter is on base; the strikeout
            ' case also gets the dropped-third-strike wording.
            i = Index * -1
            If 20 = Index Then
                strPbP(0) &= " 振り逃げ"
                strPbP(1) &= " dropped third strike"
            End If
        End If
        BoB(i, False)

        Return True

    End Function
#End Region

#Region "ボール犠飛"
    Private Sub SFly_Click(sender As Object, e As EventArgs) Handles SFlyA.Click
        Exit_OrderMode()
        sFly_Exec(False)
    End Sub

    ''' <summary>
    ''' Records a sacrifice fly. It always credits one RBI, then scores the lead runner by moving
    ''' him onto third if needed and calling `RunnerGo(3)`.
    ''' </summary>
    Private Sub sFly_Exec(ByVal Mode As Boolean)
        Dim PName As String
        Dim PName1 As String
        Dim flag As Integer
        Dim RName As Integer
        Dim ErrPos1 As String
        Dim ErrPos2 As String
        Dim pData() As String
        Dim runner1 As String

        Dim i As Integer

        bCountFlag = False
        flag = AdvancedCheck(False, 0, "") * 1024
        RName = Integer.Parse(Runner(InningTB, 0).Text)

        PName = Me.PName(InningTB)(UNCombo(InningTB, RName - 1).SelectedIndex, 0) & " 犠牲フライ (" & BallLabel.Text.Length.ToString & "-" &
            StrikeLabel.Text.Length.ToString & If("0" = BCountLabel.Text, "",
                    "/" & BSF_CountUp(32, "").Split(",")(1)) & ")"
        PName1 = Me.PName(InningTB)(UNCombo(InningTB, RName - 1).SelectedIndex, 4) & " sacrifice fly (" &
        BallLabel.Text.Length.ToString & "-" & StrikeLabel.Text.Length.ToString & If("0" = BCountLabel.Text, "",
                    "/" & BSF_CountUp(32, "").Split(",")(1)) & ")"
        ErrPos1 = get_APplayer(True, "")
        ErrPos2 = get_APplayer(False, "")
        Dim strba As String = "犠飛"

        ' Without a putout, an `ErrPos` value gives `ErrPos` & "犠飛失". With one, all text after
        ' "刺殺:" is put in front, not just one character as for bunts.
        If 0 > ErrPos1.IndexOf("刺殺") Then
            ErrPos1 = ""
            ErrPos2 = ""
            If "" <> ErrPos Then
                strba = ErrPos & strba & "失"
            End If
        Else
            strba = ErrPos1.Substring(ErrPos1.IndexOf("刺殺:") + 3) &
                strba
        End If
        pData = {If("" = ErrPos1, ">", SubForm.RichTextBox1.Text & ">" &
        SubForm.RichTextBox2.Text)}

        ' Third-base runner before `GoCheck`, used to tell whether the base changed in between.
        runner1 = Runner(InningTB, 3).Text
        If Not Mode OrElse "" <> SubForm.RichTextBox2.Text Then
            If Not GoCheck(17) Then
                Exit Sub
            End If
        Else
            BoB(-17, False)
        End If

        ' The RBI is credited before any runner moves, so it counts even when no runner scores
        ' below.
        intCountUp(InningTB, PlayerIndex(InningTB, RName, 1), 15, 1, False)
        InningRecUp(InningCt, 15, 0, 1)
        ' Takes the highest occupied base only. E.g. runners on first and second: the runner on
        ' second is moved into the third-base slot and sent home, and first stays.
        If ("" = runner1) OrElse (runner1 = Runner(InningTB, 3).Text) Then
            For i = 3 To 1 Step -1
                If "" <> Runner(InningTB, i).Text Then
                    If i <> 3 Then
                        Runner(InningTB, 3).Text = Runner(InningTB, i).Text

                        Runner(InningTB, i).Text = ""
                    End If
                    RunnerGo(3, True)
                    Exit For
                End If
            Next
        End If

        PutRealPlay(PlayerIndex(InningTB, RName, 1), strba, 0, True)
        PlayIndex += 1
        XUndone(0, PlayIndex, "犠牲フライ" &
                    If(">" <> pData(0), "(" & pData(0) & ")", ""), 19, flag, pData, True)

        AdvancedCheck(True, PlayIndex, PName & "|" & PName1)

        If "" <> ErrPos1 Then
            Create_PlayByPlay(True, 5, PlayIndex, 2, ErrPos1, "")
            Create_PlayByPlay(False, 5, PlayIndex, 2, ErrPos2, "")
        End If

    End Sub


#End Region


    ''' <summary>
    ''' Writes a play code into the batter's cell of the current inning on the batting side's sheet.
    ''' `addMode` 0 appends a new plate appearance, -1 puts a prefix on the latest one, and
    ''' `rbiFlag` sets an RBI bit.
    ''' </summary>
    Private Sub PutRealPlay(ByVal playerIndex As Integer, ByVal playStr As String,
                            Optional ByVal addMode As Integer = 0, Optional ByVal rbiFlag As Boolean = False)
        XlsCrt.SelectBook(BookID(0))
        XlsCrt.SheetNo = SheetNo(InningTB)
        ' The value at column offset 0 of the player's row picks which `battCount` slot tracks
        ' that player.
        Dim battcnt As Integer = XlsCrt.Cell("A1", 0, playerIndex).Long
        ' `InningCt \ 2` maps two half-inning counts to one column, e.g. 4 and 5 both read offset
        ' 39.
        Dim pb As String = XlsCrt.Cell("A1", InningCt \ 2 + 37, playerIndex).Str

        If 0 = addMode Then
            ' When the slot count is nonzero but the cell is empty, one comma per earlier
            ' appearance keeps the entry in its position, e.g. count 2 gives ",,四球".
            If 0 = battCount(battcnt) Then
                XlsCrt.Cell("A1", InningCt \ 2 + 37, playerIndex).Str = playStr
            Else
                If "" = pb Then
                    XlsCrt.Cell("A1", InningCt \ 2 + 37, playerIndex).Str =
                        StrDup(battCount(battcnt), ","c) & playStr
                Else
                    XlsCrt.Cell("A1", InningCt \ 2 + 37, playerIndex).Str = pb & "," & playStr
                End If
            End If
            battCount(battcnt) += 1
        ElseIf -1 = addMode Then
            Dim p = pb.Split(",")

            p(p.GetUpperBound(0)) = Replace(p(p.GetUpperBound(0)), "安打", "安")
            p(p.GetUpperBound(0)) = Replace(p(p.GetUpperBound(0)), "二塁打", "２")
            p(p.GetUpperBound(0)) = Replace(p(p.GetUpperBound(0)), "三塁打", "３")
            p(p.GetUpperBound(0)) = Replace(p(p.GetUpperBound(0)), "本塁打", "本")
            p(p.GetUpperBound(0)) = playStr & p(p.GetUpperBound(0))

            pb = String.Join(",", p)
            XlsCrt.Cell("A1", InningCt \ 2 + 37, playerIndex).Str = pb
        End If

        ' The RBI mask sits 30 columns to the right of the play cell; it is not touched when
        ' `addMode` is negative.
        If (0 <= addMode) And rbiFlag Then
            Dim rb = XlsCrt.Cell("A1", InningCt \ 2 + 67, playerIndex).Long
            ' The bit index is the count after the increment, e.g. the first appearance raises the
            ' count to 1 and sets bit value 2.
            rb = rb Or 2 ^ (battCount(battcnt))
            XlsCrt.Cell("A1", InningCt \ 2 + 67, playerIndex).Long = rb

        End If

    End Sub


End Class
