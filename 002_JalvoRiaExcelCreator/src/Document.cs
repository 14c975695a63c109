/*
 * Loads an Excel workbook with the .xls or .xlsx reader picked by ExcelFileType and turns each
 * sheet to print into a ViewDataItem. Each item holds the printed cell range, column widths and
 * row heights in points, each existing cell's text and style as CellData, the overlapping merged
 * regions, the page breaks and the page setup. SetViewData must run first, because it opens the
 * workbook and the formula evaluator that ReadSheet, ReadCell and GetText read from fields; Close
 * or Dispose releases them. The PDF properties are plain settings carried along for the page
 * writer. Colors in CellData are 0xRRGGBB values or HtmlColor.Auto.
 */
using System;
using System.Collections.Generic;
using NPOI.SS.UserModel;
using NPOI.SS.Util;
using NPOI.XSSF.UserModel;
using JalvoRia.ExcelCreator.Xls;
using JalvoRia.ExcelCreator.Xlsx;
using JalvoRia.ExcelCreator.Html;
using NpoiBorderStyle = NPOI.SS.UserModel.BorderStyle;
using NpoiHorizontalAlignment = NPOI.SS.UserModel.HorizontalAlignment;

namespace JalvoRia.ExcelCreator.Excel2Pdf
{
	/// <summary>
	/// Excel ファイルを読み込み、印刷するワークシートごとにビューデータを作るクラス
	/// </summary>
	internal sealed class Document : IDisposable
	{
		/// <summary>
		/// Static, so one value is shared by every Document in the process.
		/// </summary>
		private static String temporaryPath = null;

		private readonly String name;
		private readonly StreamMode streamMode;
		/// <summary>
		/// Refilled by each SetViewData call and exposed as-is through ViewData.
		/// </summary>
		private readonly List<ViewDataItem> viewData = new List<ViewDataItem>();
		/// <summary>
		/// Set by SetViewData and reset to null by Close; the reading methods assume it is set.
		/// </summary>
		private IWorkbook workbook = null;
		private IFormulaEvaluator evaluator = null;
		private readonly DataFormatter formatter = new DataFormatter();

		/// <summary>
		/// コンストラクタ
		/// </summary>
		/// <param name="name">作成元の名前</param>
		public Document(String name) : this(name, StreamMode.Default)
		{
		}

		public Document(String name, StreamMode streamMode)
		{
			this.name = name;
			this.streamMode = streamMode;
		}

		/// <summary>ワークファイルを作るフォルダ (空の場合はシステムの一時フォルダ)</summary>
		public static String TemporaryPath
		{
			get { return temporaryPath; }
			set { temporaryPath = value; }
		}

		/// <summary>作成元の名前</summary>
		public String Name { get { return name; } }
		/// <summary>Excel ファイルの読み込み方</summary>
		public StreamMode StreamMode { get { return streamMode; } }
		/// <summary>Excelファイルの形式 (EXCEL97 は .xls、それ以外は .xlsx として読む)</summary>
		public ExcelFileType ExcelFileType { get; set; }
		/// <summary>現ワークシートのみ出力の場合は true</summary>
		public bool CurrentSheetOnly { get; set; }
		public bool DoubleMode { get; set; }
		public String PdfAuthor { get; set; }
		public String PdfApplication { get; set; }
		public String[] PdfEmbedFonts { get; set; }
		public ImageType PdfImageType { get; set; }
		public String PdfProducer { get; set; }
		public int PdfQuality { get; set; }
		public int PdfPatternQuality { get; set; }
		public String PdfSubject { get; set; }
		public String PdfTitle { get; set; }
		public String PdfOwnerPassword { get; set; }
		public String PdfUserPassword { get; set; }
		public PdfEncryptionType PdfEncryptionType { get; set; }
		public PdfPermit PdfPermit { get; set; }
		public String[][] PdfEUDCFiles { get; set; }
		/// <summary>
		/// When true, ReadCell replaces each backslash in cell text with the yen sign.
		/// </summary>
		public bool PdfIsReplaceYenSign { get; set; }
		public bool PdfIsRegacyFontStyle { get; set; }
		/// <summary>
		/// When true, ReadSheet prints the sheet's first print area and uses the used area only for
		/// sheets without one.
		/// </summary>
		public bool PdfApplyPrintArea { get; set; }
		public bool ApplyFormula { get; set; }

