' Loads, edits and stores one game's details. Changing TextBox1's back colour triggers the work:
' LightGreen loads the game and report rows through getGameinfo, and Aquamarine saves through
' SaveGameInfo. Either way the form state ends up in the ＭＴ１ table as one row per game number with
' 情報ＩＤ=61. ListAddItem fills the six player ListViews. Activated then shows or enables panels and
' buttons from WinT, the list selections and SlingShotMain flags, and OK sends each listed
' player's two counts to SlingShotMain.SetER before saving. Option Compare Text makes every string
' comparison below, such as Uno against item text, case-insensitive.
Option Compare Text

Partial Public Class GameInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets the Handles clauses in this class bind to these controls' events.
    ''' </summary>
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents MinusButton1 As System.Windows.Forms.Button
    Friend WithEvents PlusButton1 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel11 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LoseButton1 As System.Windows.Forms.Button
    Friend WithEvents WinButton1 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel12 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel13 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents TabFlag As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents JDLabel As System.Windows.Forms.Label

    ''' <summary>
    ''' OK copies the figures stored in SubItems(4) and (5) of both batting-order lists into
    ''' SlingShotMain, persists the edited fields, then closes the dialog with OK.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        '選手上段リスト
        With Me.ListView02
            ' Rows added by ListAddItem with index "0" always hold integer text in these
            ' sub-items, so Integer.Parse succeeds for them.
            For r As Integer = 0 To .Items.Count - 1
                Dim HomeE As Integer = Integer.Parse(.Items(r).SubItems(4).Text)
                Dim HomeR As Integer = Integer.Parse(.Items(r).SubItems(5).Text)
                ' SetER receives the SubItems(5) value first and the SubItems(4) value second, the
                ' reverse of how they sit in the row.
                SlingShotMain.SetER(HomeR, HomeE)
            Next
        End With

        ' The away-side list is handled exactly like the home-side list above.
        With Me.ListView12
            '選手下段リスト
            For r As Integer = 0 To .Items.Count - 1
                Dim AwayE As Integer = Integer.Parse(.Items(r).SubItems(4).Text)
                Dim AwayR As Integer = Integer.Parse(.Items(r).SubItems(5).Text)
                SlingShotMain.SetER(AwayR, AwayE)
            Next
        End With

        'セーブする
        SaveGameInfo()

        Me.DialogResult = DialogResult.OK

    End Sub

    ''' <summary>
    ''' Cancel reloads the last stored ＭＴ１ row before closing, so unsaved edits in these fields are
    ''' discarded.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ReadGameInfo()
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Runs every time the form is activated, so visibility follows changes to WinT, the list
    ''' selections or SlingShotMain flags made while the form was hidden.
    ''' </summary>
    Private Sub GameInfo_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Tab captions copy team names from labels on the main form.
        Me.Text = SlingShotMain.Text
        Me.Label61.Text = SlingShotMain.Label98.Text
        Me.Label62.Text = SlingShotMain.Label114.Text
        TabControl2.TabPages(0).Text = Label61.Text
        TabControl2.TabPages(1).Text = Label62.Text

        Dim s As Integer
        '３２行目　試合打順が決定するまでは入力不能
        Me.TableLayoutPanel4.Visible = Integer.TryParse(Me.WinT.Text, s) And (1 = Me.ListView02.Items.Count Or 0 < Me.ListView02.SelectedItems.Count)
        ' And binds tighter than Or, but the parentheses keep the list test together: both
        ' TryParse on WinT and the list test must hold.
        Me.TableLayoutPanel11.Visible = Integer.TryParse(Me.WinT.Text, s) And (1 = Me.ListView12.Items.Count Or 0 < Me.ListView12.SelectedItems.Count)


        '選手打順の交代ボタン
        Me.TableLayoutPanel3.Visible = 1 = Me.ListView12.Items.Count Or 0 < Me.ListView12.SelectedItems.Count
        ' TableLayoutPanel10 follows ListView02, and TableLayoutPanel3 on the line above follows
        ' ListView12; each shows when its list has exactly one row or a selected row.
        Me.TableLayoutPanel10.Visible = 1 = Me.ListView02.Items.Count Or 0 < Me.ListView02.SelectedItems.Count
        Me.TableLayoutPanel7.Visible = SlingShotMain.League
        Me.TableLayoutPanel8.Visible = SlingShotMain.League
        Me.Label32.Visible = SlingShotMain.League
        Me.Label33.Visible = SlingShotMain.League
        ' These buttons need both the League and ExcelPro flags, but are enabled as soon as WinT
        ' holds any text.
        Me.Button4.Visible = SlingShotMain.League And SlingShotMain.ExcelPro
        Me.Button5.Visible = SlingShotMain.League And SlingShotMain.ExcelPro
        Me.Button4.Enabled = "" <> Me.WinT.Text
        Me.Button5.Enabled = "" <> Me.WinT.Text

        ' WinT "0" enables WinButton0 and LoseButton1, and "1" enables LoseButton0 and WinButton1;
        ' any other value disables all four.
        Me.WinButton0.Enabled = "0" = Me.WinT.Text   '先攻チーム勝ち
        Me.LoseButton0.Enabled = "1" = Me.WinT.Text  '後攻チーム勝ち
        Me.WinButton1.Enabled = "1" = Me.WinT.Text  '後攻チーム勝ち
        Me.LoseButton1.Enabled = "0" = Me.WinT.Text   '先攻チーム勝ち

        ' JDLabel shows only when Tie_Break(2) equals exactly 1.
        Me.JDLabel.Visible = 1 = SlingShotMain.Tie_Break(2)
    End Sub

    ''' <summary>
    ''' Entering the box selects all of its text so the next digit replaces the value.
    ''' </summary>
    Private Sub TextBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.Enter
        Dim tb As TextBox = CType(sender, TextBox)
        tb.Select(0, tb.Text.Length)
    End Sub

    ''' <summary>
    ''' Clicking selects all of the text as well.
    ''' </summary>
    Private Sub TextBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.Click
        Dim tb As TextBox = CType(sender, TextBox)
        tb.Select(0, tb.Text.Length)
    End Sub
    ''' <summary>
    ''' Enter is neither a digit nor backspace, so it is also suppressed, and the code below then
    ''' moves focus forward.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        '数字とバックスペースキー以外の時は、イベントをキャンセルする
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If

        'Enterキーは、SelectNextControlメソッドを呼び出してフォーカスを移動
        If e.KeyChar = ControlChars.Cr Then
            ' Arguments: move forward, stop only on tab stops, include nested controls, wrap past
            ' the last control.
            Me.SelectNextControl(CType(sender, TextBox), True, True, True, True)
        End If
    End Sub

    '試合情報に適応
    Private Sub getGameinfo()
        ' getGameinfo needs a game number of 1 or more; otherwise nothing is cleared or loaded.
        Dim r As Integer

        If Not Integer.TryParse(Me.TextBox1.Text, r) OrElse r < 1 Then
            Exit Sub
        End If

        ' Page1_Clear runs first so fields whose columns are null stay blank instead of showing
        ' the previous game.
        Page1_Clear()
        Dim myTable As String = "Game"
        Dim myCols As New DataSet
        ' r is a parsed Integer, so only digits and a possible sign reach the SQL text.
        Dim sw As Boolean = SlingShotMain.Get_DataSet(SlingShotMain.Tag.ToString, _
            "SELECT * FROM 試合情報 WHERE 試合番号=" & r.ToString, myTable, myCols)
        ' The fields are filled only when the query succeeds and returns a row; only the first row
        ' is used.
        If sw AndAlso 0 < myCols.Tables(myTable).Rows.Count Then
            With myCols.Tables(myTable)
                If Not IsDBNull(.Rows(0).Item("試合日")) Then
                    Me.Label27.Text = Format$(CType(.Rows(0).Item("試合日"), Date), "yyyy/M/d")
                End If
                Me.Team0Label.Text = .Rows(0).Item("先攻チーム番号").ToString
                Me.Team1Label.Text = .Rows(0).Item("後攻チーム番号").ToString
                If Not IsDBNull(.Rows(0).Item("第　日")) Then
                    Me.TextBox2.Text = .Rows(0).Item("第　日").ToString
                End If

                If Not IsDBNull(.Rows(0).Item("開始時間")) Then
                    Me.Label28.Text = Format$(CType(.Rows(0).Item("開始時間"), Date), "H:mm")
                End If
                If Not IsDBNull(.Rows(0).Item("終了時間")) Then
                    Me.Label29.Text = Format$(CType(.Rows(0).Item("終了時間"), Date), "H:mm")
                End If
                If Not IsDBNull(.Rows(0).Item("中断時間")) Then
                    Me.Label30.Text = Format$(CType(.Rows(0).Item("中断時間"), Date), "H:mm")
                End If
                If Not IsDBNull(.Rows(0).Item("試合時間")) Then
                    Me.Label31.Text = Format$(CType(.Rows(0).Item("試合時間"), Date), "H:mm")
                End If

                If Not IsDBNull(.Rows(0).Item("試合タイブレーカー")) Then
                    Me.TextBox3.Text = .Rows(0).Item("試合タイブレーカー").ToString
                    ' The tie-break comes from the game row when present, otherwise from Label26's
                    ' default; TextBox3 then shows whichever value was chosen.
                    SlingShotMain.Tie_Break(1) = CType(.Rows(0).Item("試合タイブレーカー"), Integer)
                Else
                    SlingShotMain.Tie_Break(1) = Integer.Parse(Me.Label26.Text)
                End If
                Me.TextBox3.Text = SlingShotMain.Tie_Break(1).ToString


                ' cb and sz are parallel arrays: cb(x) takes the value of column sz(x).
                Dim cb() As ComboBox = {Me.ComboBox1, Me.ComboBox2, Me.ComboBox11, Me.ComboBox3, Me.ComboBox4, Me.ComboBox5, Me.ComboBox6, Me.ComboBox7, Me.ComboBox8, Me.ComboBox9, Me.ComboBox10, Me.ComboBox12}
                ' Unlike SaveGameInfo and ReadGameInfo, positions 7 and 8 here read 副審１ and 副審２.
                Dim sz() As String = {"第　回戦", "風力", "球場名", "球審", "一塁", "二塁", "三塁", "副審１", "副審２", "記録", "天候", "コールド"}
                For x As Integer = cb.GetLowerBound(0) To cb.GetUpperBound(0)
                    If Not IsDBNull(.Rows(0).Item(sz(x))) Then
                        cb(x).Text = .Rows(0).Item(sz(x)).ToString
                    End If
                Next
            End With
        End If

        '全試合タイブレーカーに設定する
        SlingShotMain.Tie_Break(1) = Integer.Parse(Me.TextBox3.Text)

        '試合速報
        Page2_Clear()
        ' The report query reuses the same game number r.
        myTable = "Reports"
        myCols = New DataSet
        sw = SlingShotMain.Get_DataSet(SlingShotMain.Tag.ToString, _
            "SELECT * FROM 速報 WHERE 試合番号=" & r.ToString, myTable, myCols)
        If sw AndAlso 0 < myCols.Tables(myTable).Rows.Count Then
            With myCols.Tables(myTable)
                If Not IsDBNull(.Rows(0).Item("戦評タイトル")) Then
                    Me.TextBox00.Text = .Rows(0).Item("戦評タイトル").ToString
                End If
                If Not IsDBNull(.Rows(0).Item("戦評内容")) Then
                    Me.TextBox01.Text = .Rows(0).Item("戦評内容").ToString
                End If
                ' 特記事項 is read only when the row has 27 or more columns; otherwise TextBox02 keeps
                ' whatever text it already held.
                If 27 <= .Columns.Count Then
                    If Not IsDBNull(.Rows(0).Item("特記事項")) Then
                        Me.TextBox02.Text = .Rows(0).Item("特記事項").ToString
                    End If
                End If
            End With
        End If

        'セーブする
        SaveGameInfo()

    End Sub

    ''' <summary>
    ''' SaveGameInfo deletes the game's ＭＴ１ row and inserts a fresh one, so there is at most one row
    ''' per game number. Any integer is accepted, including 0.
    ''' </summary>
    Private Sub SaveGameInfo()

        Dim gameNo As Integer
        If Not Integer.TryParse(Me.TextBox1.Text, gameNo) Then
            Exit Sub
        End If

        '試合情報セーブ
        SlingShotMain.Cmd_Execute(Me, SlingShotMain.Tag.ToString, _
            "DELETE FROM ＭＴ１ WHERE 情報ＩＤ=61 AND 試合番号=" & gameNo.ToString)
        ' The column list and the values list are built side by side and joined at the end.
        Dim dtStr1 As String = "INSERT INTO ＭＴ１ (情報ＩＤ,試合番号"
        Dim dtStr2 As String = ") VALUES (61," & gameNo.ToString
        ' Blank fields are left out of both lists, so their columns get whatever the table
        ' supplies on insert.
        Dim ttr() As TextBox = {Me.TextBox2, Me.TextBox00, Me.TextBox01, Me.TextBox02}
        Dim str3() As String = {"第　日", "戦評１", "戦評２", "戦評３"}
        For x As Integer = ttr.GetLowerBound(0) To ttr.GetUpperBound(0)
            If "" <> ttr(x).Text.Trim Then
                dtStr1 &= "," & str3(x)
                dtStr2 &= ",'" & ttr(x).Text.Trim.Replace("'", "''") & "'"
            End If
        Next

        Dim cb() As ComboBox = {Me.ComboBox1, Me.ComboBox2, Me.ComboBox11, Me.ComboBox3, Me.ComboBox4, Me.ComboBox5, Me.ComboBox6, Me.ComboBox7, Me.ComboBox8, Me.ComboBox9, Me.ComboBox10, Me.ComboBox12}
        ' Positions 7 and 8 are saved as 勝投手 and 負投手; ReadGameInfo uses the same names, so the
        ' round trip through ＭＴ１ is consistent.
        Dim sz() As String = {"第　回戦", "風力", "球場名", "球審", "一塁", "二塁", "三塁", "勝投手", "負投手", "記録", "天候", "コールド"}
        For x As Integer = cb.GetLowerBound(0) To cb.GetUpperBound(0)
            If "" <> cb(x).Text.Trim Then
                dtStr1 &= "," & sz(x)
                dtStr2 &= ",'" & cb(x).Text.Trim.Replace("'", "''") & "'"
            End If
        Next

        dtStr1 &= ",先合計"
        ' 先合計 is always written, even when it is 0.
        dtStr2 &= "," & Me.NumericUpDown1.Value.ToString

        dtStr1 &= dtStr2 & ")"
        SlingShotMain.Cmd_Execute(Me, SlingShotMain.Tag.ToString, dtStr1)

    End Sub

    ''' <summary>
    ''' ReadGameInfo blanks the text boxes and combo selections first, so a missing number or
    ''' missing row leaves them empty. NumericUpDown1 is untouched on those early exits.
    ''' </summary>
    Private Sub ReadGameInfo()

        Dim ttr() As TextBox = {Me.TextBox2, Me.TextBox00, Me.TextBox01, Me.TextBox02}
        For x As Integer = ttr.GetLowerBound(0) To ttr.GetUpperBound(0)
            ttr(x).Text = ""
        Next
        Dim cb() As ComboBox = {Me.ComboBox1, Me.ComboBox2, Me.ComboBox11, Me.ComboBox3, Me.ComboBox4, Me.ComboBox5, Me.ComboBox6, Me.ComboBox7, Me.ComboBox8, Me.ComboBox9, Me.ComboBox10, Me.ComboBox12}
        For x As Integer = cb.GetLowerBound(0) To cb.GetUpperBound(0)
            cb(x).SelectedIndex = -1
        Next

        Dim gameNo As Integer
        If Not Integer.TryParse(Me.TextBox1.Text, gameNo) Then
            Exit Sub
        End If

        '1.試合情報
        Dim myTable As String = "Game"
        Dim myCols As New DataSet
        ' This reads back the row that SaveGameInfo writes, using the same 情報ＩＤ and game-number
        ' key.
        Dim strsql As String = "SELECT * FROM ＭＴ１ WHERE 情報ＩＤ=61 AND 試合番号=" & gameNo.ToString
        Dim sw As Boolean = SlingShotMain.Get_DataSet(SlingShotMain.Tag.ToString, strsql, myTable, myCols)
        If Not sw OrElse myCols.Tables(myTable).Rows.Count < 1 Then
            Exit Sub
        End If
        Dim myDT As DataTable = myCols.Tables(myTable)
        Dim sz() As String = {"第　日", "戦評１", "戦評２", "戦評３"}
        For x As Integer = ttr.GetLowerBound(0) To ttr.GetUpperBound(0)
            If Not IsDBNull(myDT.Rows(0).Item(sz(x))) Then
                ttr(x).Text = myDT.Rows(0).Item(sz(x)).ToString
            End If
        Next

        sz = {"第　回戦", "風力", "球場名", "球審", "一塁", "二塁", "三塁", "勝投手", "負投手", "記録", "天候", "コールド"}
        For x As Integer = cb.GetLowerBound(0) To cb.GetUpperBound(0)
            If Not IsDBNull(myDT.Rows(0).Item(sz(x))) Then
                cb(x).Text = myDT.Rows(0).Item(sz(x)).ToString
            End If
        Next

        If Not IsDBNull(myDT.Rows(0).Item("先合計")) Then
            ' A null 先合計 resets the counter to 0.
            Me.NumericUpDown1.Value = CType(myDT.Rows(0).Item("先合計"), Decimal)
        Else
            Me.NumericUpDown1.Value = 0
        End If

    End Sub

    ''' <summary>
    ''' T_B picks the side: 0 for the 02/03/01 lists, anything else for 12/13/11. indexNo picks the
    ''' list and row layout.
    ''' </summary>
    Public Sub ListAddItem(ByVal T_B As Integer, ByVal indexNo As String, _
                           ByVal Uno As String, _
                           ByVal plName As String, _
                           Optional ByVal addNo As Integer = 0, _
                           Optional ByVal addNo1 As Integer = 0, _
                           Optional ByVal wl As String = "")

        Select Case indexNo
            Case "0"
                ' Row layout: text wl, then number, name, addNo1, and addNo split into two parts.
                Dim lv As ListView = If(T_B = 0, Me.ListView02, Me.ListView12)
                Dim r As Integer = lv.Items.Count
                ' The image index equals the row's position.
                lv.Items.Add(wl, r)
                lv.Items(r).SubItems.Add(Uno)           '背番号
                lv.Items(r).SubItems.Add(plName)        '名前
                lv.Items(r).SubItems.Add(addNo1.ToString)        '打順
                ' addNo packs two values: the quotient by 1024 and the low 10 bits. For example,
                ' 3077 gives "3" and "5".
                lv.Items(r).SubItems.Add((addNo \ 1024).ToString)
                lv.Items(r).SubItems.Add((addNo And &H3FF).ToString)
            Case "1"
                Dim lv As ListView = If(T_B = 0, Me.ListView03, Me.ListView13)
                Dim r As Integer = lv.Items.Count
                lv.Items.Add(Uno, r)
                lv.Items(r).SubItems.Add(plName)        '名前
            ' Codes "2", "3" and "4" are turned into 本, 三 and 二; the kanji themselves are used as
            ' they are.
            Case "2", "3", "4", "本", "三", "二"
                Dim ix As Integer = 0
                Dim str As String = indexNo
                If Integer.TryParse(indexNo, ix) Then str = {"", "", "本", "三", "二"}(ix)
                Dim lv As ListView = If(T_B = 0, Me.ListView01, Me.ListView11)
                Dim r As Integer = lv.Items.Count
                ' With addNo 0, a repeat of the same number and category adds 1 to the existing
                ' count. For example, two calls give one row with count "2". A non-zero addNo
                ' always adds a new row with that count.
                If addNo = 0 Then
                    For s As Integer = 0 To r - 1
                        If Uno = lv.Items(s).Text AndAlso str = lv.Items(s).SubItems(2).Text Then
                            lv.Items(s).SubItems(3).Text = (Integer.Parse(lv.Items(s).SubItems(3).Text) + 1).ToString
                            Exit Sub
                        End If
                    Next
                End If
                lv.Items.Add(Uno, r)
                lv.Items(r).SubItems.Add(plName)        '名前
                lv.Items(r).SubItems.Add(str)      '打順等
                ' A count of 0 is stored as 1.
                lv.Items(r).SubItems.Add((If(addNo = 0, 1, addNo)).ToString)      '個数等

        End Select

    End Sub

    ''' <summary>
    ''' The back colour acts as a signal: LightGreen loads and saves, Aquamarine only saves, and
    ''' other colours or an empty number do nothing.
    ''' </summary>
    Private Sub TextBox1_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.BackColorChanged
        If "" = Me.TextBox1.Text Then Exit Sub
        If Color.LightGreen = TextBox1.BackColor Then
            getGameinfo()
        ElseIf Color.Aquamarine = TextBox1.BackColor Then
            SaveGameInfo()
        End If
    End Sub

    Public Sub Page1_Clear()
        ' 試合情報タブ：日時・試合時間・第　日・タイブレーク・チーム番号・各コンボボックス
        ' （Label26 の既定タイブレークと試合番号は残す）
        Dim lb() As Label = {Me.Label27, Me.Label28, Me.Label29, Me.Label30, Me.Label31, Me.Team0Label, Me.Team1Label}
        For x As Integer = lb.GetLowerBound(0) To lb.GetUpperBound(0)
            lb(x).Text = ""
        Next
        Me.TextBox2.Text = ""
        Me.TextBox3.Text = ""
        Dim cb() As ComboBox = {Me.ComboBox1, Me.ComboBox2, Me.ComboBox11, Me.ComboBox3, Me.ComboBox4, Me.ComboBox5, Me.ComboBox6, Me.ComboBox7, Me.ComboBox8, Me.ComboBox9, Me.ComboBox10, Me.ComboBox12}
        For x As Integer = cb.GetLowerBound(0) To cb.GetUpperBound(0)
            ' Both the selection and the typed text are cleared, so editable combos end up blank.
            cb(x).SelectedIndex = -1
            cb(x).Text = ""
        Next
    End Sub

    ''' <summary>
    ''' Page2_Clear empties all six player lists, zeroes the four counters and hides the four entry
    ''' panels; Activated shows the panels again once the lists and WinT allow it.
    ''' </summary>
    Public Sub Page2_Clear()
        Me.ListView01.Items.Clear()
        Me.ListView02.Items.Clear()
        Me.ListView03.Items.Clear()
        Me.ListView11.Items.Clear()
        Me.ListView12.Items.Clear()
        Me.ListView13.Items.Clear()

        Me.Label45.Text = "0"
        Me.Label46.Text = "0"
        Me.Label48.Text = "0"
        Me.Label49.Text = "0"
        Me.TableLayoutPanel10.Visible = False
        Me.TableLayoutPanel3.Visible = False
        Me.TableLayoutPanel4.Visible = False
        Me.TableLayoutPanel11.Visible = False

    End Sub

End Class
