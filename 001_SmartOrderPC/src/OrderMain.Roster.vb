' Builds a new roster workbook, or extends an existing one, from a set of team data workbooks. The
' OK handler first checks the cell references typed into the thirteen CellText boxes: index 0
' names the sheet, 1 to 12 name cells, and R1C1 input is rewritten to A1. It then reads those
' cells from every file GetDataFiles returns and keeps the files whose cells 2 and 3 are filled.
' Next it appends one row per kept file to a new or chosen roster sheet and records the references
' and paths in SettingFile. SaveMode, set by the two radio buttons, chooses between creating a
' roster and adding to one. Option Compare Text makes every = comparison and Like pattern here
' ignore case.
Option Compare Text

Partial Public Class OrderMain
    Inherits System.Windows.Forms.Form

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Index 0 holds the sheet name or number and indices 1 to 12 hold cell references, in the
        ' same order as CellLabel1 to CellLabel12, so reference j later lands in roster column j-1
        ' under the matching header.
        Dim CmLabel() As String = {CellText0.Text.ToString.Trim,
                                   CellText1.Text.ToString.Trim,
                                   CellText2.Text.ToString.Trim,
                                   CellText3.Text.ToString.Trim,
                                   CellText4.Text.ToString.Trim,
                                   CellText5.Text.ToString.Trim,
                                   CellText6.Text.ToString.Trim,
                                   CellText7.Text.ToString.Trim,
                                   CellText8.Text.ToString.Trim,
                                   CellText9.Text.ToString.Trim,
                                   CellText10.Text.ToString.Trim,
                                   CellText11.Text.ToString.Trim,
                                   CellText12.Text.ToString.Trim}
        ' Index 0 captions the data-count messages; indices 1 to 3 are picked by SaveMode + flNo
        ' after saving.
        Dim TitleStr() As String = {"名簿作成",
                                    RadioNew.Text,
                                    "上書き保存",
                                    "名前を付けて保存"}
        Dim flNo As Integer = 0

        '項目チェック
        Dim flOK As Boolean = True
        ' References 2 and 3 are mandatory because a file only counts as a team when both of those
        ' cells hold text.
        For i As Integer = CmLabel.GetLowerBound(0) + 2 To (CmLabel.GetLowerBound(0) + 3)
            If ("" = CmLabel(i)) Then
                flOK = False
                txtBox(i).ForeColor = System.Drawing.Color.Red
            End If
        Next
        ' Index 0 is skipped because it is a sheet, not a cell. An empty reference is allowed and
        ' leaves that roster column unwritten. An R1C1 entry such as R3C28 is replaced in place by
        ' its A1 form AB3, so later reads and the saved settings use A1 only.
        For i As Integer = CmLabel.GetLowerBound(0) + 1 To CmLabel.GetUpperBound(0)
            If ("" <> CmLabel(i)) Then
                If (False = CellCheckA1(CmLabel(i))) Then
                    If (CellCheckR1C1(CmLabel(i))) Then
                        CmLabel(i) = ConvertR1C1ToA1(CmLabel(i))
                    Else
                        flOK = False
                        txtBox(i).ForeColor = System.Drawing.Color.Red
                    End If
                End If
            End If
        Next
        ' Every invalid box is marked red before the message, so the user sees all problems at
        ' once; the GotFocus handler restores the colour.
        If (Not flOK) Then
            MessageBox.Show(Me, "セル名を設定してください。", "設定エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        'データファイルロード
        Dim DataFiles(-1) As String
        If (True = GetDataFiles(DataFiles)) Then
            ' One column per data file; fileC counts kept files and is the column the next file
            ' writes into, so a rejected file's values are simply overwritten by the next one.
            Dim DataA(CmLabel.GetUpperBound(0), DataFiles.GetUpperBound(0)) As String
            Dim fileC As Integer = 0
            For i As Integer = DataFiles.GetLowerBound(0) To DataFiles.GetUpperBound(0)
                ' Under Option Compare Text this test ignores case, so ".XLSX" also selects the
                ' xlsx format.
                If (".xlsx" = System.IO.Path.GetExtension(DataFiles(i))) Then
                    Crt1.ExcelFileType = JalvoRia.ExcelCreator.ExcelFileType.XlsxFile
                Else
                    Crt1.ExcelFileType = JalvoRia.ExcelCreator.ExcelFileType.XlsFile
                End If
                Dim rt As Integer = Crt1.ReadBook(DataFiles(i))
                If (0 <= rt) Then
                    If (Set_Sheet(CmLabel(0))) Then
                        For j As Integer = 1 To CmLabel.GetUpperBound(0)
                            If ("" <> CmLabel(j)) Then
                                DataA(j, fileC) = Crt1.Cell(CmLabel(j)).Str.Trim
                            End If
                        Next
                        ' A file is kept only when cells 2 and 3 are both filled and cell 1 is
                        ' empty or numeric, because cell 1 is later written as an integer in
                        ' roster column 0.
                        If Not ("" = DataA(2, fileC) Or "" = DataA(3, fileC)) Then
                            If ("" = DataA(1, fileC) Or IsNumeric(DataA(1, fileC))) Then
                                fileC = fileC + 1
                            End If
                        End If
                    End If
                    ' Closed without saving, since data files are only read.
                    Crt1.CloseBook(False)
                End If
            Next i
            ReDim DataFiles(-1)
            If (0 = fileC) Then
                MessageBox.Show(Me, "出力するデータがありません。", TitleStr(0), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                ' Only the last dimension changes, which ReDim Preserve allows; the array shrinks
                ' to exactly fileC columns.
                ReDim Preserve DataA(CmLabel.GetUpperBound(0), fileC - 1)
                ' StrConv with vbWide shows the team count in full-width digits.
                MessageBox.Show(Me, "出力するデータが" +
                                    StrConv(fileC.ToString, vbWide, 0) +
                                    "チームあります。",
                                TitleStr(0),
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Information)
            End If

            '名簿ファイル設定
            If ("" <> ReadStaff) Then
                ' A remembered roster path that no longer exists is dropped before it can seed a
                ' dialog.
                If Not IO.File.Exists(ReadStaff) Then
                    ReadStaff = ""
                End If
            End If
            Dim SaveFile(0) As String
            SaveFile(0) = ReadStaff
            Dim filt As String = "名簿ファイル (*.xls;*.xlsx)|*.xls;*.xlsx"
            Dim def As String = "xls"
            Dim fldstr As String = ""

            'シート
            Dim sheetName As String = ""
            ' A new roster has no source file, so the save dialog opens without a file name and
            ' def stays xls.
            If (1 = SaveMode) Then
                SaveFile(0) = ""
            Else
                If ("" <> SaveFile(0)) Then
                    fldstr = System.IO.Path.GetDirectoryName(SaveFile(0))
                End If
                ' The chosen file's extension decides def and therefore which single extension the
                ' save filter offers below.
                If (Not Get_ReadFileName(filt, "追加する名簿ファイルを選択してください", fldstr, False, SaveFile)) Then
                    Exit Sub
                End If
                def = System.IO.Path.GetExtension(SaveFile(0)).Replace(".", "")
                If ("xlsx" = def) Then
                    Crt1.ExcelFileType = JalvoRia.ExcelCreator.ExcelFileType.XlsxFile
                Else
                    Crt1.ExcelFileType = JalvoRia.ExcelCreator.ExcelFileType.XlsFile
                End If
                If (0 > Crt1.ReadBook(SaveFile(0))) Then
                    MessageBox.Show(Me, "ファイルを開くことができません。", RadioAdd.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                ' fileC is reused: first as the sheet count, then as the index of the sheet to
                ' write to.
                fileC = Crt1.SheetCount
                SheetSelect.ListBox1.Items.Clear()
                For i As Integer = 0 To fileC - 1
                    SheetSelect.ListBox1.Items.Add(Crt1.SheetName2(i))
                Next
                SheetSelect.TextBox1.Text = "新しいシート"
                SheetSelect.Button1.Text = "シート追加"
                SheetSelect.ListBox1.SelectedIndex = 0
                If (Windows.Forms.DialogResult.OK = SheetSelect.ShowDialog()) Then
                    ' An index equal to the original sheet count lies past every existing sheet,
                    ' so that entry's text is taken as the name of a sheet to create; for an
                    ' existing sheet, sheetName stays empty.
                    If fileC = SheetSelect.ListBox1.SelectedIndex Then
                        sheetName = SheetSelect.ListBox1.Items(fileC).ToString()
                    End If
                    fileC = SheetSelect.ListBox1.SelectedIndex
                Else
                    Crt1.CloseBook(False)
                    Exit Sub
                End If
                ' The chosen roster is only inspected here; writing goes through OpenBook below.
                Crt1.CloseBook(False)
            End If

            ' Example: a roster chosen as names.xlsx gives def "xlsx", so the filter becomes
            ' "名簿ファイル (*.xlsx)|*.xlsx".
            If ("xls" = def) Then
                filt = filt.Replace(";*.xlsx", "")
            Else
                filt = filt.Replace("*.xls;", "")
            End If
            Dim fname As String = SaveFile(0)
            If ("" <> fname) Then
                fldstr = System.IO.Path.GetDirectoryName(fname)
            End If
            If (Get_SaveFileName(filt, "保存する名簿ファイルを選択してください", fldstr, def, fname)) Then
                ' Saving back over the chosen roster clears SaveFile(0) before it is passed to
                ' OpenBook; saving elsewhere sets flNo to 1, so the final message uses the third
                ' title.
                If ((2 = SaveMode) AndAlso
                    (fname = SaveFile(0))) Then
                    SaveFile(0) = ""
                ElseIf (2 = SaveMode) Then
                    flNo = 1
                End If
                ' Any extension other than .xls is written as xlsx.
                If (".xls" = System.IO.Path.GetExtension(fname)) Then
                    Crt1.ExcelFileType = JalvoRia.ExcelCreator.ExcelFileType.XlsFile
                Else
                    Crt1.ExcelFileType = JalvoRia.ExcelCreator.ExcelFileType.XlsxFile
                End If
                If (1 = SaveMode) Then
                    ' The new book has one sheet, and it gets the header labels in row 0 before
                    ' data rows are added.
                    If (0 <= Crt1.CreateBook(fname, 1, JalvoRia.ExcelCreator.xlsVersion.ver2003)) Then
                        HeaderRd_Wr(False)
                    Else
                        MessageBox.Show(Me, "名簿ファイルを作成できません。", "ファイル作成", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Else
                    ' When a new sheet name was chosen, a sheet is added at index fileC, named and
                    ' given the header row; otherwise the existing sheet at that index is
                    ' selected.
                    If (0 <= Crt1.OpenBook(fname, SaveFile(0))) Then
                        If (0 < sheetName.Length) Then
                            Crt1.AddSheet(1, fileC)
                            Crt1.SheetNo = fileC
                            Crt1.SheetName = sheetName
                            HeaderRd_Wr(False)
                        End If
                        Crt1.SheetNo = fileC
                    Else
                        MessageBox.Show(Me, "名簿ファイルに追加書込みできません。", "ファイルを開く", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End If
                ' Rows are appended below the last used row that GetMaxData reports, so teams
                ' already in an existing sheet are kept.
                Dim newLine As Integer = Crt1.GetMaxData(JalvoRia.ExcelCreator.MaxEndPoint.MaxPoint).Y
                For i As Integer = DataA.GetLowerBound(1) To DataA.GetUpperBound(1)

                    If Not ("" = DataA(2, i) Or "" = DataA(3, i)) Then
                        newLine = newLine + 1
                        If Not ("" = DataA(1, i)) Then
                            Dim tempV As Integer
                            ' Cell 1 goes to column 0 as a number; an empty or non-integer value,
                            ' such as a decimal that passed IsNumeric, leaves that cell blank.
                            If (Integer.TryParse(DataA(1, i), tempV)) Then
                                Crt1.Pos(0, newLine).Long = tempV
                            End If
                        End If
                        ' Reference j is written to column j-1, matching the header row, so
                        ' DataA(2) lands in column 1.
                        For j = 2 To DataA.GetUpperBound(0)
                            If ("" <> DataA(j, i)) Then
                                Crt1.Pos(j - 1, newLine).Str = DataA(j, i)
                            End If
                        Next
                    End If
                Next
                ' True saves the roster.
                Crt1.CloseBook(True)
                ' The title index is SaveMode + flNo: 1 for a new roster, 2 when the target is the
                ' chosen roster itself, 3 for adding to another file.
                MessageBox.Show(Me, "ファイルを保存しました。", TitleStr(SaveMode + flNo), MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' The settings are stored as a one-row xls book, recreated after each successful
                ' save.
                Crt1.ExcelFileType = JalvoRia.ExcelCreator.ExcelFileType.XlsFile
                If (0 <= Crt1.CreateBook(SettingFile, 1, JalvoRia.ExcelCreator.xlsVersion.ver2003)) Then
                    Dim j As Integer
                    For j = CmLabel.GetLowerBound(0) To CmLabel.GetUpperBound(0)
                        Crt1.Pos(j, 0).Str = CmLabel(j)
                    Next
                    ' After the loop j equals 13, so the roster path goes to column 13 and
                    ' ReadFolder to column 14, right after the thirteen references in columns 0 to
                    ' 12.
                    Crt1.Pos(j, 0).Str = fname
                    j = j + 1
                    Crt1.Pos(j, 0).Str = ReadFolder
                    Crt1.CloseBook(True)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selects the sheet to read. An empty name keeps the active sheet, a number is taken as
    ''' one-based (full-width digits are narrowed first), and anything else is looked up by name.
    ''' Example: "２" becomes 2 and selects index 1. Returns False for an index outside the sheet
    ''' count or when the selection reports an error.
    ''' </summary>
    Private Function Set_Sheet(Sheet_Name As String) As Boolean
        Dim flNo As Integer = 0
        If "" = Sheet_Name Then
            flNo = Crt1.ActiveSheet
        Else
            If (Integer.TryParse(StrConv(Sheet_Name, vbNarrow, 0), flNo)) Then
                flNo = flNo - 1
            Else
                flNo = Crt1.SheetNo2(Sheet_Name)
            End If
        End If
        If ((0 <= flNo) AndAlso (flNo < Crt1.SheetCount)) Then
            Crt1.SheetNo = flNo
            Set_Sheet = (Crt1.ErrorNo = JalvoRia.ExcelCreator.ErrorNo.NoError)
        Else
            Set_Sheet = False
        End If
    End Function
    ''' <summary>
    ''' With R_W False, writes the twelve CellLabel captions across row 0, columns 0 to 11. With R_W
    ''' True, instead checks that the sheet has a row beyond the header and that row 0 matches the
    ''' captions, returning False on the first mismatch. Only the writing form is called in this
    ''' code.
    ''' </summary>
    Private Function HeaderRd_Wr(R_W As Boolean) As Boolean
        '名簿チェック
        If (R_W) Then
            If (Crt1.GetMaxData(JalvoRia.ExcelCreator.MaxEndPoint.MaxPoint).Y < 1) Then
                HeaderRd_Wr = False
                Exit Function
            End If
        End If
        Dim HeaderStr() As String = {CellLabel1.Text,
                                     CellLabel2.Text,
                                     CellLabel3.Text,
                                     CellLabel4.Text,
                                     CellLabel5.Text,
                                     CellLabel6.Text,
                                     CellLabel7.Text,
                                     CellLabel8.Text,
                                     CellLabel9.Text,
                                     CellLabel10.Text,
                                     CellLabel11.Text,
                                     CellLabel12.Text}
        For i As Integer = HeaderStr.GetLowerBound(0) To HeaderStr.GetUpperBound(0)
            If (R_W) Then
                If (HeaderStr(i) <> Crt1.Cell("A1", i, 0).Str) Then
                    HeaderRd_Wr = False
                    Exit Function
                End If
            Else
                Crt1.Pos(i, 0).Str = HeaderStr(i)
            End If
        Next i
        HeaderRd_Wr = True
    End Function

    ''' <summary>
    ''' Accepts A1 references within 256 columns and 65536 rows: one letter, or two letters from AA
    ''' to IV (IW to IZ are rejected), followed by a row from 1 to 65536 with no leading zero.
    ''' Example: "IV65536" passes, while "IW1", "A0" and "A65537" fail.
    ''' </summary>
    Private Function CellCheckA1(Tx As String) As Boolean
        Dim chk As Integer
        Dim flagOK As Boolean = False
        If ("" = Tx) Then
            Return flagOK
        End If
        ' A dot would let IsNumeric accept a decimal row number.
        If (0 <= Tx.IndexOf(".")) Then
            Return flagOK
        End If

        If Not (Tx Like "[A-Z]*#") Then
            Return flagOK
        End If
        If (Tx Like "[A-Z][1-9]*") Then
            chk = 1
        Else
            If (Tx Like "[A-I][A-Z][1-9]*") Then
                If (Tx Like "I[W-Z]*") Then
                    Return flagOK
                End If
                chk = 2
            Else
                Return flagOK
            End If
        End If
        If Not IsNumeric(Tx.Substring(chk, Tx.Length - chk)) Then
            Return flagOK
        End If
        Dim rw As Integer = Integer.Parse(Tx.Substring(chk, Tx.Length - chk))
        If ((0 < rw) And (rw <= 65536)) Then
            flagOK = True
        End If
        Return flagOK
    End Function

    ''' <summary>
    ''' Accepts RnCm with exactly one C, a row from 1 to 65536 and a column from 1 to 256, each
    ''' starting with a nonzero digit. Example: "R3C28" splits into "R3" and "28" and passes;
    ''' "R0C1", "R1C257" and "RC1" fail.
    ''' </summary>
    Private Function CellCheckR1C1(Tx As String) As Boolean
        If (0 <= Tx.IndexOf(".")) Then
            Return False
        End If

        Dim R1C1() As String = Split(Tx.Trim, "C")
        If (1 <> R1C1.GetUpperBound(0)) Then
            Return False
        End If
        ' R の後は数値
        If Not (R1C1(0) Like "R[1-9]*") Then
            Return False
        End If
        R1C1(0) = R1C1(0).Substring(1, R1C1(0).Length - 1)
        If Not IsNumeric(R1C1(0)) Then
            Return False
        End If
        ' 行数上限
        If (65536 < Integer.Parse(R1C1(0))) Then
            Return False
        End If
        If (Integer.Parse(R1C1(0)) < 1) Then
            Return False
        End If
        ' C の後は数値
        If Not (R1C1(1) Like "[1-9]*") Then
            Return False
        End If
        If Not IsNumeric(R1C1(1)) Then
            Return False
        End If
        ' 列数上限
        If (256 < Integer.Parse(R1C1(1))) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Expects input that passed CellCheckR1C1. The variable row holds the zero-based column; its
    ''' quotient by 26 gives the first letter and the remainder gives the second. Example: "R3C28"
    ''' gives row 27, 27 \ 26 = 1 gives "A", 27 Mod 26 = 1 gives "B", result "AB3"; C256 gives "IV".
    ''' </summary>
    Private Function ConvertR1C1ToA1(fR1C1 As String) As String
        Dim R1C1() As String = Split(fR1C1, "C")
        R1C1(0) = R1C1(0).Replace("R", "")
        Dim row As Integer = Integer.Parse(R1C1(1)) - 1
        Dim m As String = ""
        If (0 < (row \ 26)) Then
            m = Chr(&H41 + (row \ 26) - 1)
        End If
        m = m & Chr(&H41 + (row Mod 26))

        Return m & R1C1(0)
    End Function

    Private Sub CellText1_GotFocus(sender As Object, e As EventArgs) Handles CellText1.GotFocus,
        CellText2.GotFocus,
        CellText3.GotFocus,
        CellText4.GotFocus,
        CellText5.GotFocus,
        CellText6.GotFocus,
        CellText7.GotFocus,
        CellText8.GotFocus,
        CellText9.GotFocus,
        CellText10.GotFocus,
        CellText11.GotFocus,
        CellText12.GotFocus
        ' Clears the red error colour set by the OK handler once the user returns to the box;
        ' CellText0 is not hooked because it is never marked red.
        CType(sender, TextBox).ForeColor = SystemColors.WindowText
    End Sub

    ''' <summary>
    ''' SaveMode 1 makes the OK handler create a new roster and picks the first save title.
    ''' </summary>
    Private Sub RadioNew_CheckedChanged(sender As Object, e As EventArgs) Handles RadioNew.CheckedChanged
        If (RadioNew.Checked) Then
            SaveMode = 1
        End If
    End Sub

    ''' <summary>
    ''' SaveMode 2 makes the OK handler ask for an existing roster and a sheet to add to.
    ''' </summary>
    Private Sub RadioAdd_CheckedChanged(sender As Object, e As EventArgs) Handles RadioAdd.CheckedChanged
        If (RadioAdd.Checked) Then
            SaveMode = 2
        End If
    End Sub

    ''' <summary>
    ''' The two boxes exclude each other; clearing the other box raises its handler, which does
    ''' nothing further because it is now unchecked.
    ''' </summary>
    Private Sub CheckZip_CheckedChanged(sender As Object, e As EventArgs) Handles CheckZip.CheckedChanged
        If (CheckZip.Checked) Then
            CheckFolder.Checked = False
        End If
    End Sub

    Private Sub CheckFolder_CheckedChanged(sender As Object, e As EventArgs) Handles CheckFolder.CheckedChanged
        If (CheckFolder.Checked) Then
            CheckZip.Checked = False
        End If
    End Sub

    Private Sub CellText1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CellText1.KeyPress,
        CellText2.KeyPress,
        CellText3.KeyPress,
        CellText4.KeyPress,
        CellText5.KeyPress,
        CellText6.KeyPress,
        CellText7.KeyPress,
        CellText8.KeyPress,
        CellText9.KeyPress,
        CellText10.KeyPress,
        CellText11.KeyPress,
        CellText12.KeyPress
        ' Only digits, capital letters and backspace reach the box. Lowercase letters are shifted
        ' by 32 to capitals (a, code 97, becomes A, code 65), and every other key is swallowed by
        ' replacing it with the null character. CellText0 is not handled, so the sheet box accepts
        ' any text.
        Select Case e.KeyChar
            Case "0"c To "9"c, "A"c To "Z"c, ControlChars.Back
            Case "a"c To "z"c
                e.KeyChar = Chr(Asc(e.KeyChar) - 32)
            Case Else
                e.KeyChar = ControlChars.NullChar
        End Select
    End Sub

    ''' <summary>
    ''' Shows a save dialog seeded with svFile and strInitP (My Documents when strInitP is empty).
    ''' It asks before overwriting and appends ExtDef when no extension is typed. svFile is updated,
    ''' and True returned, only when the user confirms.
    ''' </summary>
    Private Function Get_SaveFileName(strFilt As String,
                                      strTitle As String,
                                      strInitP As String,
                                      ExtDef As String,
                                      ByRef svFile As String) As Boolean
        Dim DlgSave As New SaveFileDialog()
        DlgSave.FileName = svFile
        If (strInitP = "") Then
            DlgSave.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Else
            DlgSave.InitialDirectory = strInitP
        End If
        DlgSave.Filter = strFilt
        DlgSave.FilterIndex = 1
        DlgSave.Title = strTitle
        DlgSave.RestoreDirectory = True
        DlgSave.OverwritePrompt = True
        DlgSave.CheckPathExists = True
        DlgSave.DefaultExt = ExtDef
        DlgSave.AddExtension = True
        'ダイアログを表示する
        If DlgSave.ShowDialog() = DialogResult.OK Then
            svFile = DlgSave.FileName
            Get_SaveFileName = True
        Else
            Get_SaveFileName = False
        End If
    End Function

    ''' <summary>
    ''' Clicking the label clears both prevData and the label's own text.
    ''' </summary>
    Private Sub Label18_Click(sender As Object, e As EventArgs) Handles Label18.Click
        prevData = ""
        Label18.Text = ""
    End Sub

    ''' <summary>
    ''' Disposes the designer's component container first; the Finally block makes sure base
    ''' disposal still runs if that throws.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