		/// <summary>印刷するワークシートのビューデータ</summary>
		public List<ViewDataItem> ViewData { get { return viewData; } }

		/// <summary>
		/// Excel ファイルを読み込んでビューデータを作る
		/// </summary>
		/// <param name="excelFileName">Excelファイル名</param>
		/// <returns>ビューデータの数 (読めない場合は 0)</returns>
		public int SetViewData(String excelFileName)
		{
			// Cleared before loading, so a file that cannot be opened leaves an empty list rather
			// than the previous file's sheets.
			viewData.Clear();
			try {
				if (ExcelFileType == ExcelFileType.EXCEL97)
					workbook = new XlsCore(excelFileName).Workbook;
				else
					workbook = new XlsxCore(excelFileName).Workbook;
			}
			catch {
				// Any exception while opening the file ends the call with 0.
				return 0;
			}
			// Built from this workbook so GetText can recompute formulas instead of relying only
			// on stored results.
			evaluator = workbook.GetCreationHelper().CreateFormulaEvaluator();

			// In current-sheet mode the active sheet is read even if it is hidden.
			for (int i = 0; i < workbook.NumberOfSheets; i++) {
				// 現ワークシートのみの場合はアクティブなシート、それ以外は表示されているシートすべて
				if (CurrentSheetOnly ? i != workbook.ActiveSheetIndex : workbook.IsSheetHidden(i))
					continue;
				// Sheets with nothing to print give null and are left out, so the count can be
				// lower than the number of sheets read; SheetIndex, not list position, identifies
				// the sheet.
				ViewDataItem item = ReadSheet(i);
				if (item != null)
					viewData.Add(item);
			}
			return viewData.Count;
		}

		/// <summary>
		/// ブックを閉じる
		/// </summary>
		public void Close()
		{
			// Nulling both fields makes a second Close or Dispose do nothing.
			if (workbook != null)
				workbook.Close();
			workbook = null;
			evaluator = null;
		}

		public void Dispose()
		{
			Close();
		}

