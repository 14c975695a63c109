' Copies the game entered on the GameInfo form into the workbook held by XlsCrt, and groups a
' sheet's rows by their first-column value. Trans_Excel1 always rewrites the game row on sheet
' SheetNo(4) and the note cells of row 1 on SheetNo(5). Mode 1 adds the score line, and any other
' nonzero Mode also fills every SheetNo(5) row, marks the flagged ListView02 and ListView12
' entries, and totals column 32 into the side sheets. Cells are read and written on whichever
' sheet SheetNo selects, so each block selects its sheet first. Option Compare Text makes every
' string equality below, including name matches, ignore case.
Option Compare Text

Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form

#Region " Facility module (Excel Base) "

    ' Create Game Excel file (Apply parameter)----------------------------------------------------
    '
    Private Sub Trans_Excel1(ByVal Mode As Integer)

        ' RowData holds, for side 0 and side 1, the name of a flagged entry and its target column
        ' as text, "20" or "21". LS2 holds a name read from column 1 for comparison.
        Dim RowData(,) As String, LS2 As String
        '
        ' ①「試合」シートへ出力する
        RowNo(4) = 1
        With XlsCrt

            .SheetNo = SheetNo(4) : .RowDelete(RowNo(4), 1)
            '
            .Cell("A1", 0, RowNo(4)).Long = GameNo
            .Cell("A1", 1, RowNo(4)).Str = GameInfo.Label27.Text
            If "" <> GameInfo.TextBox2.Text Then .Cell("A1", 2, RowNo(4)).Str = GameInfo.TextBox2.Text
            ' SelectedIndex 0 counts as no choice, so a combo left on its first item leaves its
            ' cell unwritten. ComboBox11 and ComboBox12 are tested by text instead, so typed
            ' values are kept.
            If 0 < GameInfo.ComboBox1.SelectedIndex Then .Cell("A1", 3, RowNo(4)).Str = GameInfo.ComboBox1.Text
            If "" <> GameInfo.ComboBox11.Text Then .Cell("A1", 4, RowNo(4)).Str = GameInfo.ComboBox11.Text
            If 0 < GameInfo.ComboBox2.SelectedIndex Then .Cell("A1", 5, RowNo(4)).Str = GameInfo.ComboBox2.Text
            .Cell("A1", 6, RowNo(4)).Str = GameInfo.Label28.Text
            .Cell("A1", 7, RowNo(4)).Str = GameInfo.Label29.Text
            .Cell("A1", 8, RowNo(4)).Str = GameInfo.Label30.Text
            .Cell("A1", 9, RowNo(4)).Str = GameInfo.Label31.Text
            '
            .Cell("A1", 10, RowNo(4)).Long = TeamNo(TeamCombo0.SelectedIndex)
            ' Columns 10 and 11 get team numbers looked up in TeamNo by each combo's position, not
            ' the combo text.
            .Cell("A1", 11, RowNo(4)).Long = TeamNo(TeamCombo1.SelectedIndex)
            '
            If 0 < GameInfo.ComboBox3.SelectedIndex Then .Cell("A1", 12, RowNo(4)).Str = GameInfo.ComboBox3.Text
            If 0 < GameInfo.ComboBox4.SelectedIndex Then .Cell("A1", 13, RowNo(4)).Str = GameInfo.ComboBox4.Text
            If 0 < GameInfo.ComboBox5.SelectedIndex Then .Cell("A1", 14, RowNo(4)).Str = GameInfo.ComboBox5.Text
            If 0 < GameInfo.ComboBox6.SelectedIndex Then .Cell("A1", 15, RowNo(4)).Str = GameInfo.ComboBox6.Text
            If 0 < GameInfo.ComboBox7.SelectedIndex Then .Cell("A1", 16, RowNo(4)).Str = GameInfo.ComboBox7.Text
            If 0 < GameInfo.ComboBox8.SelectedIndex Then .Cell("A1", 17, RowNo(4)).Str = GameInfo.ComboBox8.Text
            If 0 < GameInfo.ComboBox9.SelectedIndex Then .Cell("A1", 18, RowNo(4)).Str = GameInfo.ComboBox9.Text
            If 0 < GameInfo.ComboBox10.SelectedIndex Then .Cell("A1", 19, RowNo(4)).Str = GameInfo.ComboBox10.Text
            If "" <> GameInfo.ComboBox12.Text Then .Cell("A1", 20, RowNo(4)).Str = GameInfo.ComboBox12.Text
            '
            .Cell("A1", 21, RowNo(4)).Long = Tie_Break(1)
            '
            ' Update 05.02.11
            .SheetNo = SheetNo(5)
            ' Column 10 drops both CR and LF, so a multi-line entry becomes one line. Columns 11
            ' and 31 drop only CR and keep LF as the line break.
            .Cell("A1", 10, 1).Str = GameInfo.TextBox00.Text.Replace(vbCr, "").Replace(vbLf, "")
            '
            .Cell("A1", 11, 1).Str = GameInfo.TextBox01.Text.Replace(vbCr, "")
            .Cell("A1", 31, 1).Str = GameInfo.TextBox02.Text.Replace(vbCr, "")
            '

        End With

        If Mode <> 0 Then

            With XlsCrt

                ' Result
                .SheetNo = SheetNo(4)
                ' PointL's first index takes 0 or 1, so J Mod 2 and J \ 2 interleave the sides.
                ' For example, J=0 is (0,0) in column 22, J=1 is (1,0) in column 23, and J=4 is
                ' (0,2) in column 26. A blank box leaves its cell unwritten.
                For J = 0 To PointL.Length - 1
                    If "" <> PointL(J Mod 2, J \ 2).Text Then .Cell("A1", 22 + J, RowNo(4)).Str = PointL(J Mod 2, J \ 2).Text
                Next
                ' Integer.Parse throws if either total box is empty or not a number, so both
                ' totals must hold digits whenever Mode is nonzero.
                .Cell("A1", 50, RowNo(4)).Long = Integer.Parse(TlPoint(0).Text)
                .Cell("A1", 51, RowNo(4)).Long = Integer.Parse(TlPoint(1).Text)
                .Cell("A1", 52, RowNo(4)).Long = 0 : .Cell("A1", 53, RowNo(4)).Long = 0
                ' A win flag is 1 only for a strictly higher total. On a tie, such as 3 to 3,
                ' columns 52 and 53 both stay 0.
                .Cell("A1", 52, RowNo(4)).Long = If(Integer.Parse(TlPoint(0).Text) > Integer.Parse(TlPoint(1).Text), 1, 0)
                .Cell("A1", 53, RowNo(4)).Long = If(Integer.Parse(TlPoint(1).Text) > Integer.Parse(TlPoint(0).Text), 1, 0)

            End With
            '
            ' ②「打者」シートへ出力する
            If Mode = 1 Then Exit Sub '20100306追加******************************************************
            DataAdjust()
            With XlsCrt
                .SheetNo = SheetNo(5)
                For I = 1 To RowNo(5)
                    ' The six values from TextBox5 to TextBox10 are copied into every SheetNo(5)
                    ' row. An empty box writes 0, while other non-numeric text makes Integer.Parse
                    ' throw.
                    .Cell("A1", 16, I).Long = If(GameInfo.TextBox5.Text = "", 0, Integer.Parse(GameInfo.TextBox5.Text))
                    .Cell("A1", 17, I).Long = If(GameInfo.TextBox6.Text = "", 0, Integer.Parse(GameInfo.TextBox6.Text))
                    .Cell("A1", 18, I).Long = If(GameInfo.TextBox7.Text = "", 0, Integer.Parse(GameInfo.TextBox7.Text))
                    .Cell("A1", 19, I).Long = If(GameInfo.TextBox8.Text = "", 0, Integer.Parse(GameInfo.TextBox8.Text))
                    .Cell("A1", 20, I).Long = If(GameInfo.TextBox9.Text = "", 0, Integer.Parse(GameInfo.TextBox9.Text))
                    .Cell("A1", 21, I).Long = If(GameInfo.TextBox10.Text = "", 0, Integer.Parse(GameInfo.TextBox10.Text))
                Next
                '
                For I = 1 To RowNo(5)
                    ' Column 6 is cleared on every row first, so only the entries flagged in the
                    ' ListView scan below end up holding 1 or 2.
                    .Cell("A1", 6, I).Str = ""
                    .Cell("A1", 10, I).Str = GameInfo.TextBox00.Text.Replace(vbCr, "").Replace(vbLf, "")
                    .Cell("A1", 11, I).Str = GameInfo.TextBox01.Text.Replace(vbCr, "")
                    .Cell("A1", 31, I).Str = GameInfo.TextBox02.Text.Replace(vbCr, "")
                Next
                '
            End With
            '
            ' ③「打席」シートへ出力する
            '
            RowData = {{"", ""}, {"", ""}}
            For I = 0 To 1
                '
                With If(I = 0, GameInfo.ListView02, GameInfo.ListView12)

                    ' Each flagged item overwrites RowData for its side, so when several are
                    ' flagged the side keeps the last one. Every flagged item still gets its own
                    ' SheetNo(5) row marked.
                    For J = 0 To .Items.Count - 1
                        '
                        If "○" = .Items(J).Text Then
                            '
                            ' １塁行く場合
                            RowData(I, 0) = .Items(J).SubItems(1).Text : RowData(I, 1) = "20"
                            '
                            With XlsCrt
                                For K = 1 To RowNo(5)
                                    ' XlsCrt is still on SheetNo(5), selected above. The row
                                    ' matched has column 2 equal to the side, column 4 equal to
                                    ' "0" and column 5 equal to the item's 1-based position. Only
                                    ' the first such row is marked.
                                    If I = .Cell("A1", 2, K).Long AndAlso "0" = .Cell("A1", 4, K).Str AndAlso J + 1 = .Cell("A1", 5, K).Long Then
                                        .Cell("A1", 6, K).Str = "1"
                                        Exit For
                                    End If
                                Next
                            End With
                            '
                        ElseIf "●" = .Items(J).Text Then
                            '
                            ' 無安打の場合
                            RowData(I, 0) = .Items(J).SubItems(1).Text : RowData(I, 1) = "21"
                            '
                            With XlsCrt
                                For K = 1 To RowNo(5)
                                    If I = .Cell("A1", 2, K).Long AndAlso "0" = .Cell("A1", 4, K).Str AndAlso J + 1 = .Cell("A1", 5, K).Long Then
                                        .Cell("A1", 6, K).Str = "2"
                                        Exit For
                                    End If
                                Next
                            End With
                            '
                        End If

                    Next

                End With
                '
            Next
            '
            For I = RowData.GetLowerBound(0) To RowData.GetUpperBound(0)
                ' A side with no flagged item keeps an empty name and is skipped, so its sheets
                ' are left untouched.
                If "" <> RowData(I, 0) Then
                    With XlsCrt
                        .SheetNo = SheetNo(I + 2)
                        Dim S As Integer = Integer.Parse(RowData(I, 1))
                        ' Val is the other of the two columns: 20 Xor 20 Xor 21 gives 21, and 21
                        ' Xor 20 Xor 21 gives 20. An entry for column 20 therefore clears column
                        ' 21, and the reverse.
                        Dim Val As Integer = S Xor &H14 Xor &H15
                        '
                        For J = 1 To RowNo(I + 2)
                            LS2 = .Cell("A1", 1, J).Str
                            .Cell("A1", Val, J).Long = 0
                            ' Every row gets 0 or 1 in column S, so only the rows whose column-1
                            ' name equals the flagged name carry the flag.
                            .Cell("A1", S, J).Long = If(RowData(I, 0) = LS2, 1, 0)
                        Next
                        '
                        '
                        .SheetNo = SheetNo(I + 12)
                        For J = 1 To RowNo(I + 12)
                            If "1" = .Cell("A1", 5, J).Str AndAlso RowData(I, 0) = .Cell("A1", 10, J).Str Then
                                ' Adding 15 turns "20" into column 35 and "21" into column 36. The
                                ' flag goes on the first row with "1" in column 5 and the same
                                ' name in column 10.
                                .Cell("A1", Integer.Parse(RowData(I, 1)) + 15, J).Long = 1
                                Exit For
                            End If
                        Next
                        '
                    End With
                End If
            Next
            '
            For I = 0 To 1
                '
                For J = 1 To RowNo(2 + I)
                    '
                    With XlsCrt
                        ' The name is read before switching to SheetNo(5), because cells are
                        ' always read from the selected sheet.
                        .SheetNo = SheetNo(2 + I) : LS2 = .Cell("A1", 1, J).Str
                        .SheetNo = SheetNo(5)
                        Dim K0 As Integer = 0
                        For K = 1 To RowNo(5)
                            ' K0 sums column 32 over the SheetNo(5) rows of this side that have
                            ' "0" in column 4 and this name in column 8. For example, two matching
                            ' rows holding 2 and 1 give 3.
                            If I = .Cell("A1", 2, K).Long AndAlso "0" = .Cell("A1", 4, K).Str AndAlso LS2 = .Cell("A1", 8, K).Str Then K0 += .Cell("A1", 32, K).Long
                        Next
                        .SheetNo = SheetNo(2 + I) : .Cell("A1", 9, J).Long = K0
                        .SheetNo = SheetNo(12 + I)
                        For K = 1 To RowNo(12 + I)
                            ' The same total goes to column 37 of the first SheetNo(12 + I) row
                            ' with "1" in column 5 and this name in column 10. If no row matches,
                            ' nothing is written there.
                            If "1" = .Cell("A1", 5, K).Str AndAlso LS2 = .Cell("A1", 10, K).Str Then .Cell("A1", 37, K).Long = K0 : Exit For
                        Next
                    End With
                    '
                Next
            Next
        End If
    End Sub

    'Data Sort------------------------------------------------------------------------------------
    Private Sub DataSort(ByVal Px As Integer, ByRef RowData(,) As Integer)

        ' RowData is rebuilt as groups 0 to 10. Column 0 of each group counts its rows, and
        ' columns 1 onward list their row numbers. Because RowData is ByRef, the caller's array is
        ' replaced.
        ReDim RowData(10, 1)
        '
        With XlsCrt

            .SheetNo = SheetNo(Px)

            For I = 1 To RowNo(Px)
                '
                Dim J As Integer = .Cell("A1", 0, I).Long
                RowData(J, 0) += 1
                '
                If RowData(J, 0) > RowData.GetUpperBound(1) Then
                    ' ReDim Preserve may change only the last dimension, so every group widens at
                    ' once to fit the longest list. For example, keys 3, 3, 5 on rows 1 to 3 give
                    ' RowData(3,0)=2 with rows 1 and 2 in columns 1 and 2, and RowData(5,0)=1 with
                    ' row 3 in column 1. Unused slots stay 0.
                    ReDim Preserve RowData(RowData.GetUpperBound(0), RowData(J, 0))
                End If
                RowData(J, RowData(J, 0)) = I
                '
            Next

        End With

    End Sub

#End Region

End Class
