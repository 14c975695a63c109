' Builds and keeps up to date a play-by-play workbook from the form's live game state, with one
' Japanese sheet and one English sheet, and at close turns it into per-language Excel copies, PDFs
' and printouts. Create_PlayByPlay takes a Mode code. Mode 0 builds the workbook from an embedded
' template or reopens it. Modes 1, 5 and 6 add or change rows, mode 2 removes rows back to a given
' index, and mode 3 writes the score summary, saves, publishes and then reopens the file through
' mode 0. The working book is BookID(2), and BookID(0) is selected again at the end of every call.
' H_ECountup keeps counters that mode 3 copies into the summary, while SetBreaks and CheckBreaks
' use late-bound COM calls to Excel to move page breaks before export and printing.
Option Compare Text

Imports System.Drawing.Printing
Imports System.IO
Imports JalvoRia.ExcelCreator
Imports JalvoRia.ExcelCreator.Xls
Imports CharConvSpl.JAPANESE
Imports System.Runtime.InteropServices
Imports System.Reflection

Partial Public Class SlingShotMain
    Inherits System.Windows.Forms.Form

#Region "  変数定義"
    'プレイバイプレイ用の変数

    '**********Excelファイル書き込みシステム************************************
    '****************************************************************************

#End Region

#Region "プレイバイプレイデータの書きこみ"
    ''' <summary>
    ''' Cult picks the sheet and language (True means Japanese). Rows are tied to play events by the
    ''' Index value written into zero-based column 3, which modes 2, 5 and 6 search; mode 2 relies
    ''' on those values never decreasing down the sheet. Modes 1 to 6 expect mode 0 to have opened
    ''' BookID(2) already, and only mode 0 uses fName.
    ''' </summary>
    Private Sub Create_PlayByPlay(ByVal Cult As Boolean, ByVal Mode As Integer, ByVal Index As Integer, ByVal Col As Integer, ByVal InData As String, Optional ByVal fName As String = "")
        '---------------------------------------------------------
        'Index:行管理index() ,Col:データー書き込み開始行データー,InData：書き込みデーター
        '---------------------------------------------------------
        ' Mode:  0 ファイルオープン                                모드 0:화일 오픈
        '        1 イニング,先頭行、打るバッター書きこみ         모드 1:이닝,첫줄,타자 이름  써넣기
        '        2 指定行削除 　　　　　　　　　　　　　          모드 2:지정행 삭제　　　　　
        '        3 クローズ                                       모드 3:종료
        '        4 全イニングのフォルダチェック
        '        5 エラーの追加書き込み　　　　　　 　　          모드 5:에라(Error) 부분추가써넣기
        '           Col 変更項目
        '        6 削除行の追加書き込み　　　　　 　　 　         모드 6 삭제행 추가 써넣기
        '  
        '---------------------------------------------------------
        Dim fullPathName As String = Path.Combine(LogPath, PlayByPlayFile)  'ファイルネーム生成
        Dim wSheetNo As String = If(Cult, "PlayByPlayJ", "PLayByPlayE")
        Select Case Mode
            Case 0    'ファイルオープ ン 
                ' This is the print-area bottom for a freshly built workbook; a reopened workbook
                ' replaces it with its last used row.
                Dim LastRow As Integer = 2
                ' With no usable source file, the workbook is built from the embedded template and
                ' saved to fullPathName. The recursive call below then opens it again and takes
                ' the Else branch, because the file now exists. Option Compare Text makes this
                ' comparison, and the path comparison below, case-insensitive.
                If "" = fName OrElse Not File.Exists(fName) Then ''
                    Dim resName As String = My.Application.Info.Title & "." & PlayByPlayFile
                    ' The resource name is the application title joined to PlayByPlayFile, so the
                    ' template must be embedded under exactly that name.
                    Dim Reader As System.IO.Stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(resName) 'プレイバイプレイ用のファイルを開く
                    XlsCrt.OpenBookEmbedEx(fullPathName, Reader, BookID(2))                             'フアイルオープン　
                    XlsCrt.SelectBook(BookID(2))
                    ' The template holds two variants of each language sheet. The variant that
                    ' does not match MnuPaperA4V is deleted and the other is renamed, so one sheet
                    ' per language remains under the name that wSheetNo and SetBreaks look up.
                    XlsCrt.DeleteSheet(XlsCrt.SheetNo2(If(MnuPaperA4V.Checked, "JH", "JV")), 1)                  '間違ったシートを削除する
                    XlsCrt.SheetNo = XlsCrt.SheetNo2(If(MnuPaperA4V.Checked, "JV", "JH"))                     'シート変更 
                    XlsCrt.Cell("A1", 0, 0).Str = TitleName(0)   'タイトルスコアシート
                    XlsCrt.Cell("A1", 2, 1).Str = "試合番号：" & GameNo.ToString
                    XlsCrt.SheetName = "PlayByPlayJ"

                    XlsCrt.DeleteSheet(XlsCrt.SheetNo2(If(MnuPaperA4V.Checked, "EH", "EV")), 1)                  '間違ったシートを削除する
                    XlsCrt.SheetNo = XlsCrt.SheetNo2(If(MnuPaperA4V.Checked, "EV", "EH"))                     'シート変更 
                    XlsCrt.Cell("A1", 0, 0).Str = TitleName(2)  ''英語タイトル
                    XlsCrt.Cell("A1", 2, 1).Str = "GAME No." & GameNo.ToString
                    XlsCrt.SheetName = "PlayByPlayE"

                    ' Sheet1 has two header blocks ten rows apart: English team names go in rows 1
                    ' and 2, and the label texts used by the Japanese path go in rows 11 and 12.
                    ' Mode 3 later fills both blocks with the line score.
                    XlsCrt.SheetNo = XlsCrt.SheetNo2("Sheet1")                     'シート変更 
                    XlsCrt.Cell("A1", 0, 1).Str = EngTeam(TeamCombo0.SelectedIndex)      'Visiti チーム名 
                    XlsCrt.Cell("A1", 0, 2).Str = EngTeam(TeamCombo1.SelectedIndex)      'Home チーム名
                    XlsCrt.Cell("A1", 0, 11).Str = Label98.Text      'Visiti チーム名 
                    XlsCrt.Cell("A1", 0, 12).Str = Label114.Text     'Home チーム名

                    ' Start marks and the time are written only when ExeMode is 0. The first block
                    ' gets the short time string, and the second block gets the "H時mm分" form, so
                    ' 13:05 becomes "13時05分".
                    If ExeMode = 0 Then   '実行モードがゲームの場合はゲームの開始点を書き込
                        XlsCrt.Cell("A1", 18, 2).Str = "Start"   'ゲームの開始を書き込む
                        XlsCrt.Cell("A1", 19, 2).Str = Now.ToShortTimeString                '時刻を書き込む
                        XlsCrt.Cell("A1", 14, 3).Str = "Start"   'ゲームの開始を書き込む
                        XlsCrt.Cell("A1", 16, 3).Str = Now.ToShortTimeString                '時刻を書き込む

                        XlsCrt.Cell("A1", 18, 12).Str = "開始時刻"   'ゲームの開始を書き込む
                        XlsCrt.Cell("A1", 19, 12).Str = Format(Now, "H時mm分") '時刻を書き込む
                        XlsCrt.Cell("A1", 13, 13).Str = "開始時刻"   'ゲームの開始を書き込
                        XlsCrt.Cell("A1", 16, 13).Str = Format(Now, "H時mm分") '時刻を書き込む
                    End If
                    ' The book is saved and closed before the recursive call so the reopen reads
                    ' the file just written. Reader is closed only after that.
                    XlsCrt.CloseBookEx(True, BookID(2))                                           ' フアイルクローズ
                    Reader.Close()
                    ' Passing fullPathName as fName makes the inner call open the saved file. The
                    ' inner call ends by selecting BookID(0), and then this call continues with
                    ' the print-area steps below.
                    Create_PlayByPlay(Cult, Mode, Index, Col, InData, fullPathName)
                Else
                    ' When fName is the working path itself, an empty second argument is passed.
                    ' Otherwise fName is passed together with fullPathName, the same argument
                    ' pattern mode 3 uses to make language copies from fullPathName.
                    XlsCrt.OpenBookEx(fullPathName, If(fullPathName = fName, "", fName), BookID(2))                             'フアイルオープン　
                    XlsCrt.SelectBook(BookID(2))
                    XlsCrt.SheetNo = XlsCrt.SheetNo2(wSheetNo)                     'シート変更 
                    ' GetMaxData's Y value is the last used row, which becomes the bottom of the
                    ' print area set below on columns 0 to 2.
                    LastRow = XlsCrt.GetMaxData(MaxEndPoint.Type_Row).Y
                End If

                XlsCrt.SelectBook(BookID(2))
                XlsCrt.SheetNo = XlsCrt.SheetNo2(wSheetNo)                                       'シート変更
                XlsCrt.PrintArea(0, 0, 2, LastRow)
            Case 6   '削除行の追加書き込み
                XlsCrt.SelectBook(BookID(2))
                XlsCrt.SheetNo = XlsCrt.SheetNo2(wSheetNo)                     'シート変更
                ' TopRow is the first empty row under the data.
                Dim TopRow As Integer = XlsCrt.GetMaxData(MaxEndPoint.Type_Row).Y + 1
                Dim Index0 As Integer
                ' The loop looks for an existing row carrying this Index. If there is none, the
                ' finished loop leaves Index0 equal to TopRow, so the text is appended. For
                ' example, with data ending at row 9 and no match, Index0 ends at 10.
                For Index0 = 3 To TopRow - 1
                    If Index = XlsCrt.Cell("A1", 3, Index0).Long Then Exit For
                Next
                ' A matching row has its column-0 text overwritten.
                XlsCrt.Cell("A1", 0, Index0).Str = InData               '書き込み
                XlsCrt.Cell("A1", 3, Index0).Long = Index               'インデックス書き込み
                ' Only an appended row gets borders: thin outer edges, hair lines between columns
                ' and on top, and a thin bottom. The row above has its bottom turned into a hair
                ' line, so the thin closing line stays on the last row.
                If Index0 = TopRow Then
                    XlsCrt.Pos(0, TopRow, 0, TopRow).Attr.LineLeft(JalvoRia.ExcelCreator.BorderStyle.Thin, xlColor.Auto)
                    XlsCrt.Pos(1, TopRow, 1, TopRow).Attr.LineLeft(JalvoRia.ExcelCreator.BorderStyle.Hair, xlColor.Auto)
                    XlsCrt.Pos(2, TopRow, 2, TopRow).Attr.LineLeft(JalvoRia.ExcelCreator.BorderStyle.Hair, xlColor.Auto)
                    XlsCrt.Pos(2, TopRow, 2, TopRow).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Thin, xlColor.Auto)
                    XlsCrt.Pos(0, TopRow, 2, TopRow).Attr.LineTop(JalvoRia.ExcelCreator.BorderStyle.Hair, xlColor.Auto)
                    XlsCrt.Pos(0, TopRow, 2, TopRow).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thin, xlColor.Auto)
                    XlsCrt.Pos(0, TopRow - 1, 2, TopRow - 1).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Hair, xlColor.Auto)
                    XlsCrt.Pos(1, TopRow, 2, TopRow).Attr.WrapText = True
                    XlsCrt.Cell("A1", 0, TopRow).Attr.ShrinkToFit = True           '縮小して全体を表示する。
                End If
                XlsCrt.PrintArea(0, 0, 2, TopRow)
            Case 5, 1   ' イニング,先頭行打者書き込み
                XlsCrt.SelectBook(BookID(2))
                XlsCrt.SheetNo = XlsCrt.SheetNo2(wSheetNo)                     'シート変更
                Dim TopRow As Integer = XlsCrt.GetMaxData(MaxEndPoint.Type_Row).Y + 1
                Dim Index0 As Integer = TopRow
                ' The "*" marker (Japanese) or "to * " (English) is removed from the incoming
                ' text. InData itself stays unchanged for the pinch-hitter checks further down.
                Dim InData1 As String = InData.Replace(If(Cult, "*", "to * "), "")
                Dim InData0 As String = InData1
                ' Col 0 starts a new block. Rows 3, 4 and 5 are copied to the three rows starting
                ' at TopRow, and then filled with the inning heading, the pitcher and the batter.
                If Col = 0 Then
                    XlsCrt.RowCopy(3, Index0)
                    XlsCrt.RowCopy(4, Index0 + 1)  'テキスト行カット　ｃｏｐｙ　コピー
                    XlsCrt.RowCopy(5, Index0 + 2)  '返信無し行カット　ｃｏｐｙ　コピー
                    ' With Index 0, the row above just loses its bottom border. Otherwise the row
                    ' above is stamped with this Index, and column 4 of the first new row gets 1,
                    ' a marker that SetBreaks reads as a possible page-break point.
                    If 0 = Index Then
                        XlsCrt.Pos(0, Index0 - 1, 3, Index0 - 1).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.None, xlColor.Auto)
                    Else
                        XlsCrt.Cell("A1", 3, Index0 - 1).Long = Index               'インデックス書き込み
                        XlsCrt.Cell("A1", 4, Index0).Long = 1                           ' ID2書き込み
                    End If
                    XlsCrt.Cell("A1", 3, Index0).Long = Index               'インデックス書き込み
                    Index0 = Index0 + 1
                    XlsCrt.Cell("A1", 3, Index0).Long = Index               'インデックス書き込み
                    ' The printed inning is InningCt \ 2 + 1, so InningCt 4 or 5 gives 3: "3回"
                    ' followed by 表 or 裏 depending on InningTB, or "Top Of 3rd" / "Bottom Of 3rd".
                    ' Inning 4 gives "4th".
                    XlsCrt.Cell("A1", 0, Index0).Str = If(Cult, (InningCt \ 2 + 1).ToString & "回" & If(InningTB = 0, "表", "裏"), (If(InningTB = 0, "Top Of ", "Bottom Of ") & (InningCt \ 2 + 1).ToString & If(1 = (InningCt \ 2 + 1), "st", If(2 = (InningCt \ 2 + 1), "nd", If(3 = (InningCt \ 2 + 1), "rd", "th")))))  'イニングデー書き込み 
                    If Cult Then
                        ' Column 1 gets the batting side and column 2 the fielding side, chosen by
                        ' InningTB. The English branch uses TeamC(InningTB) and its InningTB Xor 1
                        ' partner.
                        XlsCrt.Cell("A1", 1, Index0).Str = If(InningTB = 0, Label98.Text, Label114.Text)
                        XlsCrt.Cell("A1", 2, Index0).Str = If(InningTB = 0, Label114.Text, Label98.Text)
                    Else
                        XlsCrt.Cell("A1", 1, Index0).Str = EngTeam(TeamC(InningTB).SelectedIndex)
                        XlsCrt.Cell("A1", 2, Index0).Str = EngTeam(TeamC(InningTB Xor 1).SelectedIndex)
                    End If

                    Index0 = Index0 + 1
                    XlsCrt.Cell("A1", 3, Index0).Long = Index             'インデックス書き込み
                    ' The pitcher comes from the fielding side, InningTB Xor 1, through
                    ' Get_SeatName.
                    XlsCrt.Cell("A1", 2, Index0).Str = If(Cult, "投手：", "Pitching:") & Get_SeatName(Cult, "1", InningTB Xor 1, 1, OldPosition(InningTB Xor 1), False)
                    '書き込み打者データー　
                    Dim Index2 As Integer = Integer.Parse(Batter(InningTB).Text) - 1
                    XlsCrt.Cell("A1", 0, Index0).Str = PName(InningTB)(CInt(UN_Index(OldPosition(InningTB)(1, Index2), InningTB)), If(Cult, 0, 4))                 '打者名書き込み
                Else
                    'チェックしてキャンセルを省く
                    If &H5 = (Mode And &H7) Then      'キャンセルを省く 場合
                        ' In Japanese, the first matching row whose Col cell is empty takes the
                        ' text. Filled rows are skipped, and if every match is filled, the loop
                        ' ends at TopRow and a new row is added. In English, an empty cell takes
                        ' the text; otherwise the text is appended after a comma, with a trailing
                        ' period dropped first. For example, "Grounded out." plus "E6" becomes
                        ' "Grounded out,E6", and the period is added back below.
                        For Index0 = 3 To TopRow - 1
                            If Index = XlsCrt.Cell("A1", 3, Index0).Long Then
                                InData0 = XlsCrt.Cell("A1", Col, Index0).Str
                                If Cult Then
                                    If "" <> InData0 Then InData0 = InData1 : Continue For
                                    InData0 = InData1 : Exit For
                                ElseIf "" = InData0 Then
                                    InData0 = InData1 : Exit For
                                ElseIf "." = InData0.Substring(InData0.Length - 1, 1) Then
                                    InData0 = InData0.Substring(0, InData0.Length - 1)
                                End If
                                InData0 = InData0 & "," & InData1
                                Exit For
                            End If
                        Next
                    End If

                    ' English text has its first character passed through KanaSpl.JPNConvert with
                    ' ConvMode.KANJI_to_KATA, and then gets a closing period. The length check
                    ' keeps Substring from failing on empty text.
                    If Not Cult AndAlso InData0.Length > 0 Then InData0 = KanaSpl.JPNConvert(InData0.Substring(0, 1), ConvMode.KANJI_to_KATA) & InData0.Substring(1, InData0.Length - 1)
                    If Not Cult Then InData0 = InData0 & "."
                    XlsCrt.Cell("A1", Col, Index0).Str = InData0               '書き込み
                    XlsCrt.Cell("A1", 3, Index0).Long = Index               'インデックス書き込み
                    ' A newly appended row gets the same border set as in mode 6.
                    If Index0 = TopRow Then
                        XlsCrt.Pos(0, Index0, 0, Index0).Attr.LineLeft(JalvoRia.ExcelCreator.BorderStyle.Thin, xlColor.Auto)
                        XlsCrt.Pos(1, Index0, 1, Index0).Attr.LineLeft(JalvoRia.ExcelCreator.BorderStyle.Hair, xlColor.Auto)
                        XlsCrt.Pos(2, Index0, 2, Index0).Attr.LineLeft(JalvoRia.ExcelCreator.BorderStyle.Hair, xlColor.Auto)
                        XlsCrt.Pos(2, Index0, 2, Index0).Attr.LineRight(JalvoRia.ExcelCreator.BorderStyle.Thin, xlColor.Auto)
                        XlsCrt.Pos(0, Index0, 2, Index0).Attr.LineTop(JalvoRia.ExcelCreator.BorderStyle.Hair, xlColor.Auto)
                        XlsCrt.Pos(0, Index0, 2, Index0).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thin, xlColor.Auto)
                        XlsCrt.Pos(0, Index0 - 1, 2, Index0 - 1).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Hair, xlColor.Auto)
                        XlsCrt.Pos(1, Index0, 2, Index0).Attr.WrapText = True
                        XlsCrt.Cell("A1", 0, Index0).Attr.ShrinkToFit = True           '縮小して全体を表示する。
                    End If
                    '代打の場合は打者名を書き換える
                    If Cult Then
                        If 0 <= InData.IndexOf("⇒ 代打") Then
                            XlsCrt.Cell("A1", 0, Index0).Str = InData.Substring(InData.IndexOf("⇒ 代打") + "⇒ 代打".Length).Trim()
                        End If
                    ElseIf 0 <= InData.IndexOf("pinch hit") Then
                        XlsCrt.Cell("A1", 0, Index0).Str = InData.Substring(0, InData.IndexOf("pinch hit")).Trim()
                    End If
                End If
                ' Index0 is the last row written, so the print area ends there.
                XlsCrt.PrintArea(0, 0, 2, Index0)

            Case 2  '指定行削除 
                XlsCrt.SelectBook(BookID(2))
                XlsCrt.SheetNo = XlsCrt.SheetNo2(wSheetNo)                     'シート変更
                ' Unlike the other modes, this starts at the last used row itself, not the row
                ' below it.
                Dim TopRow As Integer = XlsCrt.GetMaxData(MaxEndPoint.Type_Row).Y
                ' The loop walks upward, deleting each row whose column-3 Index is at least Index,
                ' and stops at the first smaller value without going above row 3. For example,
                ' bottom rows tagged 9, 8, 7, 6 with Index 7 lose three rows and keep the row
                ' tagged 6.
                For Index0 As Integer = TopRow To 3 Step -1
                    If Index > XlsCrt.Cell("A1", 3, Index0).Long Then Exit For
                    XlsCrt.RowDelete(Index0, 1)
                Next
                TopRow = XlsCrt.GetMaxData(MaxEndPoint.Type_Row).Y
                ' The new last row gets the thin bottom border the deleted rows carried.
                XlsCrt.Pos(0, TopRow, 2, TopRow).Attr.LineBottom(JalvoRia.ExcelCreator.BorderStyle.Thin, xlColor.Auto)
                XlsCrt.PrintArea(0, 0, 2, TopRow)
            Case 3  'クローズ　温存　
                ' The counters live in BookID(0), sheet SheetNo(5), row 1. Element (iI, iJ) comes
                ' from column 12 + iI*2 + iJ, which is the same layout H_ECountup increments.
                XlsCrt.SelectBook(BookID(0))
                XlsCrt.SheetNo = SheetNo(5)                     'シート変更　
                Dim In_Ing(1, 1) As Integer
                For iI As Integer = In_Ing.GetLowerBound(0) To In_Ing.GetUpperBound(0)
                    For iJ As Integer = In_Ing.GetLowerBound(0) To In_Ing.GetUpperBound(0)
                        In_Ing(iI, iJ) = XlsCrt.Cell("A1", 12 + iJ + iI * 2, 1).Long
                    Next
                Next

                XlsCrt.SelectBook(BookID(2))
                XlsCrt.SheetNo = XlsCrt.SheetNo2("sheet1")                       ' シート変更
                ' Each PointL row is written twice, to rows iI+1 and iI+11 of Sheet1, matching the
                ' two header blocks built in mode 0. The label texts go in columns from 1 onward.
                For iI As Integer = PointL.GetLowerBound(0) To PointL.GetUpperBound(0)
                    For iJ As Integer = PointL.GetLowerBound(1) To PointL.GetUpperBound(1)
                        XlsCrt.Cell("A1", 1 + iJ, iI + 1).Str = PointL(iI, iJ).Text                           '内容の書き込み
                        XlsCrt.Cell("A1", 1 + iJ, iI + 1 + 10).Str = PointL(iI, iJ).Text                           '内容の書き込み
                        ' Labels still in the default control colour are written in regular style,
                        ' and the others in italic.
                        If SystemColors.Control = PointL(iI, iJ).BackColor Then         'コントロールカラーと同じ色なら普通文字
                            XlsCrt.Cell("A1", 1 + iJ, iI + 1).Attr.FontStyle = JalvoRia.ExcelCreator.FontStyle.Regular       '得点ラベルは名文字
                            XlsCrt.Cell("A1", 1 + iJ, iI + 1 + 10).Attr.FontStyle = JalvoRia.ExcelCreator.FontStyle.Regular       '得点ラベルは名文字
                        Else     '本塁以外なら、斜体にする
                            XlsCrt.Cell("A1", 1 + iJ, iI + 1).Attr.FontStyle = JalvoRia.ExcelCreator.FontStyle.Italic
                            XlsCrt.Cell("A1", 1 + iJ, iI + 1 + 10).Attr.FontStyle = JalvoRia.ExcelCreator.FontStyle.Italic
                        End If

                    Next
                    ' Column 15 gets TlPoint parsed with Integer.Parse, so text that is not a
                    ' number throws here.
                    XlsCrt.Cell("A1", 15, iI + 1).Long = Integer.Parse(TlPoint(iI).Text)                     'イニング毎得点
                    XlsCrt.Cell("A1", 15, iI + 1 + 10).Long = Integer.Parse(TlPoint(iI).Text)                     'イニング毎得点
                Next
                '２４イング書き込み
                For iI As Integer = In_Ing.GetLowerBound(0) To In_Ing.GetUpperBound(0)
                    For iJ As Integer = In_Ing.GetLowerBound(0) To In_Ing.GetUpperBound(0)
                        XlsCrt.Cell("A1", 16 + iJ, 1 + iI).Long = In_Ing(iI, iJ)
                        XlsCrt.Cell("A1", 16 + iJ, 1 + iI + 10).Long = In_Ing(iI, iJ)
                    Next
                Next

                ' Without ExcelPro, breaks come from SetBreaks_EC before closing. With it,
                ' SetBreaks sets them in Excel after the save.
                If Not ExcelPro Then SetBreaks_EC()

                ' Closing here saves the book, which must happen before Excel reopens the file and
                ' before the language copies are taken from it.
                XlsCrt.CloseBookEx(True, BookID(2))                                           ' フアイルクローズ

                Dim Lng_ As String = PlayByPlayFile.Replace(".xls", "")  'バニティーファイル ネーム
                ' Copy names put GameNo and InData after the sheet name, so GameNo 12 with InData
                ' "A" gives PlayByPlayJ12A.xls in LivePath(1).
                Dim Jpn_Lng() As String = {"PlayByPlayJ" & GameNo.ToString & InData & ".xls", "PlayByPlayE" & GameNo.ToString & InData & ".xls"}  'マルチビュー選択

                Lng_ = Lng_ & GameNo.ToString & ".xls"    '試合番号　追加
                Lng_ = Path.Combine(LivePath(1), Lng_)                                    ' ファィルネーム生成
                Jpn_Lng(0) = Path.Combine(LivePath(1), Jpn_Lng(0))                    ' ファィルネーム生成
                Jpn_Lng(1) = Path.Combine(LivePath(1), Jpn_Lng(1))                    ' ファィルネーム生成
                Dim File_Name_PDF(1) As String

                ' The "**" placeholder is later replaced by J or E. With a PlayByPlayFile of
                ' "Score.xls", GameNo 12 and InData "A", the Japanese PDF is ScoreJ12A.pdf.
                File_Name_PDF(0) = PlayByPlayFile.Replace(".xls", "") & "**" & GameNo.ToString & InData & ".pdf"  'ファイルPDFネーム生成 
                File_Name_PDF(0) = Path.Combine(LivePath(1), File_Name_PDF(0))                 ' ファィルネーム生成  :"PDF**00300022.pdf"
                Dim PrintCheck As Integer = -1                '印刷チェック
                ' With Excel available, SetBreaks handles breaks, PDF export and printing, and an
                ' empty name skips that language's PDF. PrintCheck 0 then keeps the shell printing
                ' below from running as well.
                If ExcelPro Then        'エクセルプロの場合
                    Dim wPdfName() As String = {If(MnuPDF1.Checked And MenuJapaneseP.Checked, File_Name_PDF(0).Replace("**", "J"), ""), If(MnuPDF1.Checked And MenuEnglishP.Checked, File_Name_PDF(0).Replace("**", "E"), "")}
                    SetBreaks(fullPathName, wPdfName)
                    PrintCheck = 0
                    ' When bit value 2 of FTPdocuments is set and MenuFTP is checked, the Japanese
                    ' PDF path goes into FTPForm.TextBox6. That path is empty if the Japanese PDF
                    ' was not requested.
                    If (FTPForm.FTPdocuments And 2) <> 0 AndAlso MenuFTP.Checked Then FTPForm.TextBox6.Text = wPdfName(0)
                Else       'エクセルPROでない場合
                    ' Without ExcelPro the PDF option is cleared, and printing stays on only if
                    ' CommandCheck finds a print command for .xls files.
                    MnuPDF1.Checked = False
                    MnuPrintOut1.Checked = MnuPrintOut1.Checked AndAlso CommandCheck(".xls", "print")     '印刷コマンドの有効性を調べる
                End If

                ' Each requested language copy is opened from fullPathName, and the other
                ' language's sheet is deleted, so each copy holds one play-by-play sheet.
                If MnuExcel1.Checked Then
                    If MenuJapaneseP.Checked Then     '日本語が選択されている場合
                        XlsCrt.OpenBookEx(Jpn_Lng(0), fullPathName, BookID(2))                       'フアイルオープン 
                        XlsCrt.SelectBook(BookID(2))
                        XlsCrt.DeleteSheet(XlsCrt.SheetNo2("PlayByPlayE"), 1)
                        XlsCrt.CloseBookEx(True, BookID(2))                                           ' フアイルクローズ
                    End If
                    If MenuEnglishP.Checked Then     '英語が選択されている場合
                        XlsCrt.OpenBookEx(Jpn_Lng(1), fullPathName, BookID(2))                       'フアイルオープン 
                        XlsCrt.SelectBook(BookID(2))
                        XlsCrt.DeleteSheet(XlsCrt.SheetNo2("PlayByPlayJ"), 1)
                        XlsCrt.CloseBookEx(True, BookID(2))                                           ' フアイルクローズ
                    End If
                End If

                ' For printing, the workbook is copied over any earlier PrintData1.xls in LogPath.
                ' It is then started with the shell "print" verb, so the application registered
                ' for .xls does the printing, and nothing waits for it to finish.
                If MnuPrintOut1.Checked AndAlso PrintCheck <> 0 Then   'プリントアウト
                    File.Copy(fullPathName, Path.Combine(LogPath, "PrintData1.xls"), True)

                    Dim myProcess As New Process() '印刷処理を行うプロセスを作成
                    myProcess.StartInfo.FileName = Path.Combine(LogPath, "PrintData1.xls") 'ファイル名を指定
                    myProcess.StartInfo.Verb = "print" '"動詞"にprintを指定する
                    myProcess.Start() '印刷開始
                End If

                ' Mode 0 is called with the saved path, so the file exists and is reopened, and
                ' later writes continue in it.
                Create_PlayByPlay(Cult, 0, 0, 0, "", fullPathName)
        End Select
        ' Every mode, and any unhandled value such as 4, ends with BookID(0) selected.
        XlsCrt.SelectBook(BookID(0))
        Exit Sub
    End Sub
    '---------------------------------------------------
    '　H打者エラー　攻撃,又は守備に１加算する
    '　守備の場合は、 H_DCountup()を使用する
    '---------------------------------------------------
    Private Sub H_ECountup(ByVal T_B As Integer, ByVal itm As Integer)
        ' Only the sheet is switched, not the book. Mode 3 reads these counters from BookID(0), so
        ' that book must be the selected one when this runs.
        XlsCrt.SheetNo = SheetNo(5)                     'シート変更　
        ' The column is 12 + T_B*2 + itm. T_B 1 with itm 0 gives column 14, which mode 3 reads
        ' back as In_Ing(1, 0).
        Dim In_Ing As Integer = XlsCrt.Cell("A1", 12 + T_B * 2 + itm, 1).Long
        XlsCrt.Cell("A1", 12 + T_B * 2 + itm, 1).Long = In_Ing + 1
        ' The same event also bumps InnData at itm*3: index 0 when itm is 0 and index 3 when itm
        ' is 1.
        InnData(itm * 3) += 1
    End Sub
