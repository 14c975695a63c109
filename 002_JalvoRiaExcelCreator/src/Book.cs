/*
 * Keeps an NPOI workbook together with its save path and the index of the current worksheet, and
 * supplies the cell, style, row and column operations used by CellRange and the creator
 * components. A workbook is either read fully into memory or created new. Save walks every cell:
 * in books made from a template it blanks leftover "**" strings, and elsewhere it evaluates
 * formulas before writing. Reads go through TypeOf, which evaluates formula cells with a lazily
 * created evaluator that SetValue and Save discard. Style edits go through ChangeStyle, whose
 * cache lets identical changes to the same style share one new style.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.SS.Util;
using NPOI.XSSF.UserModel;

namespace JalvoRia.ExcelCreator
{
	/// <summary>
	/// 開いているブック (NPOI のワークブック、保存先、現ワークシート)
	/// </summary>
	internal sealed class Book
	{
		internal readonly IWorkbook Workbook;
		internal readonly string FileName;
		/// <summary>
		/// Used by Sheet, MaxData and every row or column operation below; it is not range-checked
		/// here, and the SheetNo setter in CreatorBase checks it before assigning.
		/// </summary>
		internal int SheetIndex;
		// テンプレートから作ったブック (OpenBook / OpenBookEmbed でテンプレートを指定)
		internal readonly bool FromTemplate;
		// 書式の変更結果 (元の書式番号 + 変更内容 -> 新しい書式番号)。xls の書式数の上限を超えないため
		private readonly Dictionary<string, short> styles = new Dictionary<string, short>();
		/// <summary>
		/// Formats plain numeric cells the way their number format displays them, using the current
		/// culture.
		/// </summary>
		private readonly DataFormatter formatter = new DataFormatter(CultureInfo.CurrentCulture);
		/// <summary>
		/// Created on first use in Evaluate; Save and SetValue set it to null so that later
		/// evaluations start from a new evaluator.
		/// </summary>
		private IFormulaEvaluator evaluator;

		internal Book(IWorkbook workbook, string fileName, bool fromTemplate)
		{
			Workbook = workbook;
			FileName = fileName;
			FromTemplate = fromTemplate;
		}

		/// <summary>ファイルを読込む (ファイルは開いたままにしない)</summary>
		internal static IWorkbook Load(string fileName)
		{
			// The whole file is read into a byte array first, so no file handle stays open;
			// WorkbookFactory chooses xls or xlsx from the content, not the extension.
			return WorkbookFactory.Create(new MemoryStream(File.ReadAllBytes(fileName)));
		}

		/// <summary>ストリームから読込む</summary>
		internal static IWorkbook Load(Stream stream)
		{
			// The source stream is copied so the workbook does not depend on it after loading.
			var ms = new MemoryStream();
			stream.CopyTo(ms);
			// CopyTo leaves the position at the end, so it is rewound before the factory reads
			// from the start.
			ms.Position = 0;
			return WorkbookFactory.Create(ms);
		}

		/// <summary>新しいブック</summary>
		internal static IWorkbook Create(bool xlsx, int sheetCount)
		{
			IWorkbook wb = xlsx ? (IWorkbook)new XSSFWorkbook() : new HSSFWorkbook();
			// At least one sheet is always made: sheetCount 0 or -2 gives "Sheet1", and 3 gives
			// "Sheet1".."Sheet3".
			for (int i = 1; i <= Math.Max(1, sheetCount); i++)
				wb.CreateSheet("Sheet" + i);
			return wb;
		}

		internal ISheet Sheet => Workbook.GetSheetAt(SheetIndex);

		/// <summary>新しいセルの書式 (xls は 15、xlsx は 0)</summary>
		internal ICellStyle DefaultStyle => Workbook.GetCellStyleAt((short)(Workbook is HSSFWorkbook ? 15 : 0));

		/// <summary>
		/// 保存する。数式は再計算し、テンプレートから作ったブックでは残ったテンプレート変数 (**name) を空にする
		/// </summary>
		internal void Save(string fileName)
		{
			// Discards any earlier evaluator so this pass evaluates against the values as they are
			// now.
			evaluator = null;
			for (int i = 0; i < Workbook.NumberOfSheets; i++) {
				foreach (IRow row in Workbook.GetSheetAt(i)) {
					foreach (ICell cell in row) {
						// The template test comes first, so a formula cell is never blanked, and a
						// "**" string in a book not made from a template is kept.
						if (FromTemplate && cell.CellType == CellType.String && cell.StringCellValue.StartsWith("**"))
							cell.SetBlank();
						else if (cell.CellType == CellType.Formula)
							Evaluate(cell);
					}
				}
			}
			// FileMode.Create replaces an existing file of the same name.
			using (var fs = new FileStream(fileName, FileMode.Create, FileAccess.Write))
				Workbook.Write(fs);
		}

		private void Evaluate(ICell cell)
		{
			// Creating the evaluator is also inside the try; any failure leaves the formula with
			// the result already stored in the file.
			try {
				if (evaluator == null)
					evaluator = Workbook.GetCreationHelper().CreateFormulaEvaluator();
				evaluator.EvaluateFormulaCell(cell);
			} catch (Exception) {
				// 評価できない数式は保存されている値のまま
			}
		}

		// ---- セル ----

		internal ICell GetCell(ISheet sheet, int x, int y, bool create)
		{
			IRow row = sheet.GetRow(y);
			if (row == null) {
				// With create false a missing row or cell gives null, which TypeOf treats as
				// blank.
				if (!create)
					return null;
				row = sheet.CreateRow(y);
			}
			ICell cell = row.GetCell(x);
			if (cell == null && create) {
				cell = row.CreateCell(x);
				// 行または列の書式を引き継ぐ (Excel の表示と同じ)
				ICellStyle style = row.IsFormatted ? row.RowStyle : sheet.GetColumnStyle(x);
				if (style != null)
					cell.CellStyle = style;
			}
			return cell;
		}

		/// <summary>値の種類 (数式は計算結果の種類)</summary>
		private CellType TypeOf(ICell cell)
		{
			if (cell == null)
				return CellType.Blank;
			if (cell.CellType != CellType.Formula)
				return cell.CellType;
			// Refreshes the cached result; if evaluation failed, the cached type is whatever was
			// stored before.
			Evaluate(cell);
			return cell.CachedFormulaResultType;
		}

		internal string GetString(ICell cell)
		{
			switch (TypeOf(cell)) {
			case CellType.String:
				return cell.StringCellValue;
			case CellType.Numeric:
				if (cell.CellType == CellType.Formula) {
					return DateUtil.IsCellDateFormatted(cell) ? cell.DateCellValue.ToString() : cell.NumericCellValue.ToString(CultureInfo.CurrentCulture);
				}
				// Plain numbers are shown as displayed, for example "1,234" under a "#,##0"
				// format.
				return formatter.FormatCellValue(cell);
			case CellType.Boolean:
				return cell.BooleanCellValue ? "TRUE" : "FALSE";
			default:
				// Blank, error and missing cells all give "".
				return "";
			}
		}

		internal int GetLong(ICell cell)
		{
			switch (TypeOf(cell)) {
			case CellType.Numeric:
				// Math.Round uses banker's rounding, so 2.5 gives 2 and 3.5 gives 4.
				return (int)Math.Round(cell.NumericCellValue);
			case CellType.String:
				double d;
				// Text is trimmed and parsed with NumberStyles.Any in the current culture, so "
				// 1,234 " gives 1234 where comma is the group separator; text that does not parse
				// gives 0.
				return double.TryParse(cell.StringCellValue.Trim(), NumberStyles.Any, CultureInfo.CurrentCulture, out d) ? (int)Math.Round(d) : 0;
			case CellType.Boolean:
				return cell.BooleanCellValue ? 1 : 0;
			default:
				return 0;
			}
		}

		/// <summary>セルの値。空のセルは null</summary>
		internal object GetValue(ICell cell)
		{
			switch (TypeOf(cell)) {
			case CellType.String:
				return cell.StringCellValue;
			case CellType.Numeric:
				return cell.NumericCellValue;
			case CellType.Boolean:
				return cell.BooleanCellValue;
			default:
				return null;
			}
		}

		internal void SetValue(ICell cell, object value)
		{
			// A new value can change any formula result, so the evaluator is dropped.
			evaluator = null;
			// The formula is removed first so the value replaces the formula itself and not only
			// its cached result.
			if (cell.CellType == CellType.Formula)
				cell.SetBlank();
			if (value == null || value is DBNull || "".Equals(value))
				cell.SetBlank();
			else if (value is string)
				cell.SetCellValue((string)value);
			else if (value is bool)
				cell.SetCellValue((bool)value);
			else if (value is DateTime)
				cell.SetCellValue((DateTime)value);
			else if (value is IConvertible && !(value is char))
				cell.SetCellValue(Convert.ToDouble(value, CultureInfo.InvariantCulture));
			else
				cell.SetCellValue(value.ToString());
		}

		/// <summary>テンプレート変数 (文字列が name のセル) を探す</summary>
		internal ICell FindVar(ISheet sheet, string name)
		{
			// Scans rows and cells in order and returns the first cell whose string is exactly
			// name (case-sensitive), or null.
			foreach (IRow row in sheet) {
				foreach (ICell cell in row) {
					if (cell.CellType == CellType.String && cell.StringCellValue == name)
						return cell;
				}
			}
			return null;
		}

		// ---- 書式 ----

		/// <summary>
		/// セルの書式を変更する。同じ書式に同じ変更をした結果は共有する
		/// </summary>
		internal void ChangeStyle(ICell cell, string key, Action<ICellStyle> change)
		{
			// The cache key is the current style index plus the change key, for example "15:FS1";
			// a second cell with style 15 made bold reuses the same new style.
			string id = cell.CellStyle.Index + ":" + key;
			short index;
			// Only a first-seen combination creates a style: a clone of the cell's style with the
			// change applied, so the original style stays untouched for other cells.
			if (!styles.TryGetValue(id, out index)) {
				ICellStyle style = Workbook.CreateCellStyle();
				style.CloneStyleFrom(cell.CellStyle);
				change(style);
				index = style.Index;
				styles[id] = index;
			}
			// The key must fully describe the change, because a cached index is reused without
			// running change again.
			cell.CellStyle = Workbook.GetCellStyleAt(index);
		}

		internal IFont GetFont(ICellStyle style) => style.GetFont(Workbook);

		/// <summary>フォントを変えた書式 (同じフォントがあればそれを使う)</summary>
		internal void SetFont(ICellStyle style, FontStyle fontStyle, short color)
		{
			IFont f = GetFont(style);
			bool bold = (fontStyle & FontStyle.Bold) != 0;
			bool italic = (fontStyle & FontStyle.Italic) != 0;
			bool strike = (fontStyle & FontStyle.Strikeout) != 0;
			FontUnderlineType underline = (fontStyle & FontStyle.Underline) != 0 ? FontUnderlineType.Single : FontUnderlineType.None;
			// An existing font with the same attributes is reused, so repeated calls add no new
			// font records.
			IFont font = Workbook.FindFont(bold, color, (short)f.FontHeight, f.FontName, italic, strike, f.TypeOffset, underline);
			if (font == null) {
				// A new font keeps the current font's name, height, offset and charset and takes
				// only the new style flags and colour.
				font = Workbook.CreateFont();
				font.FontName = f.FontName;
				font.FontHeight = f.FontHeight;
				font.TypeOffset = f.TypeOffset;
				font.Charset = f.Charset;
				font.IsBold = bold;
				font.IsItalic = italic;
				font.IsStrikeout = strike;
				font.Underline = underline;
				font.Color = color;
			}
			style.SetFont(font);
		}

		internal static FontStyle FontStyleOf(IFont f)
		{
			// Maps back to the flags; any underline type counts as Underline.
			return (f.IsBold ? FontStyle.Bold : 0) | (f.IsItalic ? FontStyle.Italic : 0)
				| (f.Underline != FontUnderlineType.None ? FontStyle.Underline : 0) | (f.IsStrikeout ? FontStyle.Strikeout : 0);
		}

		/// <summary>
		/// 色番号をパレット番号にする (下位 16 ビット、0 と xlColor.Auto は自動)
		/// </summary>
		internal static short ColorIndex(int color)
		{
			// Only the low 16 bits count, so 0x0001000A gives palette 10; 0 and 0x7FFF both map to
			// the automatic colour.
			int index = color & 0xFFFF;
			return (index == 0 || index == (int)xlColor.Auto) ? IndexedColors.Automatic.Index : (short)index;
		}

		internal static NPOI.SS.UserModel.BorderStyle Border(BorderStyle style)
		{
			// None and any value not listed give no border.
			switch (style) {
			case BorderStyle.Thin: return NPOI.SS.UserModel.BorderStyle.Thin;
			case BorderStyle.Medium: return NPOI.SS.UserModel.BorderStyle.Medium;
			case BorderStyle.Dashed: return NPOI.SS.UserModel.BorderStyle.Dashed;
			case BorderStyle.Dotted: return NPOI.SS.UserModel.BorderStyle.Dotted;
			case BorderStyle.Thick: return NPOI.SS.UserModel.BorderStyle.Thick;
			case BorderStyle.Double: return NPOI.SS.UserModel.BorderStyle.Double;
			case BorderStyle.Hair: return NPOI.SS.UserModel.BorderStyle.Hair;
			default: return NPOI.SS.UserModel.BorderStyle.None;
			}
		}

		// ---- 行・列 ----

		/// <summary>最大位置。valuesOnly の時は値のあるセルだけ、そうでなければ書式だけのセルも数える</summary>
		internal XYPoint MaxData(bool valuesOnly)
		{
			// Starting at (0, 0) makes an empty sheet report (0, 0).
			var p = new XYPoint(0, 0);
			short plain = DefaultStyle.Index;
			foreach (IRow row in Sheet) {
				foreach (ICell cell in row) {
					// A blank or "" cell is skipped when valuesOnly is set, or when it has the
					// default style; so a blank cell with a border counts only when valuesOnly is
					// false.
					bool empty = cell.CellType == CellType.Blank || (cell.CellType == CellType.String && cell.StringCellValue == "");
					if (empty && (valuesOnly || cell.CellStyle.Index == plain))
						continue;
					p.X = Math.Max(p.X, cell.ColumnIndex);
					p.Y = Math.Max(p.Y, row.RowNum);
				}
			}
			return p;
		}

		internal static void CopyCell(ICell from, ICell to)
		{
			// The style object is shared, not copied, so later ChangeStyle calls on either cell do
			// not affect the other.
			to.CellStyle = from.CellStyle;
			switch (from.CellType) {
			// The rich string keeps its formatting runs.
			case CellType.String: to.SetCellValue(from.RichStringCellValue); break;
			case CellType.Numeric: to.SetCellValue(from.NumericCellValue); break;
			case CellType.Boolean: to.SetCellValue(from.BooleanCellValue); break;
			// The formula text is copied unchanged, so its references are not moved to the new
			// position.
			case CellType.Formula: to.SetCellFormula(from.CellFormula); break;
			case CellType.Error: to.SetCellErrorValue(from.ErrorCellValue); break;
			default: to.SetBlank(); break;
			}
		}

		/// <summary>行を別の行へ上書きでコピーする (値、書式、高さ、行内の結合)</summary>
		internal void RowCopy(int source, int dest)
		{
			ISheet sheet = Sheet;
			IRow from = sheet.GetRow(source);
			// Copying a row onto itself, or from a row that does not exist, changes nothing, not
			// even dest.
			if (source == dest || from == null)
				return;
			IRow to = sheet.GetRow(dest);
			// The old dest row is removed so cells that are not in source do not remain.
			if (to != null)
				sheet.RemoveRow(to);
			to = sheet.CreateRow(dest);
			to.Height = from.Height;
			if (from.IsFormatted)
				to.RowStyle = from.RowStyle;
			foreach (ICell cell in from)
				CopyCell(cell, to.CreateCell(cell.ColumnIndex));
			// Every merge touching dest, including merges over several rows, is removed before the
			// copy's merges are added.
			for (int i = sheet.NumMergedRegions - 1; i >= 0; i--) {
				CellRangeAddress r = sheet.GetMergedRegion(i);
				if (r.FirstRow <= dest && dest <= r.LastRow)
					sheet.RemoveMergedRegion(i);
			}
			// Only merges lying entirely in the source row are repeated on dest; regions added
			// here are at the end of the list, beyond the descending loop.
			for (int i = sheet.NumMergedRegions - 1; i >= 0; i--) {
				CellRangeAddress r = sheet.GetMergedRegion(i);
				if (r.FirstRow == source && r.LastRow == source)
					sheet.AddMergedRegion(new CellRangeAddress(dest, dest, r.FirstColumn, r.LastColumn));
			}
		}

		/// <summary>row から count 行を挿入する (下の行は下へずれる)</summary>
		internal void RowInsert(int row, int count)
		{
			ISheet sheet = Sheet;
			// Rows from row to the last row move down by count with their heights; inserting below
			// the last row changes nothing, since there is nothing to move.
			if (count > 0 && row <= sheet.LastRowNum)
				sheet.ShiftRows(row, sheet.LastRowNum, count, true, false);
		}

		/// <summary>row から count 行を削除する (下の行は上へずれる)</summary>
		internal void RowDelete(int row, int count)
		{
			ISheet sheet = Sheet;
			if (count <= 0 || row < 0)
				return;
			// For row 5 and count 3 the deleted rows are 5..7.
			int last = row + count - 1;
			for (int i = sheet.NumMergedRegions - 1; i >= 0; i--) {
				CellRangeAddress r = sheet.GetMergedRegion(i);
				// Only merges entirely inside the deleted rows are dropped; merges that overlap
				// partly stay where they are.
				if (r.FirstRow >= row && r.LastRow <= last)
					sheet.RemoveMergedRegion(i);
			}
			// 下の行の結合は ShiftRows (xls) で失われるので、外して移した位置に付け直す
			var moved = new List<CellRangeAddress>();
			for (int i = sheet.NumMergedRegions - 1; i >= 0; i--) {
				CellRangeAddress r = sheet.GetMergedRegion(i);
				// Merges starting below the deleted block are taken out and recorded so they can
				// be added again after the shift.
				if (r.FirstRow > last) {
					moved.Add(r);
					sheet.RemoveMergedRegion(i);
				}
			}
			for (int y = row; y <= last; y++) {
				IRow r = sheet.GetRow(y);
				if (r != null)
					sheet.RemoveRow(r);
			}
			// Rows below the block move up by count.
			if (last < sheet.LastRowNum)
				sheet.ShiftRows(last + 1, sheet.LastRowNum, -count, true, false);
			// For example a merge on rows 10..11 after deleting rows 5..7 is added again on rows
			// 7..8.
			foreach (CellRangeAddress r in moved)
				sheet.AddMergedRegion(new CellRangeAddress(r.FirstRow - count, r.LastRow - count, r.FirstColumn, r.LastColumn));
		}

		/// <summary>column から count 列を削除する (右の列は左へずれる、列幅と結合も)</summary>
		internal void ColumnDelete(int column, int count)
		{
			ISheet sheet = Sheet;
			if (count <= 0 || column < 0)
				return;
			// LastCellNum is one past the last cell index, so maxColumn covers one column beyond
			// the widest row.
			int maxColumn = column;
			foreach (IRow row in sheet) {
				int lastCell = row.LastCellNum;
				maxColumn = Math.Max(maxColumn, lastCell);
				// Each cell from column onward is replaced with a copy of the cell count columns
				// to its right, or removed if there is none; column 1 with count 2 moves D into B
				// and E into C.
				for (int x = column; x < lastCell; x++) {
					ICell to = row.GetCell(x);
					if (to != null)
						row.RemoveCell(to);
					ICell from = row.GetCell(x + count);
					if (from != null)
						CopyCell(from, row.CreateCell(x));
				}
			}
			// Each column takes the width of the column count places to its right.
			for (int x = column; x <= maxColumn; x++)
				sheet.SetColumnWidth(x, sheet.GetColumnWidth(x + count));
			// All merges are snapshotted and removed, then added again adjusted.
			var regions = new List<CellRangeAddress>(sheet.MergedRegions);
			for (int i = sheet.NumMergedRegions - 1; i >= 0; i--)
				sheet.RemoveMergedRegion(i);
			foreach (CellRangeAddress r in regions) {
				int first = r.FirstColumn, last = r.LastColumn;
				if (last >= column) {
					// Merges left of column are unchanged, merges right of the deleted block move
					// left by count, and overlapping merges are clipped; C..F after deleting D..E
					// becomes C..D.
					first = first >= column + count ? first - count : Math.Min(first, column);
					last = last >= column + count ? last - count : column - 1;
				}
				// A merge reduced to one cell is dropped unless it still spans several rows.
				if (first < last || (first == last && r.FirstRow < r.LastRow))
					sheet.AddMergedRegion(new CellRangeAddress(r.FirstRow, r.LastRow, first, last));
			}
		}
	}
}