		/// <summary>
		/// ワークシートを読み込む
		/// </summary>
		/// <returns>ビューデータ (印刷するセルがない場合は null)</returns>
		private ViewDataItem ReadSheet(int sheetIndex)
		{
			ISheet sheet = workbook.GetSheetAt(sheetIndex);
			// If the print area is off or missing, the used area from A1 applies; a sheet with
			// neither gives null and is skipped.
			CellRangeAddress area = PdfApplyPrintArea ? GetPrintArea(sheetIndex) : null;
			if (area == null)
				area = GetUsedArea(sheet);
			if (area == null)
				return null;

			ViewDataItem item = new ViewDataItem(sheetIndex, sheet.SheetName, area.FirstRow, area.FirstColumn, area.LastRow, area.LastColumn);

			// 列幅は標準フォントの数字の幅 (ピクセル) を単位とする
			IFont defaultFont = workbook.GetFontAt(0);
			// Font height in points becomes pixels (96/72), then is halved and rounded to estimate
			// one digit's width: 11 pt gives 14.67 px, then 7.33 + 0.4, rounded to 8. Column
			// widths are in 1/256 of a digit, so width 2560 becomes 10 × 8 px × 0.75 = 60 pt, and
			// hidden columns get 0.
			double digitWidth = Math.Round(defaultFont.FontHeightInPoints * 96.0 / 72.0 / 2.0 + 0.4);
			for (int c = area.FirstColumn; c <= area.LastColumn; c++)
				item.ColumnWidths[c - area.FirstColumn] = sheet.IsColumnHidden(c) ? 0 : sheet.GetColumnWidth(c) / 256.0 * digitWidth * 0.75;

			for (int r = area.FirstRow; r <= area.LastRow; r++) {
				IRow row = sheet.GetRow(r);
				// Rows never written in the file still take the sheet's default height, so the
				// layout keeps their space; hidden rows get 0.
				if (row == null) {
					item.RowHeights[r - area.FirstRow] = sheet.DefaultRowHeightInPoints;
					continue;
				}
				item.RowHeights[r - area.FirstRow] = row.ZeroHeight ? 0 : row.HeightInPoints;
				// Only cells present in the file are stored; View treats absent keys as empty.
				for (int c = area.FirstColumn; c <= area.LastColumn; c++) {
					ICell cell = row.GetCell(c);
					if (cell != null)
						item.Cells[ViewDataItem.Key(r, c)] = ReadCell(cell);
				}
			}

			foreach (CellRangeAddress merged in sheet.MergedRegions) {
				// Any overlap keeps the region, so A1:C1 is kept for an area B1:D5, and View clips
				// it to each page.
				if (merged.FirstRow <= area.LastRow && merged.LastRow >= area.FirstRow && merged.FirstColumn <= area.LastColumn && merged.LastColumn >= area.FirstColumn)
					item.MergedCells.Add(merged);
			}
			// Breaks are copied unfiltered; Split only looks up breaks that fall between rows or
			// columns of the area.
			item.RowBreaks.UnionWith(sheet.RowBreaks);
			item.ColumnBreaks.UnionWith(sheet.ColumnBreaks);

			IPrintSetup setup = sheet.PrintSetup;
			double[] paper = PaperSize(setup.PaperSize);
			item.Landscape = setup.Landscape;
			// PaperSize gives portrait sizes, so landscape swaps them: A4 becomes 842 × 595 pt.
			item.PaperWidth = setup.Landscape ? paper[1] : paper[0];
			item.PaperHeight = setup.Landscape ? paper[0] : paper[1];
			// A scale of 0 or less is treated as 100 percent.
			item.Scale = setup.Scale > 0 ? setup.Scale : 100;
			item.FitToPage = sheet.FitToPage;
			item.FitWidth = setup.FitWidth;
			item.FitHeight = setup.FitHeight;
			item.LeftToRight = setup.LeftToRight;
			// Margins are in inches, so 0.75 becomes 54 pt.
			item.MarginLeft = sheet.GetMargin(MarginType.LeftMargin) * 72;
			item.MarginRight = sheet.GetMargin(MarginType.RightMargin) * 72;
			item.MarginTop = sheet.GetMargin(MarginType.TopMargin) * 72;
			item.MarginBottom = sheet.GetMargin(MarginType.BottomMargin) * 72;
			item.HorizontallyCenter = sheet.HorizontallyCenter;
			item.VerticallyCenter = sheet.VerticallyCenter;
			return item;
		}

		/// <summary>
		/// 印刷範囲 (複数ある場合は最初の範囲)
		/// </summary>
		private CellRangeAddress GetPrintArea(int sheetIndex)
		{
			String printArea = workbook.GetPrintArea(sheetIndex);
			if (String.IsNullOrEmpty(printArea))
				return null;
			// Only the first comma-separated range is used, and any sheet prefix up to the last
			// '!' is dropped, so Sheet1!$A$1:$D$20 parses as A1:D20.
			String first = printArea.Split(',')[0];
			return CellRangeAddress.ValueOf(first.Substring(first.LastIndexOf('!') + 1));
		}

		/// <summary>
		/// A1 から、値か罫線か塗りつぶしのある最後のセル (結合セルを含む) までの範囲
		/// </summary>
		private CellRangeAddress GetUsedArea(ISheet sheet)
		{
			int lastRow = -1, lastColumn = -1;
			for (int r = sheet.FirstRowNum; r <= sheet.LastRowNum; r++) {
				IRow row = sheet.GetRow(r);
				if (row == null)
					continue;
				foreach (ICell cell in row) {
					// Values, borders and fills all count, so an empty bordered cell widens the
					// area.
					if (IsUsed(cell)) {
						lastRow = Math.Max(lastRow, r);
						lastColumn = Math.Max(lastColumn, cell.ColumnIndex);
					}
				}
			}
			// Merged regions widen the area even when their cells are empty.
			foreach (CellRangeAddress merged in sheet.MergedRegions) {
				lastRow = Math.Max(lastRow, merged.LastRow);
				lastColumn = Math.Max(lastColumn, merged.LastColumn);
			}
			if (lastRow < 0 || lastColumn < 0)
				return null;
			// Always anchored at A1, so leading empty rows and columns print as blank space.
			return new CellRangeAddress(0, lastRow, 0, lastColumn);
		}