#End Region

#Region "プレイバイプレイブレーク設定"
    ''' <summary>
    ''' Runs only when ExcelStart returns True. It opens the saved workbook in Excel and handles the
    ''' Japanese sheet and then the English sheet. For each one it moves automatic page breaks up to
    ''' marked block starts, exports a PDF when the matching pdfFileName entry is not empty, and
    ''' prints when the menus ask for it.
    ''' </summary>
    Private Sub SetBreaks(ByVal FileName As String, ByRef pdfFileName() As String)
        Dim SetJP() As String = {"PlayByPlayJ", "PlayByPlayE"}
        ' These print flags follow SetJP order: Japanese first, then English.
        Dim jpn_printCk() As Boolean = {MnuPrintOut1.Checked And MenuJapaneseP.Checked, MnuPrintOut1.Checked And MenuEnglishP.Checked}
        If ExcelStart() Then
            Dim xlBooks As Object
            Dim BuffObject() As Object
            Dim xlBook As Object
            Dim xlSheet As Object
            Dim breaks() As Integer
            xlBooks = objXlApp.GetType.InvokeMember("Workbooks", BindingFlags.GetProperty, Nothing, objXlApp, Nothing)
            BuffObject = New Object() {FileName, 2, False} 'ブック名
            xlBook = xlBooks.GetType.InvokeMember("Open", BindingFlags.InvokeMethod, Nothing, xlBooks, BuffObject) 'システムが管理できるブック名を生成

            For iI As Integer = SetJP.GetLowerBound(0) To SetJP.GetUpperBound(0)
                BuffObject = New Object() {SetJP(iI)}
                xlSheet = xlBook.GetType.InvokeMember("Worksheets", BindingFlags.GetProperty, Nothing, xlBook, BuffObject)
                xlSheet.GetType.InvokeMember("Activate", BindingFlags.InvokeMethod, Nothing, xlSheet, Nothing)

                '--------------------------------------------------------------
                'ここでスペル　ブック内容を調べる
                'A列が空の場合は、終了
                '--------------------------------------------------------------
                Dim Bksum As Integer = 0
                ReDim breaks(Bksum)
                ' The scan runs down from row 3 and stops at the first row whose column-4 cell is
                ' empty. Excel's Cells indices are 1-based, so columns 4 and 5 here are the
                ' zero-based columns 3 and 4 that Create_PlayByPlay writes.
                For row As Integer = 3 To Integer.MaxValue
                    BuffObject = New Object() {row, 4}
                    Dim xlCell As Object = xlSheet.GetType.InvokeMember("Cells", BindingFlags.GetProperty, Nothing, xlSheet, BuffObject) 'システムが管理できるブック名を生成
                    If IsNothing(xlCell.GetType.InvokeMember("Value", BindingFlags.GetProperty, Nothing, xlCell, Nothing)) Then Exit For
                    BuffObject = New Object() {row, 5}
                    xlCell = xlSheet.GetType.InvokeMember("Cells", BindingFlags.GetProperty, Nothing, xlSheet, BuffObject) 'システムが管理できるブック名を生成
                    ' Each row is stored in slot Bksum, but Bksum only advances when column 5 has
                    ' a value, so an unmarked row gets overwritten by the next one. For example,
                    ' rows 3 (unmarked), 4 (marked) and 5 (unmarked) give breaks = {4, 5}, and the
                    ' last slot always holds the last row scanned.
                    ReDim Preserve breaks(Bksum)
                    breaks(Bksum) = row
                    If Not IsNothing(xlCell.GetType.InvokeMember("Value", BindingFlags.GetProperty, Nothing, xlCell, Nothing)) Then Bksum += 1  '中身が無い場合条件成立せず
                Next row

                ' Manual breaks are cleared so only automatic ones are read. The window is in
                ' page-break view while they are read and is set back to normal afterwards.
                xlSheet.GetType.InvokeMember("ResetAllPageBreaks", BindingFlags.InvokeMethod, Nothing, xlSheet, Nothing)

                Dim xlView As Object = objXlApp.GetType.InvokeMember("ActiveWindow", BindingFlags.GetProperty, Nothing, objXlApp, Nothing)
                BuffObject = New Object() {2}  '改頁表示モードに変更
                xlView.GetType.InvokeMember("View", BindingFlags.SetProperty, Nothing, xlView, BuffObject)
                ' Breaks are asked for by position, starting at 1, until CheckBreaks reports that
                ' fewer exist. The count is read again on each pass.
                For i As Integer = 1 To Integer.MaxValue
                    Dim ChkBreaks As Integer = CheckBreaks(xlSheet, i)
                    If ChkBreaks < 0 Then Exit For
                    ' For each automatic break, the candidates are searched from the bottom for
                    ' the last one at or above the break row, and a break is placed there through
                    ' SetBreaks0. Slot 0 is never used. For example, candidates {4, 20, 41, 60}
                    ' and a break at row 50 give a break at row 41.
                    For Idx As Integer = breaks.GetUpperBound(0) To breaks.GetLowerBound(0) + 1 Step -1
                        If ChkBreaks >= breaks(Idx) Then
                            SetBreaks0(xlSheet, breaks(Idx))
                            Exit For
                        End If
                    Next Idx
                Next i
                BuffObject = New Object() {1}  '通常表示モードに変更
                xlView.GetType.InvokeMember("View", BindingFlags.SetProperty, Nothing, xlView, BuffObject)
                '--------------------------------------------------------------
                ' PDF形式で保存
                '--------------------------------------------------------------
                If "" <> pdfFileName(iI) Then
                    BuffObject = New Object() {0, pdfFileName(iI)}
                    xlSheet.GetType.InvokeMember("ExportAsFixedFormat", BindingFlags.InvokeMethod, Nothing, xlSheet, BuffObject)
                End If

                '--------------------------------------------------------------
                '印刷
                '--------------------------------------------------------------
                If jpn_printCk(iI) Then
                    ' The sheet is printed only when printing is on for this sheet's language.
                    BuffObject = New Object() {1}
                    xlSheet.GetType.InvokeMember("PrintOut", BindingFlags.InvokeMethod, Nothing, xlSheet, BuffObject)
                End If
            Next iI
            ' Saving keeps the new breaks in the file, which mode 3 then copies into the
            ' per-language workbooks. Only the book is closed here, not objXlApp.
            xlBook.GetType.InvokeMember("Save", BindingFlags.InvokeMethod, Nothing, xlBook, Nothing)   '保存
            xlBook.GetType.InvokeMember("Close", BindingFlags.InvokeMethod, Nothing, xlBook, Nothing)  'クローズ
        Else
            'NO 処理
        End If
    End Sub
    ''' <summary>
    ''' Returns the sheet row of the bkNum-th horizontal page break, counting from 1, or -1 when the
    ''' sheet has fewer breaks than that.
    ''' </summary>
    Private Function CheckBreaks(ByVal objSheet As Object, ByVal bkNum As Integer) As Integer
        Dim xlBuffObject As Object
        Dim BukVal As Object

        xlBuffObject = objSheet.GetType.InvokeMember("HPageBreaks", BindingFlags.GetProperty, Nothing, objSheet, Nothing)
        ' The collection's own type is asked for Count (a COM object's type answers any member by name).
        BukVal = xlBuffObject.GetType.InvokeMember("Count", BindingFlags.GetProperty, Nothing, xlBuffObject, Nothing)
        If CInt(BukVal) < bkNum Then Return -1

        Dim BuffObject = New Object() {bkNum} ' ブレイクナンバー
        ' Passing bkNum to the HPageBreaks property fetches that single break. Its Location range
        ' then supplies the row.
        BukVal = objSheet.GetType.InvokeMember("HPageBreaks", BindingFlags.GetProperty, Nothing, objSheet, BuffObject)
        Dim xlRange = BukVal.GetType.InvokeMember("Location", BindingFlags.GetProperty, Nothing, BukVal, Nothing)
        BukVal = xlRange.GetType.InvokeMember("Row", BindingFlags.GetProperty, Nothing, xlRange, Nothing)
        Return CInt(BukVal)
    End Function
#End Region


End Class
