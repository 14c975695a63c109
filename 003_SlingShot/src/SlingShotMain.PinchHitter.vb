' Offensive substitutions (pinch hitters, pinch runners and position changes) are handled here for
' the side indexed by InningTB. PHButton_Click checks the entries and requires at least one
' red-marked pinch change. It then compares a snapshot of OldPosition with its state after
' OrderCheck and RestorePosition, building paired Japanese and English play-by-play lines and a
' ten-slot undo record, and updates Order_Posi and the saved FP pair. OrderChange locks the form's
' controls during an edit and later restores them, keeping its state in static locals. Option
' Compare Text makes the string comparisons in this file case-insensitive.
Option Compare Text

Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Printing

Partial Public Class SlingShotMain
	Inherits System.Windows.Forms.Form
	' ｲﾆﾝｸﾞ用
	'   ﾁｪﾝｼﾞ:ｲﾆﾝｸﾞ中に対象のイニングでチェンジ(当該イニングまで)
	'   交代:ｲﾆﾝｸﾞ中に選手が交代する場合
	'   関連:変化(位置変更)に関連するもの(但し延長回コンボも含む)
	'   延ｺﾝ:ｲﾆﾝｸﾞ中に延長回コンボを追加
	'   再表:変更により再表示されたもの


	' 攻守交代処理(但し、ＦＰのみ)
	Private Sub PHButton_Click(sender As Object, e As EventArgs) Handles PHButtonA.Click
		' Captured before anything changes, so the FP handling near the end can tell whether the
		' last slot had a position and lost it in this change.
		Dim WLast As String = Order_Posi(InningTB, Order_Posi.GetUpperBound(1))     ' 最後まで居た投手

		' 未入力チェック
		For i As Integer = UNCombo.GetLowerBound(1) To UNCombo.GetUpperBound(1) - 1
			' 位置が入力された場合
			If PositionT(InningTB, i).Text = "DP" OrElse PositionT(InningTB, i).Text = "OP" Then
				' A DP or OP slot is valid only if the last slot holds both a position and a
				' player.
				If "" = PositionT(InningTB, PositionT.GetUpperBound(1)).Text OrElse "" = PlayerC(InningTB, PlayerC.GetUpperBound(1)).Text Then
					MessageBox.Show(Me, "ＦＰが不在です。", "SlingShot", MessageBoxButtons.OK, MessageBoxIcon.Error)
					Exit Sub
				End If
			Else
				If "" = PositionT(InningTB, i).Text Then
					MessageBox.Show(Me, "位置を入力してください。", "SlingShot", MessageBoxButtons.OK, MessageBoxIcon.Error)
					Exit Sub
				End If
			End If
			If "" = PlayerC(InningTB, i).Text Then
				MessageBox.Show(Me, "選手名を入力してください。", "SlingShot", MessageBoxButtons.OK, MessageBoxIcon.Error)
				Exit Sub
			End If
		Next

		' 変更があるかチェック
		Dim TRCount As Integer = 0

		' 代打・代走が代わらない場合は処理しない
		For i As Integer = UNCombo.GetLowerBound(1) To UNCombo.GetUpperBound(1) - 1
			' A red combo marks a newly entered player. It counts only if the order label colour
			' and the position agree: runner colour with "R", or batter colour with "H". Any other
			' red player change is rejected.
			If UNCombo(InningTB, i).BackColor = Color.Red Then
				If (OrderLabel(InningTB, i + 1).BackColor = RLabel.BackColor AndAlso PositionT(InningTB, i).Text = "R") OrElse (OrderLabel(InningTB, i + 1).BackColor = BLabel.BackColor AndAlso PositionT(InningTB, i).Text = "H") Then
					TRCount += 1
				Else
					MessageBox.Show(Me, "位置を入力してください。", "SlingShot", MessageBoxButtons.OK, MessageBoxIcon.Error)
					Exit Sub
				End If
			End If
			' Conversely, a red "H" or "R" position needs a red player combo in the same slot.
			If PositionT(InningTB, i).BackColor = Color.Red Then
				If PositionT(InningTB, i).Text = "H" OrElse PositionT(InningTB, i).Text = "R" Then
					If UNCombo(InningTB, i).BackColor <> Color.Red Then
						MessageBox.Show(Me, "交代選手を入力してください。", "SlingShot", MessageBoxButtons.OK, MessageBoxIcon.Error)
						Exit Sub
					End If
				End If
			End If
		Next
		' With no valid pinch change the click ends without a message.
		If (TRCount = 0) Then Exit Sub

		'UNDOバッファ用にカーソル位置情報を取得
		Dim BPLocation As Integer = Get_BPLocation() * 1024 '不可変
		'UNDOバッファ用に直前データー取得
		Dim BackupArray(,) As String = CType(OldPosition(InningTB).Clone, String(,))

		' BackupArray was cloned before OrderCheck and RestorePosition run, so the loop below can
		' compare the state before them with the state after.
		Dim ExcRet As Boolean      ' メソッドの戻り値を受領
		'   ｵｰﾀﾞｰの調整を行う
		ExcRet = OrderCheck(InningTB, 0)
		If Not ExcRet Then Exit Sub

		'バックアップ用配列作成(定義)
		Dim UndoData() As String = {",", ",", ",", ",", ",", ",", ",", ",", ",", ","}

		' それ以外は位置変更
		RestorePosition(InningTB, -1)

		'スコアカブック変化をUndoBufferへ(交代有)
		Dim ix As Integer = 0
		' Holds play-by-play text, not colours: row 0 is the Japanese line and row 1 the English
		' line, one column per message. ReDim Preserve can only grow the last dimension, so
		' columns are added and ix counts the filled ones; the first ReDim at ix 0 keeps the
		' single column.
		Dim BackColor(1, ix) As String

		' メンバー変更は全ての選手を対象とする
		Dim Index As Integer

		' Stops one short of the last slot, which is handled after the loop.
		For Index = OldPosition(InningTB).GetLowerBound(1) To OldPosition(InningTB).GetUpperBound(1) - 1
			Dim Msg As String() = {"", ""}

			' 一致しないときは、交代
			If OldPosition(InningTB)(1, Index) <> BackupArray(1, Index) Then
				' A changed row-1 value with new position "H" is a pinch hitter; PName columns 0
				' and 4 supply the names for the Japanese and English lines.
				If "H" = OldPosition(InningTB)(0, Index) Then
					' 代打
					Msg(0) = (Index + 1).ToString() + "番 " + PName(InningTB)(UN_Index(BackupArray(1, Index), InningTB), 0) + " ⇒ 代打 " + PName(InningTB)(UN_Index(OldPosition(InningTB)(1, Index), InningTB), 0)
					Msg(1) = PName(InningTB)(UN_Index(OldPosition(InningTB)(1, Index), InningTB), 4) + " pinch hit for " + PName(InningTB)(UN_Index(BackupArray(1, Index), InningTB), 4)
					ReDim Preserve BackColor(1, ix)
					BackColor(0, ix) = "交代 " + Msg(0)
					BackColor(1, ix) = Msg(1)

					ix += 1

					' The undo entry is "position,player" with the position left empty when it did
					' not change, e.g. "H,x" or ",x".
					UndoData(Index) = If(OldPosition(InningTB)(0, Index) = BackupArray(0, Index), "", "H") + "," + OldPosition(InningTB)(1, Index)
				ElseIf "R" = OldPosition(InningTB)(0, Index) Then
					' Finds the base whose runner text equals the batting number Index + 1; e.g.
					' Index 1 on second base gives "二塁走者 " and "R2". If no base matches, both
					' prefixes stay empty.
					For RNO As Integer = 1 To 3
						If Runner(InningTB, RNO).Text = (Index + 1).ToString() Then
							Msg(0) = If(1 = RNO, "一", If(2 = RNO, "二", "三")) + "塁走者 "
							Msg(1) = "R" + RNO.ToString()
							Exit For
						End If
					Next

					' 代走
					Msg(0) += PName(InningTB)(UN_Index(BackupArray(1, Index), InningTB), 0) + " ⇒ 代走 " + PName(InningTB)(UN_Index(OldPosition(InningTB)(1, Index), InningTB), 0)
					Msg(1) = PName(InningTB)(UN_Index(OldPosition(InningTB)(1, Index), InningTB), 4) + " pinch run for " + Msg(1)

					ReDim Preserve BackColor(1, ix)

					BackColor(0, ix) = "交代 " + Msg(0)
					BackColor(1, ix) = Msg(1)

					ix += 1

					UndoData(Index) = If(OldPosition(InningTB)(0, Index) = BackupArray(0, Index), "", "R") + "," + OldPosition(InningTB)(1, Index)

				End If
			Else
				' 異なる場合は、位置変更
				If OldPosition(InningTB)(0, Index) <> BackupArray(0, Index) Then
					' Same player with a different position is a position change; Get_SeatName's
					' first argument picks the Japanese (True) or English (False) wording.
					Msg(0) = (Index + 1).ToString() + "番 " + Get_SeatName(True, BackupArray(0, Index), InningTB, 0, BackupArray, True) + " ⇒ "
					Msg(0) += Get_SeatName(True, OldPosition(InningTB)(0, Index), InningTB, 0, OldPosition(InningTB), True)
					Msg(0) += " " + PName(InningTB)(UN_Index(OldPosition(InningTB)(1, Index), InningTB), 0)
					Msg(1) += PName(InningTB)(UN_Index(OldPosition(InningTB)(1, Index), InningTB), 4)
					Msg(1) += " " + Get_SeatName(False, BackupArray(0, Index), InningTB, 0, BackupArray, True)
					Msg(1) += " to " + Get_SeatName(False, OldPosition(InningTB)(0, Index), InningTB, 0, OldPosition(InningTB), True)
					ReDim Preserve BackColor(1, ix)
					BackColor(0, ix) = "交代 " + Msg(0)
					BackColor(1, ix) = Msg(1)
					ix += 1

					' A position change leaves the undo entry as "position," with no player part.
					UndoData(Index) = OldPosition(InningTB)(0, Index) + ","
				End If
			End If
		Next

		' UNDOバッファ用にカレントの最後を設定 (注：カレントの最後はFPとは限らない)
		If OldPosition(InningTB)(0, OldPosition(InningTB).GetUpperBound(1)) <> BackupArray(0, BackupArray.GetUpperBound(1)) Then
			' The last slot's changes are packed into UndoData(9) with @ delimiters: a position
			' change prefixes "@p@" and a player change appends "@q@", so "," becomes "@p@,@q@"
			' when both change.
			UndoData(UndoData.GetUpperBound(0)) = "@" + OldPosition(InningTB)(0, OldPosition(InningTB).GetUpperBound(1)) + "@" + UndoData(UndoData.GetUpperBound(0))
		End If
		If OldPosition(InningTB)(1, OldPosition(InningTB).GetUpperBound(1)) <> BackupArray(1, BackupArray.GetUpperBound(1)) Then
			UndoData(UndoData.GetUpperBound(0)) = UndoData(UndoData.GetUpperBound(0)) + "@" + OldPosition(InningTB)(1, OldPosition(InningTB).GetUpperBound(1)) + "@"
		End If

		' 交代するFPを判断 (今回はFP有りのみ処理対象)
		If UNCombo(InningTB, UNCombo.GetUpperBound(1)).Visible = True AndAlso "" = BackupArray(0, BackupArray.GetUpperBound(1)) AndAlso "" <> OldPosition(InningTB)(0, OldPosition(InningTB).GetUpperBound(1)) Then
			Dim Msg() As String = {"", ""}
			Msg(0) = "FP " + Get_SeatName(True, OldPosition(InningTB)(0, OldPosition(InningTB).GetUpperBound(1)), InningTB, 0, OldPosition(InningTB), True)
			Msg(0) += " " + PName(InningTB)(UN_Index(OldPosition(InningTB)(1, OldPosition(InningTB).GetUpperBound(1)), InningTB), 0)
			Msg(1) = "FP " + Get_SeatName(False, OldPosition(InningTB)(0, OldPosition(InningTB).GetUpperBound(1)), InningTB, 0, OldPosition(InningTB), True)
			Msg(1) += " " + PName(InningTB)(UN_Index(OldPosition(InningTB)(1, OldPosition(InningTB).GetUpperBound(1)), InningTB), 4)

			ReDim Preserve BackColor(1, ix)
			BackColor(0, ix) = "交代 " + Msg(0)
			BackColor(1, ix) = Msg(1)

			ix += 1
		End If

		For i As Integer = PositionT.GetLowerBound(1) To PositionT.GetUpperBound(1) - 1
			' OP positions are drawn in blue, all others in the normal text colour.
			PositionT(InningTB, i).ForeColor = If(PositionT(InningTB, i).Text = "OP", Color.MediumBlue, SystemColors.WindowText)
		Next

		' 位置戻し処理開始
		Call Exit_Order(InningTB)

		' オーダー用配列に格納
		For RI As Integer = PositionT.GetLowerBound(1) To PositionT.GetUpperBound(1)
			' This loop, unlike the ones above, includes the last slot.
			Order_Posi(InningTB, RI) = PositionT(InningTB, RI).Text
		Next
		' If the last slot lost its position, and the DP slot's player equals the saved FP player,
		' the DP slot takes the saved FP position and FP_Inning records the inning. Later changes
		' in that same inning repeat the restore; in any other inning the current last-slot pair
		' becomes the saved FP.
		If ("" <> WLast) AndAlso ("" = Order_Posi(InningTB, Order_Posi.GetUpperBound(1))) Then
			If UNCombo(InningTB, DPNo(InningTB)).Text = FP(InningTB, 1) Then
				Order_Posi(InningTB, DPNo(InningTB)) = FP(InningTB, 0)
				FP_Inning = InningCt
			End If
		ElseIf InningCt = FP_Inning Then
			If UNCombo(InningTB, DPNo(InningTB)).Text = FP(InningTB, 1) Then
				Order_Posi(InningTB, DPNo(InningTB)) = FP(InningTB, 0)
			End If
		Else
			FP(InningTB, 0) = Order_Posi(InningTB, Order_Posi.GetUpperBound(1))
			FP(InningTB, 1) = UNCombo(InningTB, UNCombo.GetUpperBound(1)).Text
		End If

		' 先頭打者状態のエラークリア
		Call TR_Check()

		' シーケンス番号採番
		PlayIndex += 1

		' Undo用に情報保存

		Call XUndone(0, PlayIndex, "攻撃側交代", 27, BPLocation Or InningTB, UndoData, True)    ' 攻撃側かディフェンス側を指定 0=攻撃  :1=ディフェンス
		' Every play-by-play line of this change shares one PlayIndex, the one given to the undo
		' record. The undo record packs BPLocation * 1024 with InningTB by Or; e.g. location 3 on
		' side 1 gives 3073.
		For i As Integer = 0 To ix - 1
			' Play by Play保存
			Call Create_PlayByPlay(True, 1, PlayIndex, 1, BackColor(0, i), "")
			Call Create_PlayByPlay(False, 1, PlayIndex, 1, BackColor(1, i), "")
		Next
	End Sub