		private static bool IsUsed(ICell cell)
		{
			ICellStyle style = cell.CellStyle;
			// Formulas count as non-blank, and any fill pattern counts as used, not just a solid
			// one.
			return cell.CellType != CellType.Blank
				|| style.BorderLeft != NpoiBorderStyle.None || style.BorderRight != NpoiBorderStyle.None
				|| style.BorderTop != NpoiBorderStyle.None || style.BorderBottom != NpoiBorderStyle.None
				|| style.FillPattern != FillPattern.NoFill;
		}

		/// <summary>
		/// セルの表示文字列、フォント、配置、塗りつぶし、罫線を読む
		/// </summary>
		private CellData ReadCell(ICell cell)
		{
			ICellStyle style = cell.CellStyle;
			IFont font = style.GetFont(workbook);
			// Non-null only for .xlsx fonts; ToRgb uses its color before the index when it carries
			// an RGB value.
			XSSFFont xssfFont = font as XSSFFont;
			CellData data = new CellData();

			// GetText also sets IsNumber through the out argument.
			data.Text = GetText(cell, out data.IsNumber);
			if (PdfIsReplaceYenSign)
				data.Text = data.Text.Replace('\\', '\u00A5');
			data.FontSize = font.FontHeightInPoints;
			data.Bold = font.IsBold;
			data.Italic = font.IsItalic;
			data.Underline = font.Underline != FontUnderlineType.None;
			data.Strikeout = font.IsStrikeout;
			data.FontColor = HtmlColor.ToRgb(workbook, font.Color, xssfFont != null ? xssfFont.GetXSSFColor() : null);
			data.HorizontalAlignment = style.Alignment;
			data.VerticalAlignment = style.VerticalAlignment;
			data.WrapText = style.WrapText;
			data.ShrinkToFit = style.ShrinkToFit;
			// Only solid fills get a color; any other pattern is stored as Auto, and View draws no
			// fill for it.
			data.FillColor = style.FillPattern == FillPattern.SolidForeground ? HtmlColor.ToRgb(workbook, style.FillForegroundColor, style.FillForegroundColorColor) : HtmlColor.Auto;
			// Left, top, right, bottom; View's DrawBorders indexes its sides in this order.
			data.Borders = new NpoiBorderStyle[] { style.BorderLeft, style.BorderTop, style.BorderRight, style.BorderBottom };
			// No extended color is passed, so border colors come from the color index alone.
			data.BorderColors = new int[] {
				HtmlColor.ToRgb(workbook, style.LeftBorderColor, null), HtmlColor.ToRgb(workbook, style.TopBorderColor, null),
				HtmlColor.ToRgb(workbook, style.RightBorderColor, null), HtmlColor.ToRgb(workbook, style.BottomBorderColor, null) };
			return data;
		}

		/// <summary>
		/// 表示形式を当てたセルの文字列 (数式は計算した結果、計算できない場合は保存された結果)
		/// </summary>
		private String GetText(ICell cell, out bool isNumber)
		{
			// A formula's cached result type decides IsNumber, even when the evaluator recomputes
			// the value: =1+1 saved as numeric counts as a number and aligns right under General.
			CellType type = cell.CellType == CellType.Formula ? cell.CachedFormulaResultType : cell.CellType;
			isNumber = type == CellType.Numeric;
			try {
				return formatter.FormatCellValue(cell, evaluator);
			}
			catch {
				switch (type) {
				case CellType.Numeric:
					// Numbers keep the cell's own number format.
					return formatter.FormatRawCellContents(cell.NumericCellValue, cell.CellStyle.DataFormat, cell.CellStyle.GetDataFormatString());
				case CellType.String:
					return cell.StringCellValue;
				case CellType.Boolean:
					return cell.BooleanCellValue ? "TRUE" : "FALSE";
				// Blank and error results become an empty string.
				default:
					return "";
				}
			}
		}

