' Records fielding plays for this form and keeps the running runner and play-by-play state in step
' with them. OutCheck handles each fielding input mode: it keeps PutOut (one position digit) and
' Assist (a chain of digits) mirrored in SubForm's two rich text boxes and credits fielders
' through intCountUp. For errors it snapshots the runners with AdvancedCheck(False), logs the play
' through XUndone and writes Japanese and English play-by-play lines. AdvancedCheck(True) needs an
' earlier False call, because it compares current runners with the snapshot kept in the aa field.
' OPEN_ClickLog opens the click-log workbook, creating it from an embedded resource first when
' needed.
Option Compare Text

Imports System.IO.Ports
Imports System.Math
Imports JalvoRia.ExcelCreator.Xls
Imports JalvoRia.ExcelCreator.Shared

Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form
#Region "変数定義"

    ''' <summary>
    ''' Runner snapshot taken by AdvancedCheck(False). Element 0 is empty so that elements 1 to 3
    ''' match first, second and third base.
    ''' </summary>
    Private aa() As String

#End Region
    ' ====================================================================
    ' =
    ' = 進塁処理
    ' =
    ' ====================================================================
    Private Function AdvancedCheck(ByVal mode As Boolean, Optional PbPindex As Integer = 0, Optional Header As String = "") As Integer
#Region "ローカル関数"
        ' Returns Get_BPLocation's code in False mode and 0 in True mode. In True mode, Header is
        ' "text|text": row 0 of TmpPbP is written with Create_PlayByPlay(True, ...), and row 1 is
        ' joined into one line for the False call.
        Dim Code As Integer