#Region "交代時の項目未入力エラー"

	' 配列のインデックス
	Private Function UN_Index(UX As String, Index As Integer)
		' Linear search for the row whose column 2 equals UX. It returns 0 when nothing matches,
		' so an unknown value yields row 0's names.
		For i As Integer = PName(Index).GetLowerBound(0) To PName(Index).GetUpperBound(0)
			If UX = PName(Index)(i, 2) Then Return i
		Next
		Return 0
	End Function

#End Region
	''' <summary>
	''' With Mode True it saves and disables the input controls. With Mode False it restores them
	''' once neither side has marked entries, and may call NextBatter.
	''' </summary>
	Private Function OrderChange(Mode As Boolean, Index As Integer) As Boolean
		' PFlag holds the last fully applied Mode; a repeat call with the same Mode returns False
		' and changes nothing. Because the False branch runs only after a True call, BackBotton is
		' filled before it is read.
		Static PFlag As Boolean = False 'データセット済フラグ
		Static BackBotton() As Boolean

		If PFlag = Mode Then
			Return False
		End If
		If True = Mode Then
			' H_RFlag is ORed in before the snapshot, so the saved GameStop state already includes
			' it.
			GameStop.Enabled = GameStop.Enabled Or H_RFlag

			' データセット
			BackBotton = {TableLayoutPanel1.Enabled, TableLayoutPanel10.Enabled, TableLayoutPanel4.Enabled, TableLayoutPanel11.Enabled,
						  INextA.CtmEnabled, BNextA.CtmEnabled, TRButtonA1.CtmEnabled, Batter0.Enabled, Batter1.Enabled, GameStop.Enabled}

			' Panels 2 and 3 are not saved; on restore they take panel 1's saved value.
			TableLayoutPanel1.Enabled = False
			TableLayoutPanel2.Enabled = False
			TableLayoutPanel3.Enabled = False
			TableLayoutPanel10.Enabled = False
			TableLayoutPanel4.Enabled = False
			TableLayoutPanel11.Enabled = False
			INextA.CtmEnabled = False
			BNextA.CtmEnabled = False
			TRButtonA1.CtmEnabled = False
			Batter0.Enabled = False
			Batter1.Enabled = False
			GameStop.Enabled = H_RFlag
			MnuBRSetting.Enabled = False
		Else
			' 元へ戻す処理

			' 指定されたインデックスにデータがあるときはFalseを返し、処理は中止
			For i As Integer = PlayerC.GetLowerBound(1) To PlayerC.GetUpperBound(1)
				' Marked entries (non-Control colour) remaining on side Index return False and
				' keep the lock.
				If PlayerC(Index, i).BackColor <> SystemColors.Control Then
					Return False
				End If
				If PositionT(Index, i).BackColor <> SystemColors.Control Then
					Return False
				End If
			Next

			' 相手側一つでもデータがある場合は復元
			For i As Integer = PositionT.GetLowerBound(1) To PositionT.GetUpperBound(1)
				' Marked entries on the other side return True but keep the lock and leave PFlag
				' unchanged, so a later False call can try again.
				If PlayerC(Index Xor 1, i).BackColor <> SystemColors.Control Then
					Return True
				End If
				If PositionT(Index Xor 1, i).BackColor <> SystemColors.Control Then
					Return True
				End If
			Next

			TableLayoutPanel1.Enabled = BackBotton(0)
			TableLayoutPanel2.Enabled = BackBotton(0)
			TableLayoutPanel3.Enabled = BackBotton(0)
			TableLayoutPanel10.Enabled = BackBotton(1)
			TableLayoutPanel4.Enabled = BackBotton(2)
			TableLayoutPanel11.Enabled = BackBotton(3)
			INextA.CtmEnabled = BackBotton(4)
			BNextA.CtmEnabled = BackBotton(5)
			TRButtonA1.CtmEnabled = BackBotton(6)
			Batter0.Enabled = BackBotton(7)
			Batter1.Enabled = BackBotton(8)
			GameStop.Enabled = BackBotton(9)
			' MnuBRSetting is always re-enabled, not taken from the snapshot.
			MnuBRSetting.Enabled = True

			' NextBatter runs only with H_RFlag set and Index Xor InningTB equal to 1, e.g. Index
			' 0 while InningTB is 1.
			If True = H_RFlag AndAlso (Index Xor InningTB) = 1 Then
				NextBatter()
			End If
		End If

		' Reached only after a full lock or a full restore.
		PFlag = Mode

		Return True
	End Function

End Class
