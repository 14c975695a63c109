' Reads and updates a round-robin standings sheet in an Excel workbook through late-bound COM
' calls, and also handles the form's controls for pitcher marks, counters and text length.
' Button5_Click opens a workbook and hands each worksheet to Get_Sheet_Value1. That function
' searches the sheet for "☆" marker cells, measures the block layout with
' SheetFormat.SetConstValue1, checks the header names with Check_Team1 and asks the user to
' confirm the sheet. The confirmed layout and the team-to-slot map in tCx let the click handler
' find the cell where two teams meet, write this game's result there and count each side's wins,
' losses and draws.
Option Compare Text

Imports System.Data.OleDb
Imports SlingShot.IconModule

Partial Public Class GameInfo
    Inherits System.Windows.Forms.Form

    Friend WithEvents ListView12 As System.Windows.Forms.ListView
    Friend WithEvents ListView02 As System.Windows.Forms.ListView
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Holds the winner code used by the result writer and by the panel handlers. "*" marks a draw,
    ''' and "0" or "1" names the winning side, matching the loop index t in Button5_Click. Any text
    ''' that does not parse as an integer, including "*", hides the panels that need a result.
    ''' </summary>
    Friend WithEvents WinT As System.Windows.Forms.Label
    Friend WithEvents TextBox02 As System.Windows.Forms.TextBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel

    ''' <summary>
    ''' Describes one candidate table layout. The data origin (Data_Ry, Data_Cx) is the marker cell,
    ''' each team occupies a block Row_Pitch rows high and Column_Pitch columns wide, and the team
    ''' headers sit in the block row just above the origin. Because this is a structure, its changes
    ''' persist across calls only because the callers pass it ByRef.
    ''' </summary>
    Private Structure SheetFormat
        Dim Team_ID As Integer
        Dim Team_Cx As Integer
        Dim Team_Ry As Integer
        Dim Data_Cx As Integer
        Dim Data_Ry As Integer
        Dim Column_Pitch As Integer
        Dim Row_Pitch As Integer
        Dim SetMode As Integer
        Dim StartNo As Integer
        Dim xlFileName As String
        ''' <summary>
        ''' Measures the layout around the marker at (Ry, Cx). The marker's merged area sets the
        ''' block size, and the merged area just to its left sets Team_ID, the column that window
        ''' scrolling later uses. For example, a marker at row 5, column 10 merged over 2 rows and 4
        ''' columns gives Row_Pitch 2, Column_Pitch 4 and Team_Ry 3; if the cell at column 9 is
        ''' merged over 3 columns, Team_ID is 7.
        ''' </summary>
        Sub SetConstValue1(ByVal Sht As Object, ByVal Ry As Integer, ByVal Cx As Integer)
            Dim xlArgs() As Object = New Object() {Ry, Cx}
            Dim xlRang As Object
            Dim xlMerge As Object
            Dim xlRC As Object
            Dim xlCount As Object

            xlRang = Sht.GetType.InvokeMember("Cells", Reflection.BindingFlags.GetProperty, Nothing, Sht, xlArgs)
            xlMerge = xlRang.GetType.InvokeMember("MergeArea", Reflection.BindingFlags.GetProperty, Nothing, xlRang, Nothing)
            xlRC = xlMerge.GetType.InvokeMember("Rows", Reflection.BindingFlags.GetProperty, Nothing, xlMerge, Nothing)
            xlCount = xlRC.GetType.InvokeMember("Count", Reflection.BindingFlags.GetProperty, Nothing, xlRC, Nothing)
            Row_Pitch = CInt(xlCount)
            xlRC = xlMerge.GetType.InvokeMember("Columns", Reflection.BindingFlags.GetProperty, Nothing, xlMerge, Nothing)
            xlCount = xlRC.GetType.InvokeMember("Count", Reflection.BindingFlags.GetProperty, Nothing, xlRC, Nothing)
            Column_Pitch = CInt(xlCount)
            Data_Ry = Ry
            Data_Cx = Cx
            Team_Cx = Cx
            Team_Ry = Ry - Row_Pitch
            ' A marker in the top block row or in column 1 leaves no room for a header or a left
            ' neighbour. Setting Column_Pitch to 0 makes the caller's test for a width of at least
            ' 4 reject this candidate.
            If 1 > Team_Ry OrElse 2 > Cx Then
                Column_Pitch = 0
                Exit Sub
            End If
            xlArgs = New Object() {Ry, Cx - 1}
            xlRang = Sht.GetType.InvokeMember("Cells", Reflection.BindingFlags.GetProperty, Nothing, Sht, xlArgs)
            xlMerge = xlRang.GetType.InvokeMember("MergeArea", Reflection.BindingFlags.GetProperty, Nothing, xlRang, Nothing)
            xlRC = xlMerge.GetType.InvokeMember("Columns", Reflection.BindingFlags.GetProperty, Nothing, xlMerge, Nothing)
            xlCount = xlRC.GetType.InvokeMember("Count", Reflection.BindingFlags.GetProperty, Nothing, xlRC, Nothing)
            Team_ID = Cx - CInt(xlCount)
        End Sub
        Sub SetFileMode(ByVal Mode As Integer, ByVal stNo As Integer, ByVal exFilename As String)
            SetMode = Mode
            StartNo = stNo
            xlFileName = exFilename
        End Sub
    End Structure

    ''' <summary>
    ''' Scans one worksheet for "☆" cells in row order and returns True only when a hit passes the
    ''' layout and team-name checks and the user accepts it; tCx and exFormat then describe that
    ''' table. Each Find starts after the previous hit, so the loop visits each marker once. It
    ''' stops with False when Find returns nothing or wraps back to the first address. Excel is made
    ''' visible only while the confirmation question is open and is hidden again after the answer.
    ''' </summary>
    Private Function Get_Sheet_Value1(ByVal exApp As Object, ByVal WkBk As Object, ByVal WkSt As Object, ByRef tCx() As Integer, ByRef exFormat As SheetFormat) As Boolean

        Dim xlstCells As Object

        xlstCells = WkSt.GetType.InvokeMember("Cells", Reflection.BindingFlags.GetProperty, Nothing, WkSt, Nothing)
        Dim xlRng() As Object = New Object() {1, 1}
        Dim xlCell As Object
        xlCell = WkSt.GetType.InvokeMember("Cells", Reflection.BindingFlags.GetProperty, Nothing, WkSt, xlRng)
        Dim xlFind As Object

        Dim xlFirstFindAddress As Object = Nothing
        Try
            Do
                Dim mx As Integer = 0
                Dim mCol As Integer = 0

                '検索条件設定 (検索文字列, 開始セル, xlValues, xlWhole, xlByRows, xlNext, MatchCase, MatchByte, SearchFormat)
                xlRng = New Object() {"☆", xlCell, -4163, 1, 1, 1, False, False, False}
                xlFind = xlstCells.GetType().InvokeMember("Find", Reflection.BindingFlags.InvokeMethod, Nothing, xlstCells, xlRng)
                If xlFind Is Nothing Then
                    Return False
                End If

                If xlFirstFindAddress Is Nothing Then
                    xlFirstFindAddress = xlFind
                Else
                    ' The Address values are compared late-bound as strings under Option Compare
                    ' Text. A match means the search has wrapped around the whole sheet.
                    If xlFirstFindAddress.GetType.InvokeMember("Address", Reflection.BindingFlags.GetProperty, Nothing, xlFirstFindAddress, Nothing) = xlFind.GetType.InvokeMember("Address", Reflection.BindingFlags.GetProperty, Nothing, xlFind, Nothing) Then
                        Return False
                    End If
                End If

                mx = CType(xlFind.GetType.InvokeMember("Row", Reflection.BindingFlags.GetProperty, Nothing, xlFind, Nothing), Integer)
                mCol = CType(xlFind.GetType.InvokeMember("Column", Reflection.BindingFlags.GetProperty, Nothing, xlFind, Nothing), Integer)

                xlCell = xlFind

                exFormat.SetConstValue1(WkSt, mx, mCol)
                ' Blocks narrower than 4 columns are not treated as a standings table; this also
                ' drops candidates that SetConstValue1 marked with 0.
                If 4 <= exFormat.Column_Pitch Then

                    If Check_Team1(WkSt, tCx, exFormat, "☆") Then
                        Dim objWin As Object
                        ' Scrolls so the candidate's header row and its left-neighbour column sit
                        ' at the top-left, then shows the application so the user can see the
                        ' table while the Yes/No box is up.
                        objWin = exApp.GetType.InvokeMember("ActiveWindow", Reflection.BindingFlags.GetProperty, Nothing, exApp, Nothing)
                        xlRng = New Object() {exFormat.Team_Ry}
                        objWin.GetType.InvokeMember("ScrollRow", Reflection.BindingFlags.SetProperty, Nothing, objWin, xlRng)
                        xlRng = New Object() {exFormat.Team_ID}
                        objWin.GetType.InvokeMember("ScrollColumn", Reflection.BindingFlags.SetProperty, Nothing, objWin, xlRng)

                        xlRng = New Object() {True}
                        exApp.GetType.InvokeMember("Visible", Reflection.BindingFlags.SetProperty, Nothing, exApp, xlRng)

                        If DialogResult.Yes = MessageBox.Show("このシートでよろしいですか？", "戦績表確認",
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                                MessageBoxDefaultButton.Button1,
                                MessageBoxOptions.ServiceNotification) Then
                            Exit Do
                        End If
                        xlRng = New Object() {False}
                        exApp.GetType.InvokeMember("Visible", Reflection.BindingFlags.SetProperty, Nothing, exApp, xlRng)
                    End If
                End If
            Loop
            xlRng = New Object() {False}
            exApp.GetType.InvokeMember("Visible", Reflection.BindingFlags.SetProperty, Nothing, exApp, xlRng)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Confirms that the header row above the marker names a team from SlingShotMain.TeamName in
    ''' every block column, one column per team. It records in TcxNum, indexed by team number, the
    ''' block column where each team was found. Header text for column Team_No is read from row
    ''' Team_Ry down to Data_Ry - 1, so a name spread over several rows is joined before it is
    ''' compared.
    ''' </summary>
    Private Function Check_Team1(ByVal sht As Object, ByRef TcxNum() As Integer, ByRef exFormat As SheetFormat,
                                 ByVal IDChar As String) As Boolean
        Dim Team_No As Integer
        For Team_No = SlingShotMain.TeamName.GetLowerBound(0) To SlingShotMain.TeamName.GetUpperBound(0)

            Dim Choseki As String = ""
            ' Data_Ry - Team_Ry equals Row_Pitch, so this loop reads every row of the header
            ' block; with Row_Pitch 2 it reads rows Team_Ry and Team_Ry + 1.
            For ry As Integer = 0 To exFormat.Data_Ry - exFormat.Team_Ry - 1

                Dim baseCell() As Object = New Object() {exFormat.Team_Ry + ry, Team_No * exFormat.Column_Pitch + exFormat.Team_Cx}
                Dim xlRC As Object = GetCellValue(sht, baseCell)
                If xlRC IsNot Nothing Then
                    Choseki &= xlRC.ToString
                End If
            Next
            ' Line feeds, half-width spaces and full-width spaces are removed from both sides, so
            ' a name that is wrapped onto two lines or padded with spaces still matches the listed
            ' name.
            Choseki = Choseki.Replace(vbLf, "").Replace(" ", "").Replace("　", "")
            Dim Sx As Integer
            For Sx = SlingShotMain.TeamName.GetLowerBound(0) To SlingShotMain.TeamName.GetUpperBound(0)
                ' This equality follows Option Compare Text, so it ignores case.
                If SlingShotMain.TeamName(Sx).Replace(" ", "").Replace("　", "") = Choseki Then
                    TcxNum(SlingShotMain.TeamNo(Sx)) = Team_No
                    Exit For
                End If
            Next
            ' A header that matches no listed team rejects the whole candidate.
            If Sx > SlingShotMain.TeamName.GetUpperBound(0) Then Return False
        Next

        ' リストアップされたチーム内に「☆」がなければ戦績表の末尾と仮定し、Terminalをチェック
        If Team_No <= SlingShotMain.TeamName.GetUpperBound(0) Then Return False

        Dim xlCell() As Object
        ' After all listed teams are found, the diagonal cell one block past the last team is
        ' checked. With 6 teams (bounds 0 to 5), origin row 5, column 10 and a 2-by-4 block, that
        ' cell is (17, 34). A "☆" there means the table holds more teams than the list, so the
        ' candidate is rejected; an empty cell or any other value accepts it.
        xlCell = New Object() {exFormat.Data_Ry + (SlingShotMain.TeamName.GetUpperBound(0) + 1) * exFormat.Row_Pitch, exFormat.Data_Cx + (SlingShotMain.TeamName.GetUpperBound(0) + 1) * exFormat.Column_Pitch}
        Dim xlRCx As Object = GetCellValue(sht, xlCell)
        If xlRCx Is Nothing Then
            Return True
        End If
        Return Not (IDChar = xlRCx.ToString)

    End Function
    ''' <summary>
    ''' シートの Cells(行, 列) の値。cell は {行, 列}（1 から）。空のセルは Nothing。
    ''' </summary>
    Private Function GetCellValue(ByVal sht As Object, ByVal cell() As Object) As Object
        Dim xlRang As Object = sht.GetType.InvokeMember("Cells", Reflection.BindingFlags.GetProperty, Nothing, sht, cell)
        Return xlRang.GetType.InvokeMember("Value", Reflection.BindingFlags.GetProperty, Nothing, xlRang, Nothing)
    End Function

    ''' <summary>
    ''' 戦績表（Excel）から両チームの勝・敗・分を数えて TextBox5-10 に入れる。Button5 は先に
    ''' この試合の結果（○●△と得点）を両チームの交わるセルへ書いて保存する。表は「☆」のセル
    ''' （対角）から Get_Sheet_Value1 が探し、利用者が確認したものを使う。
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click, Button5.Click
        Dim ofd As New OpenFileDialog
        ofd.Title = "戦績表を開く"
        ofd.Filter = "Excelファイル (*.xls;*.xlsx)|*.xls;*.xlsx"
        If DialogResult.OK <> ofd.ShowDialog(Me) Then Exit Sub

        ' The Finally block closes the workbook without saving and quits the application. It also
        ' runs on the early Exit Sub taken when no sheet is accepted.
        Dim exApp As Object = CreateObject("Excel.Application")
        Dim WkBk As Object = exApp.Workbooks.Open(ofd.FileName)
        Try
            ' tCx is indexed by team number, so it is sized to the largest value in
            ' SlingShotMain.TeamNo. Check_Team1 fills it with each team's block position, and
            ' Team0Label and Team1Label supply the numbers that index it.
            Dim tCx(SlingShotMain.TeamNo.Max) As Integer
            Dim exFormat As New SheetFormat
            Dim WkSt As Object = Nothing
            ' The first sheet the user accepts is used, and later sheets are not examined.
            For Each sht As Object In WkBk.Worksheets
                If Get_Sheet_Value1(exApp, WkBk, sht, tCx, exFormat) Then
                    WkSt = sht
                    Exit For
                End If
            Next
            If WkSt Is Nothing Then
                MessageBox.Show(Me, "戦績表が見つかりません。", "戦績表", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' 先攻・後攻の表の中の位置
            Dim slot() As Integer = {tCx(Integer.Parse(Me.Team0Label.Text)), tCx(Integer.Parse(Me.Team1Label.Text))}
            If sender Is Button5 Then
                Dim pt() As String = {SlingShotMain.Label47.Text, SlingShotMain.Label62.Text}
                For t As Integer = 0 To 1
                    ' When WinT is "*", both sides get △; otherwise the side whose index equals
                    ' WinT gets ○ and the other side gets ●.
                    Dim mark As String = If("*" = Me.WinT.Text, "△", If(t.ToString = Me.WinT.Text, "○", "●"))
                    ' Each side writes into its own row at the opponent's column, with its own
                    ' score first. With WinT "1", Label47 "3" and Label62 "5", team 0 gets "●3-5"
                    ' and team 1 gets "○5-3".
                    WkSt.Cells(exFormat.Data_Ry + slot(t) * exFormat.Row_Pitch, exFormat.Data_Cx + slot(1 - t) * exFormat.Column_Pitch).Value = mark & pt(t) & "-" & pt(1 - t)
                Next
                ' Saving here is required because the Finally block closes the workbook with
                ' SaveChanges set to False.
                WkBk.Save()
            End If
            ' 各チームの行の○●△を数える
            Dim tb(,) As TextBox = {{Me.TextBox5, Me.TextBox6, Me.TextBox7}, {Me.TextBox8, Me.TextBox9, Me.TextBox10}}
            For t As Integer = 0 To 1
                Dim wld() As Integer = {0, 0, 0}
                For k As Integer = 0 To SlingShotMain.TeamName.GetUpperBound(0)
                    ' Reads team t's row across every block column k; column k holds the result
                    ' against the team in slot k.
                    Dim v As Object = GetCellValue(WkSt, New Object() {exFormat.Data_Ry + slot(t) * exFormat.Row_Pitch, exFormat.Data_Cx + k * exFormat.Column_Pitch})
                    ' The team's own diagonal cell and empty cells are skipped.
                    If k = slot(t) OrElse v Is Nothing OrElse "" = v.ToString Then Continue For
                    ' Only the first character is classified, by its position in the string: ○
                    ' counts as a win, ● as a loss and △ as a draw. Any other leading character is
                    ' ignored, so "○5-3" adds one to wld(0).
                    Dim ix As Integer = "○●△".IndexOf(v.ToString.Substring(0, 1))
                    If 0 <= ix Then wld(ix) += 1
                Next
                For x As Integer = 0 To 2
                    tb(t, x).Text = wld(x).ToString
                Next
            Next
        Finally
            WkBk.Close(False)
            exApp.Quit()
        End Try
    End Sub

    ''' <summary>
    ''' 勝利投手・敗戦投手：選んだ投手（一人だけなら その投手）に ○ / ● を付ける。同じ印は一人だけ。
    ''' ボタン名の末尾 "0" は ListView02（先攻）、"1" は ListView12（後攻）。
    ''' </summary>
    Private Sub WinButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WinButton0.Click, LoseButton0.Click, WinButton1.Click, LoseButton1.Click
        Dim btn As Button = DirectCast(sender, Button)
        Dim lvi As ListView = If("0" = Microsoft.VisualBasic.Right(btn.Name, 1), Me.ListView02, Me.ListView12)
        Dim mark As String = If(btn.Name.StartsWith("Win"), "○", "●")
        If 1 = lvi.Items.Count Then lvi.Items(0).Selected = True
        If 0 = lvi.SelectedItems.Count Then Exit Sub
        ' Clearing the same mark from every row first keeps at most one ○ and one ● per list.
        ' Marking the selected row replaces whatever mark it had, so one pitcher cannot hold both.
        For Each item As ListViewItem In lvi.Items
            If mark = item.Text Then item.Text = ""
        Next
        lvi.SelectedItems(0).Text = mark
    End Sub

    Private Sub TextBox02_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox02.EnabledChanged
        Label59.Enabled = TextBox02.Enabled
        Label60.Enabled = TextBox02.Enabled
    End Sub

    ''' <summary>
    ''' Limits the three text boxes by Shift_JIS byte length rather than character count, so a
    ''' full-width character uses 2 of MaxLength. With MaxLength 10, five full-width characters fit
    ''' and a sixth (12 bytes) is rejected. The index taken from the name ("TextBox01" gives 1)
    ''' selects this box's slots in the Static arrays, which keep the last accepted text and caret
    ''' position between calls.
    ''' </summary>
    Private Sub TextBox11_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
                                       Handles TextBox01.TextChanged, TextBox00.TextChanged, TextBox02.TextChanged
        Static intPosition(2) As Integer
        Static intFix(2) As Boolean
        Static strPosition() As String = {"", "", ""}

        Dim txt As TextBox
        Dim indx As Integer

        txt = DirectCast(sender, TextBox)
        indx = Integer.Parse(txt.Name.Replace("TextBox0", ""))

        ' When the text is over the limit, the last accepted text is restored, the text turns red
        ' as a warning and the caret moves back one place from where it was.
        If txt.MaxLength < System.Text.Encoding.GetEncoding("Shift_Jis").GetByteCount(txt.Text) Then
            intPosition(indx) = txt.SelectionStart
            ' Setting Text raises this handler again. intFix stops that nested call from
            ' overwriting the saved caret position, while the nested call stores the restored text
            ' as accepted.
            intFix(indx) = True
            txt.Text = strPosition(indx)
            intFix(indx) = False
            txt.SelectionStart = intPosition(indx) - 1
            txt.ForeColor = Color.Red
        Else
            If intFix(indx) = False Then
                intPosition(indx) = txt.SelectionStart
            End If
            strPosition(indx) = txt.Text
            txt.ForeColor = SystemColors.WindowText
        End If
    End Sub

    ''' <summary>
    ''' Steps the value in sub-item 4 of the selected row by one, kept between 0 and the limit held
    ''' in sub-item 3. The last character of the button name picks the list, as in WinButton_Click.
    ''' A button whose text is the full-width "＋" increments and any other text decrements, so the
    ''' value stays unchanged at the limit or at 0.
    ''' </summary>
    Private Sub PlusButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MinusButton0.Click, PlusButton0.Click, MinusButton1.Click, PlusButton1.Click

        Dim lvi As ListView
        Dim vmx As Integer
        Dim smx As Integer

        Select Case Microsoft.VisualBasic.Right(DirectCast(sender, Button).Name, 1)
            Case "0"
                lvi = Me.ListView02
            Case Else
                lvi = Me.ListView12
        End Select
        Select Case lvi.Items.Count
            Case 0
                Exit Sub
            Case 1
                lvi.Items.Item(0).Selected = True
            Case Else
                If lvi.SelectedItems.Count = 0 Then
                    Exit Sub
                End If
        End Select


        vmx = Integer.Parse(lvi.SelectedItems.Item(0).SubItems(3).Text)
        smx = Integer.Parse(lvi.SelectedItems.Item(0).SubItems(4).Text)
        If "＋" = DirectCast(sender, Button).Text Then
            If smx < vmx Then
                smx += 1
            End If
        Else
            If 0 < smx Then
                smx -= 1
            End If
        End If
        lvi.SelectedItems.Item(0).SubItems(4).Text = smx.ToString
        lvi = Nothing
    End Sub

    Private Sub ListView02_ItemSelectionChanged(ByVal sender As Object, ByVal e As ListViewItemSelectionChangedEventArgs) Handles ListView02.ItemSelectionChanged
        Dim RC As Integer
        ' The panel is shown when the list has a single row or when this event's item became
        ' selected; a deselect event hides it unless the list has one row. TableLayoutPanel4 also
        ' needs WinT to parse as an integer, so it stays hidden for a draw or when there is no
        ' result.
        Me.TableLayoutPanel10.Visible = ((1 = (Me.ListView02.Items.Count)) Or e.IsSelected)
        Me.TableLayoutPanel4.Visible = (Integer.TryParse(Me.WinT.Text, RC) And ((1 = (Me.ListView02.Items.Count)) Or e.IsSelected))
    End Sub

    Private Sub ListView12_ItemSelectionChanged(ByVal sender As Object, ByVal e As ListViewItemSelectionChangedEventArgs) Handles ListView12.ItemSelectionChanged
        Dim RC As Integer
        ' Mirrors the ListView02 handler for the second list. Here TableLayoutPanel11 takes the
        ' result-dependent role and TableLayoutPanel3 the selection-only one.
        Me.TableLayoutPanel11.Visible = (Integer.TryParse(Me.WinT.Text, RC) And ((1 = (Me.ListView12.Items.Count)) Or e.IsSelected))
        Me.TableLayoutPanel3.Visible = ((1 = (Me.ListView12.Items.Count)) Or e.IsSelected)
    End Sub

    ''' <summary>
    ''' TabFlag gates navigation: tab 1 opens only when it is "2", tab 2 opens unless it is "0", and
    ''' other tabs are never blocked.
    ''' </summary>
    Private Sub TabControl1_Selecting(ByVal sender As Object, ByVal e As TabControlCancelEventArgs) Handles TabControl1.Selecting
        Select Case e.TabPageIndex
            Case 1
                e.Cancel = Not ("2" = Me.TabFlag.Text)
            Case 2
                e.Cancel = ("0" = Me.TabFlag.Text)
        End Select
    End Sub

End Class