#End Region
#Region "メイン処理"
        If mode = False Then
            ' A hitDir of 0 or more means lines are being buffered in PbPArray. That buffer and
            ' ScoreComm are emptied and hitDir is set to -1, so later True calls collect their
            ' lines in TmpPbP instead.
            If 0 <= hitDir Then  '打球取消しでない場合
                'Play_By_Play が作成されている場合は破棄(クリア)
                ReDim PbPArray(-1, -1)
                ReDim ScoreComm(-1, -1)
                hitDir = -1
                CursorChang() '打球方向ﾗﾝﾅｰｶｰｿﾙ解除
            End If
            ' Must run before the runners move, or the True call cannot tell where each runner
            ' started.
            aa = {"", Runner(InningTB, 1).Text, Runner(InningTB, 2).Text, Runner(InningTB, 3).Text}
            Code = Get_BPLocation()

        Else
            '
            ' モードON/OFFのモードONで実行
            '
            ' 通常のAdvance処理
            '
            ' 打球(単打/長打エラー)等
            '
            Dim TmpPbP(,) As String


            If Header = "" OrElse Header = "|" Then
                ReDim TmpPbP(-1, -1)
            Else
                ' Header "A|B" gives a 2×1 array with TmpPbP(0,0)="A" and TmpPbP(1,0)="B".
                TmpPbP = {{Header.Split("|")(0)}, {Header.Split("|")(1)}}
            End If
            Dim i As Integer
            Dim TmpScoreComm(,) As String '20161109追加
            ' Checks third base before second, so an advance to third is listed first. First base
            ' is skipped because no lower base can feed it.
            For i = 3 To 2 Step -1
                If Runner(InningTB, i).Text <> "" Then  '該当塁に走者がいる場合
                    ' Searches the snapshot from the nearest lower base downward and stops at the
                    ' first match, so j is the starting base. For example, a runner now on third
                    ' who was on first gives "R1 advanced to third".
                    For j = i - 1 To 1 Step -1  '出塁元位置を特定
                        If Runner(InningTB, i).Text = aa(j) Then
                            Dim LastComm As String, PbPComm As String
                            LastComm = ""
                            PbPComm = ""
                            '進塁を記録
                            LastComm = _
                            PName(InningTB)(UNCombo(InningTB, Integer.Parse(Runner(InningTB, i).Text) - 1).SelectedIndex, 0) _
                            & " " & If(3 = i, "三塁", "二塁") & "進塁"
                            PbPComm = "R" & j.ToString & " advanced to " & If(3 = i, "third", "second")
                            ' With hitDir below 0, lines go into the local TmpPbP and are written
                            ' below. Otherwise they are appended to the shared PbPArray buffer.
                            If 0 > hitDir Then
                                ReDim Preserve TmpPbP(1, TmpPbP.GetUpperBound(1) + 1)
                                TmpPbP(0, TmpPbP.GetUpperBound(1)) = LastComm
                                TmpPbP(1, TmpPbP.GetUpperBound(1)) = PbPComm
                            Else
                                ReDim Preserve PbPArray(1, PbPArray.GetUpperBound(1) + 1)
                                PbPArray(0, PbPArray.GetUpperBound(1)) = LastComm
                                PbPArray(1, PbPArray.GetUpperBound(1)) = PbPComm
                            End If
                            Exit For
                        End If
                    Next
                End If
            Next
            ' ScoreComm is copied because it is cleared before its English rows are read.
            TmpScoreComm = ScoreComm.Clone '20161109追加
            ' Nothing is written unless TmpPbP has at least one column, from Header or from an
            ' advance.
            If 0 < TmpPbP.Length Then
                For k = TmpPbP.GetLowerBound(1) To TmpPbP.GetUpperBound(1)
                    Create_PlayByPlay(True, 1, PbPindex, 1, TmpPbP(0, k), "")
                Next
                ' Score comments follow the advance lines. Emptying ScoreComm stops them being
                ' written a second time.
                If 0 < ScoreComm.Length Then
                    ReDim ScoreComm(-1, -1)
                    For k = TmpScoreComm.GetLowerBound(1) To TmpScoreComm.GetUpperBound(1)
                        Create_PlayByPlay(True, 1, PbPindex, 1, TmpScoreComm(0, k), "")
                    Next
                End If
                Dim LastComm As String
                ' Builds one line from row 1 of TmpPbP joined by commas, then row 1 of ScoreComm.
                ' For example, Header "A|B" plus one advance gives "B,R1 advanced to third".
                LastComm = (TmpPbP(1, 0))
                For k = TmpPbP.GetLowerBound(1) + 1 To TmpPbP.GetUpperBound(1)
                    LastComm += "," & TmpPbP(1, k)
                Next
                If 0 < TmpScoreComm.Length Then
                    For k = TmpScoreComm.GetLowerBound(1) To TmpScoreComm.GetUpperBound(1)
                        LastComm += "," & TmpScoreComm(1, k)
                    Next
                    ReDim ScoreComm(-1, -1)
                End If
                Create_PlayByPlay(False, 1, PbPindex, 1, LastComm, "")
            End If
            Code = 0
        End If
        Return Code