		/// <summary>
		/// 用紙の幅と高さ (ポイント、縦向き)
		/// </summary>
		private static double[] PaperSize(short paperSize)
		{
			// Codes not listed fall back to A4.
			switch (paperSize) {
			case 1: return new double[] { 612, 792 };	// Letter
			case 5: return new double[] { 612, 1008 };	// Legal
			case 8: return new double[] { 842, 1191 };	// A3
			case 11: return new double[] { 420, 595 };	// A5
			case 12: return new double[] { 729, 1032 };	// B4 (JIS)
			case 13: return new double[] { 516, 729 };	// B5 (JIS)
			default: return new double[] { 595, 842 };	// A4
			}
		}
	}

	/// <summary>
	/// 1 ワークシート分のビューデータ (印刷範囲のセルとページ設定)
	/// </summary>
	internal sealed class ViewDataItem
	{
		/// <summary>
		/// Needs lastRow &gt;= firstRow and lastColumn &gt;= firstColumn; columns 0 to 4 give five
		/// widths.
		/// </summary>
		public ViewDataItem(int sheetIndex, String sheetName, int firstRow, int firstColumn, int lastRow, int lastColumn)
		{
			SheetIndex = sheetIndex;
			SheetName = sheetName;
			FirstRow = firstRow;
			FirstColumn = firstColumn;
			LastRow = lastRow;
			LastColumn = lastColumn;
			ColumnWidths = new double[lastColumn - firstColumn + 1];
			RowHeights = new double[lastRow - firstRow + 1];
		}

		public readonly int SheetIndex;
		public readonly String SheetName;
		public readonly int FirstRow, FirstColumn, LastRow, LastColumn;
		/// <summary>列幅 (ポイント、FirstColumn から)</summary>
		public readonly double[] ColumnWidths;
		/// <summary>行の高さ (ポイント、FirstRow から)</summary>
		public readonly double[] RowHeights;
		/// <summary>セル (キーは Key(行, 列))</summary>
		public readonly Dictionary<long, CellData> Cells = new Dictionary<long, CellData>();
		/// <summary>
		/// Regions may reach past the item's range; View limits them to each page.
		/// </summary>
		public readonly List<CellRangeAddress> MergedCells = new List<CellRangeAddress>();
		/// <summary>この行の下で改ページする</summary>
		public readonly HashSet<int> RowBreaks = new HashSet<int>();
		/// <summary>この列の右で改ページする</summary>
		public readonly HashSet<int> ColumnBreaks = new HashSet<int>();

		// ページ設定 (長さはポイント)
		public double PaperWidth, PaperHeight;
		public bool Landscape;
		public int Scale;
		public bool FitToPage;
		public int FitWidth, FitHeight;
		public bool LeftToRight;
		public double MarginLeft, MarginRight, MarginTop, MarginBottom;
		public bool HorizontallyCenter, VerticallyCenter;

		/// <summary>
		/// The row goes in the bits above 16 and the column in the low 16: row 3, column 2 gives 3
		/// × 65536 + 2 = 196610. Keys stay distinct while columns are below 65536.
		/// </summary>
		public static long Key(int row, int column)
		{
			return ((long)row << 16) | (uint)column;
		}
	}

	/// <summary>
	/// セル 1 つの表示内容
	/// </summary>
	internal sealed class CellData
	{
		public String Text;
		/// <summary>
		/// Drives General alignment and overflow in View: numbers align right and never spill into
		/// neighbouring cells.
		/// </summary>
		public bool IsNumber;
		public double FontSize;
		public bool Bold, Italic, Underline, Strikeout;
		/// <summary>
		/// FontColor and FillColor hold 0xRRGGBB or HtmlColor.Auto (-1).
		/// </summary>
		public int FontColor;
		public NpoiHorizontalAlignment HorizontalAlignment;
		public VerticalAlignment VerticalAlignment;
		public bool WrapText, ShrinkToFit;
		public int FillColor;
		/// <summary>左、上、右、下の罫線</summary>
		public NpoiBorderStyle[] Borders;
		public int[] BorderColors;
	}
}