#End Region
    End Function
    Private Sub OPEN_ClickLog(Optional ByVal fName As String = "")
        Dim FullName As String, argStream As IO.Stream 'ClickLog.xls用
        FullName = IO.Path.Combine(LogPath, ClickLog)
        ' With no usable fName, the resource named after the application title plus
        ' ".ClickLog.xls" is written to LogPath/ClickLog and saved on close. The method then calls
        ' itself with that path, which takes the Else branch once the file exists.
        If "" = fName OrElse Not IO.File.Exists(fName) Then
            Dim ClickLogName As String
            ClickLogName = My.Application.Info.Title + ".ClickLog.xls"
            argStream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(ClickLogName)
            XlsCrt.OpenBookEmbedEx(FullName, argStream, BookID(3))
            XlsCrt.CloseBookEx(True, BookID(3))
            argStream.Close()
            OPEN_ClickLog(FullName)
        Else
            ' Passes fName as the second argument unless it equals FullName, in which case an
            ' empty string is passed. Workbook slot BookID(3) is used in both branches.
            XlsCrt.OpenBookEx(FullName, If(FullName = fName, "", fName), BookID(3))
        End If
    End Sub
    ''' <summary>
    ''' Mode values: 0 put-out, 1 assist, 2 set put-out, 3 error, 4 through/in-play, 8 swinging
    ''' strikeout, 16 sub-form sync, 17 button string. Modes 0 and 3, and mode 4 with nothing
    ''' pending, fall through to the shared tail, which credits assists and clears Assist. Returns
    ''' False when the user cancels or must finish earlier input first.
    ''' </summary>
    Function OutCheck(ByVal Mode As Integer, ByVal PosID As String, Optional ByVal BLFlag As Boolean = True) As Boolean
        ' Keeps the assist chain as it was on entry for the error text, because mode 3 later
        ' strips PosID out of Assist.
        Dim Asspl As String = Assist
        Select Case Mode
            Case 0  '刺殺入力時
                If "" = PutOut Then
                    MessageBox.Show(Me, "刺殺を入力してから再実行してください", "アウト処理", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False

                End If
                ' Credits counter 2 to the put-out fielder on side InningTB Xor 1. It then credits
                ' counter 4, under side index InningTB Xor 3, to the player PlayerIndex returns
                ' for slot 0.
                intCountUp(InningTB Xor 1, PlayerIndex(InningTB Xor 1, Integer.Parse(PutOut), 3), 2, 1, False)
                intCountUp(InningTB Xor 3, PlayerIndex(InningTB Xor 1, 0, 3), 4, 1, False)
                PitchDisp(False, InningTB Xor 1, 1, False)
                ' Fewer than two marks means a first or second out: "●" becomes "●●" and only
                ' PutOut is cleared. Exit Select still runs the assist tail.
                If OutLabel.Text.Length < 2 Then
                    OutLabel.Text = OutLabel.Text & "●"
                    OutLabel.Refresh()
                    PutOut = ""
                    Exit Select
                End If
                If "8" = PosID Then
                    HbPitchA.CtmEnabled = False
                    InterFA.CtmEnabled = False
                    KillA.CtmEnabled = (StrikeLabel.Text.Length = 2)
                    BoBallsA.CtmEnabled = (BallLabel.Text.Length = 3)
                End If
                ' Third-out path: hides the count labels, clears PutOut and calls
                ' iNextEchange(True) and then bNextEchange(False).
                OutLabel.Visible = False
                PutOut = ""
                iNextEchange(True)
                bNextEchange(False)
                StrikeLabel.Visible = False
                BallLabel.Visible = False
            Case 1  '補殺入力時
                ' An assist cannot follow a put-out. Yes clears the put-out without adding PosID
                ' and still returns True; No or Cancel returns False.
                If "" <> PutOut Then
                    Dim ErrM1 As DialogResult
                    ErrM1 = MessageBox.Show(Me, "直前に刺殺が入力されています" & Environment.NewLine & "刺殺を取消ししますか？", "エラー処理", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    'Cancel Processing,input Inhibit
                    Select Case ErrM1
                        Case DialogResult.Yes
                            'put-out Data Clear
                            PutOut = ""
                            SubForm.RichTextBox2.Text = PutOut
                            SubForm.RichTextBox1.Text = Assist
                        Case DialogResult.No
                            MessageBox.Show(Me, "直前の刺殺を処理してから再実行してください", "アウト処理", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return False
                        Case Else
                            Return False
                    End Select
                Else
                    ' The same fielder is not appended twice in a row. Assist "6" with PosID "6"
                    ' stays "6", while PosID "4" gives "64".
                    If Not Assist.EndsWith(PosID) Then
                        Assist &= PosID
                        SubForm.RichTextBox1.Text = Assist
                        Blink(Mode, PosID)
                    End If
                End If
                Return True
            Case 2  '刺殺入替時
                '入力選手が同一の場合
                If PosID = PutOut Then
                    ' Choosing the current put-out fielder again changes nothing and returns
                    ' False.
                    Return False
                Else
                    '刺殺入力されている
                    If "" <> PutOut Then
                        Dim ErrM2 As DialogResult
                        ErrM2 = MessageBox.Show(Me, "直前に刺殺が入力されています" & Environment.NewLine & "刺殺を入替えしますか？", "刺殺処理", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        'Cancel Processing,input Inhibit
                        If ErrM2 = DialogResult.Yes Then
                        ElseIf ErrM2 = DialogResult.No Then
                            MessageBox.Show(Me, "直前の刺殺を処理してから再実行してください", "アウト処理", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return False
                        Else
                            Return False
                        End If
                    Else
                        '入力選手が、補殺入力選手の直近と同じ場合
                        If Assist.EndsWith(PosID) Then
                            ' When the new put-out fielder was the last assist, OK drops that
                            ' digit. Assist "63" with PosID "3" leaves Assist "6" and PutOut "3".
                            If System.Windows.Forms.DialogResult.OK = MessageBox.Show(Me, "最後の補殺選手と同じです。" & Environment.NewLine & "補殺を取消しますか？", "入力エラー", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) Then
                                Assist = Assist.Substring(0, Assist.Length - 1)
                                SubForm.RichTextBox1.Text = Assist
                            Else
                                Return False
                            End If
                        End If
                    End If
                    ' A Yes from the replace prompt also reaches here and overwrites the existing
                    ' PutOut.
                    PutOut = PosID
                    SubForm.RichTextBox2.Text = PutOut
                    Blink(Mode, PosID)
                    Return True
                End If
            Case 3  '失策入力時
                If "" <> PutOut Then
                    Dim ErrM4 As DialogResult
                    ErrM4 = MessageBox.Show(Me, "直前に刺殺が入力されています" & Environment.NewLine & "刺殺を取消ししますか？", "エラー処理", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    'Cancel Processing,input Inhibit
                    Select Case ErrM4
                        Case DialogResult.Yes
                            'put-out Data Clear
                            PutOut = ""
                            SubForm.RichTextBox2.Text = PutOut
                            SubForm.RichTextBox1.Text = Assist
                            ' Setting the function's value before jumping to Ret_By returns True
                            ' without recording the error.
                            OutCheck = True
                            GoTo Ret_By
                        Case DialogResult.No
                            MessageBox.Show(Me, "直前の刺殺を処理してから再実行してください", "アウト処理", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return False
                        Case Else
                            Return False
                    End Select
                End If
                '   （刺殺入力されていない場合）
                If Assist.EndsWith(PosID) Then
                    ' Unlike mode 2, Asspl is updated here, so the error text uses the trimmed
                    ' chain.
                    If System.Windows.Forms.DialogResult.OK = MessageBox.Show(Me, "最後の補殺選手と同じです。" & Environment.NewLine & "補殺を取消しますか？", "入力エラー", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) Then
                        Assist = Assist.Substring(0, Assist.Length - 1)
                        SubForm.RichTextBox1.Text = Assist
                        Asspl = Assist
                    Else
                        Return False
                    End If
                End If
                ' Removes every occurrence of the erring fielder so the tail gives him no assist.
                ' "636" with PosID "3" becomes "66".
                Assist = Assist.Replace(PosID, "")
                ' Credits counter 3 to the erring fielder, then calls H_ECountup for that side.
                intCountUp(InningTB Xor 1, PlayerIndex(InningTB Xor 1, Integer.Parse(PosID), 3), 3, 1, False)
                H_ECountup(InningTB Xor 1, 1)
                '   交替する場合、交替選手の表示変換 表示変換は交替前に行う
                If BLFlag Then
                    Blink(Mode, PosID)
                End If

            Case 4   'スルー,インプレイ　時

                ' With nothing pending this falls through to the tail, which has nothing to credit
                ' and returns True.
                If ("" = PutOut) AndAlso ("" = Assist) Then
                    'do noting
                Else
                    ' Yes clears both inputs and returns True through Ret_By. No or Cancel returns
                    ' False.
                    Select Case MessageBox.Show(Me, "直前に補殺・刺殺が入力されています" & Environment.NewLine & "補殺・刺殺を取消ししますか？", "エラー処理", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Case DialogResult.Yes
                            PutOut = ""
                            Assist = ""
                            SubForm.RichTextBox2.Text = PutOut
                            SubForm.RichTextBox1.Text = Assist
                            OutCheck = True
                            GoTo Ret_By
                        Case DialogResult.No
                            MessageBox.Show(Me, "直前の刺殺を処理してから再実行してください", "アウト処理", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return False
                        Case Else
                            Return False
                    End Select

                End If
            ' Clears pending input without crediting anyone.
            Case 8  '空振三振時
                PutOut = ""
                Assist = ""
                SubForm.RichTextBox2.Text = PutOut
                SubForm.RichTextBox1.Text = Assist
                Return True

            Case 16 'サブフォーム入力中
                SubForm.RichTextBox2.Text = PutOut
                SubForm.RichTextBox1.Text = Assist
                ' True only while no put-out is pending.
                Return ("" = PutOut)
            Case 17 'ボタン実行
                Dim aa() As String, index As Integer
                ' "64>3" gives Assist "64" and PutOut "3". A string without ">" sets both to the
                ' whole string. This local aa hides the field aa.
                aa = Split(PosID, ">", -1, CompareMethod.Text)
                index = aa.GetLowerBound(0)
                Assist = aa(index)
                PutOut = aa(aa.GetUpperBound(0))
                SubForm.RichTextBox2.Text = PutOut
                SubForm.RichTextBox1.Text = Assist
                Return True

        End Select
        '   交替する場合、交替選手の表示変換　（三振は交替しない） 表示変換は交替前に行う
        '   失策の場合三振以外、『失策』＋『交替有り』の場合に表示
        If 0 < Assist.Length Then
            Dim i As Integer
            ' Credits counter 1 once per distinct fielder. A digit is skipped when it appears
            ' again later, so it counts at its last occurrence. For "646", the first 6 is skipped,
            ' 4 is counted, and the final 6 is counted below.
            For i = 0 To Assist.Length - 2
                If 0 > Assist.Substring(i + 1).IndexOf(Assist.Substring(i, 1)) Then
                    intCountUp(InningTB Xor 1, PlayerIndex(InningTB Xor 1, Integer.Parse(Assist.Substring(i, 1)), 3), 1, 1, False)
                End If
            Next
            ' After the loop, i equals Assist.Length - 1, so this credits the last digit. For a
            ' one-digit Assist the loop does not run and i is 0.
            intCountUp(InningTB Xor 1, PlayerIndex(InningTB Xor 1, Integer.Parse(Assist.Substring(i, 1)), 3), 1, 1, False)
        End If
        If 3 = Mode Then
            Dim ErrMv As Integer
            ' Snapshots the runners before the error is logged, so a later AdvancedCheck(True) can
            ' describe advances. Its Get_BPLocation code is multiplied by 1024 before XUndone
            ' receives it.
            ErrMv = AdvancedCheck(False, 0, "") * 1024
            '   失策処理
            PlayIndex += 1
            errPos1 = PosID
            ' Asspl "64" with PosID "3" gives the log text "失策(64>3E)" and a first element of
            ' "64>".
            Dim ErrArgs() As String = {Asspl + ">", PosID, get_APplayer(True, PosID)}
            XUndone(0, PlayIndex, "失策(" & Asspl & ">" + PosID + "E)", 32, ErrMv, ErrArgs, True)
            ' ErrPos is read from the last element of ErrArgs after the XUndone call.
            ErrPos = ErrArgs(ErrArgs.GetUpperBound(0))

            '
            '       Play_By_Play　失策
            '
            Dim PbPComm As String
            PbPComm = Get_SeatName(True, PosID, InningTB Xor 1, 0, OldPosition(InningTB Xor 1), False)
            ' The Japanese line uses only the first character of the seat name. The English line
            ' below uses the full name.
            PbPComm = "失策:" + PbPComm.Substring(0, 1)
            Create_PlayByPlay(True, 1, PlayIndex, 2, PbPComm, "")
            PbPComm = Get_SeatName(False, PosID, InningTB Xor 1, 0, OldPosition(InningTB Xor 1), False)
            PbPComm = "error by " + PbPComm
            Create_PlayByPlay(False, 1, PlayIndex, 2, PbPComm, "")

        End If
        ' Assist is cleared once credited, while PutOut keeps its value before both are mirrored
        ' to the sub-form.
        Assist = ""
        SubForm.RichTextBox2.Text = PutOut
        SubForm.RichTextBox1.Text = Assist
        Return True
' Reached only by GoTo from modes 3 and 4, which set the return value to True first.
Ret_By:
    End Function

End Class
