// 帳票ライブラリ JalvoRia.ExcelCreator のブック操作 (NPOI で xls / xlsx を読み書きする)
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Text.RegularExpressions;
using NPOI.SS.UserModel;

namespace JalvoRia.ExcelCreator
{
	/// <summary>
	/// Several names share one value; the type chooses only the format of new books.
	/// </summary>
	public enum ExcelFileType { xls = 0, XlsFile = 0, XlsType = 0, EXCEL97 = 0, xlsx = 1, XlsxFile = 1, XlsxType = 1, EXCEL2007 = 1 }
	public enum xlsVersion { ver97 = 0, ver2000 = 1, ver2002 = 2, ver2003 = 3 }
	/// <summary>GetMaxData の求め方: Cell は値のあるセル、その他は書式だけのセルも含む</summary>
	public enum MaxEndPoint { Default = 0, MaxPoint = 0, Cell = 1, Type_Row = 2, Type_Column = 3 }
	/// <summary>
	/// Set through Check by most public operations to report their result.
	/// </summary>
	public enum ErrorNo { NoError = 0, OK = 0, InvalidFileName = 1, FileOpenError = 2, NotOpened = 3, InvalidParameter = 4 }
	/// <summary>
	/// Flags combine, so Bold | Underline is 5.
	/// </summary>
	[Flags] public enum FontStyle { Regular = 0, Normal = 0, Bold = 1, Italic = 2, Underline = 4, Strikeout = 8 }
	/// <summary>
	/// Converted to NPOI border styles by Book.Border; FixedSingle is the same as Thin.
	/// </summary>
	public enum BorderStyle { None = 0, Thin = 1, FixedSingle = 1, Medium = 2, Dashed = 3, Dotted = 4, Thick = 5, Double = 6, Hair = 7 }
	public enum HorizontalAlignment { General = 0, Left = 1, Center = 2, Right = 3 }
	/// <summary>色 (パレット番号)</summary>
	public enum xlColor { Auto = 0x7FFF, xlColorAuto = 0x7FFF, Black = 8, White = 9, Red = 10 }
	public enum PageOrientation { Portrait = 0, Landscape = 1 }
	/// <summary>
	/// Both is Horizontal | Vertical.
	/// </summary>
	public enum PageCenter { None = 0, Horizontal = 1, Vertical = 2, Both = 3 }

	public struct XYPoint
	{
		public int X, Y;
		public XYPoint(int x, int y) { X = x; Y = y; }
		/// <summary>
		/// Lets the result of GetMaxData be used where a System.Drawing.Point is expected.
		/// </summary>
		public static implicit operator System.Drawing.Point(XYPoint p) => new System.Drawing.Point(p.X, p.Y);
	}

	public sealed class PdfOptions { public string[] EmbedFonts { get; set; } }

	/// <summary>
	/// ブックを開いて、セル、ワークシート、書式を操作し、保存するコンポーネント
	/// </summary>
	public abstract class CreatorBase : Component
	{
		// 開いているブック (ID 別) と現在のブック
		private readonly Dictionary<int, Book> books = new Dictionary<int, Book>();
		/// <summary>
		/// Increases on each successful open, so an ID is not reused while this component lives.
		/// </summary>
		private int lastId = 0;
		/// <summary>
		/// The book that all members act on; the dictionary also holds other open books.
		/// </summary>
		private Book book;

		protected CreatorBase() { }
		protected CreatorBase(IContainer container) { container?.Add(this); }

		public string TemporaryPath { get; set; }
		public PdfOptions Pdf { get; } = new PdfOptions();
		/// <summary>直前の操作の結果</summary>
		public ErrorNo ErrorNo { get; private set; }

		/// <summary>現在のブック (開いていなければ null)</summary>
		internal Book CurrentBook => book;

		/// <summary>新しいブックの形式 (拡張子が .xls / .xlsx 以外の時)</summary>
		protected virtual bool DefaultXlsx => false;

		private bool Check(bool ok, ErrorNo error)
		{
			// Records the error code, or NoError, and returns ok so callers can test it in one
			// step.
			ErrorNo = ok ? ErrorNo.NoError : error;
			return ok;
		}

		/// <summary>現ワークシートの番号 (0 から)</summary>
		public int SheetNo
		{
			get { return book?.SheetIndex ?? -1; }
			set {
				// An out-of-range value leaves the current sheet unchanged and sets
				// InvalidParameter.
				if (Check(book != null && 0 <= value && value < book.Workbook.NumberOfSheets, ErrorNo.InvalidParameter))
					book.SheetIndex = value;
			}
		}
		public int SheetCount => book?.Workbook.NumberOfSheets ?? 0;
		/// <summary>現ワークシートの名前 (設定すると名前を変える)</summary>
		public string SheetName
		{
			get { return book?.Workbook.GetSheetName(book.SheetIndex) ?? ""; }
			set {
				if (Check(book != null && !string.IsNullOrEmpty(value), ErrorNo.InvalidParameter))
					book.Workbook.SetSheetName(book.SheetIndex, value);
			}
		}
		/// <summary>ファイルでアクティブなワークシート</summary>
		public int ActiveSheet => book?.Workbook.ActiveSheetIndex ?? -1;

		public string SheetName2(int index)
		{
			return Check(book != null && 0 <= index && index < SheetCount, ErrorNo.InvalidParameter) ? book.Workbook.GetSheetName(index) : "";
		}

		/// <summary>名前 (大文字小文字を区別しない) からワークシートの番号。ない時は -1</summary>
		public int SheetNo2(string name)
		{
			// With no book SheetCount is 0, so the loop is skipped and -1 is returned with
			// InvalidParameter.
			for (int i = 0; i < SheetCount; i++) {
				if (string.Equals(book.Workbook.GetSheetName(i), name, StringComparison.OrdinalIgnoreCase)) {
					ErrorNo = ErrorNo.NoError;
					return i;
				}
			}
			ErrorNo = ErrorNo.InvalidParameter;
			return -1;
		}

		/// <summary>index の位置へ count 枚のワークシートを追加する</summary>
		public void AddSheet(int count, int index)
		{
			if (!Check(book != null && 0 <= index && index <= SheetCount, ErrorNo.InvalidParameter))
				return;
			for (int i = 0; i < count; i++) {
				// Names start from the sheet count plus one and skip names in use: with
				// Sheet1..Sheet3 the next is Sheet4. Each new sheet is made at the end, then moved
				// to index + i, so the added sheets keep their order.
				int n = SheetCount + 1;
				while (book.Workbook.GetSheet("Sheet" + n) != null)
					n++;
				book.Workbook.CreateSheet("Sheet" + n);
				book.Workbook.SetSheetOrder("Sheet" + n, index + i);
			}
		}

		/// <summary>index から count 枚のワークシートを削除する</summary>
		public void DeleteSheet(int index, int count)
		{
			// count must be smaller than the sheet count, so at least one sheet always remains.
			if (!Check(book != null && 0 <= index && count > 0 && index + count <= SheetCount && count < SheetCount, ErrorNo.InvalidParameter))
				return;
			// Removing at the same index repeatedly deletes count consecutive sheets.
			for (int i = 0; i < count; i++)
				book.Workbook.RemoveSheetAt(index);
			// With five sheets and index 1, count 2, a current sheet 4 moves to 2, and a current
			// sheet 2, which was deleted, becomes 1.
			if (book.SheetIndex >= index + count)
				book.SheetIndex -= count;
			else if (book.SheetIndex >= index)
				book.SheetIndex = Math.Min(index, SheetCount - 1);
			// The active sheet is clamped to the remaining sheets and selected as the visible tab.
			int active = Math.Min(book.Workbook.ActiveSheetIndex, SheetCount - 1);
			book.Workbook.SetActiveSheet(active);
			book.Workbook.SetSelectedTab(active);
		}

		/// <summary>
		/// 開いたブックを現在のブックにする。失敗は &lt; 0
		/// </summary>
		private int Open(Func<IWorkbook> load, string fileName, bool fromTemplate, ref object bookId)
		{
			try {
				// An empty name fails with InvalidFileName before anything is loaded.
				if (!Check(!string.IsNullOrEmpty(fileName), ErrorNo.InvalidFileName))
					return -1;
				// If load throws, book is not assigned, so the previous current book stays
				// current.
				book = new Book(load(), fileName, fromTemplate);
			} catch (FileNotFoundException) {
				Check(false, ErrorNo.InvalidFileName);
				return -1;
			} catch (DirectoryNotFoundException) {
				Check(false, ErrorNo.InvalidFileName);
				return -1;
			} catch (Exception) {
				Check(false, ErrorNo.FileOpenError);
				return -1;
			}
			// The ID is returned only on success; the new book also becomes the current one.
			bookId = ++lastId;
			books[lastId] = book;
			return 0;
		}

		/// <summary>新しいブック (sheetCount 枚) を fileName に作る</summary>
		public int CreateBook(string fileName, int sheetCount, xlsVersion version)
		{
			object id = null;
			// A null name becomes "", which falls back to DefaultXlsx and then fails the name
			// check in Open.
			string ext = Path.GetExtension(fileName ?? "").ToLowerInvariant();
			// "a.xlsx" gives xlsx, "a.xls" gives xls, and any other extension follows DefaultXlsx.
			bool xlsx = ext == ".xlsx" || (ext != ".xls" && DefaultXlsx);
			return Open(() => Book.Create(xlsx, sheetCount), fileName, false, ref id);
		}

		/// <summary>templateName を元に fileName のブックを作る (templateName が "" なら fileName そのものを編集)</summary>
		public int OpenBook(string fileName, string templateName)
		{
			object id = null;
			return OpenFile(fileName, templateName, ref id);
		}

		protected int OpenFile(string fileName, string templateName, ref object bookId)
		{
			// With a template the template is loaded, but fileName stays the save target.
			bool fromTemplate = !string.IsNullOrEmpty(templateName);
			return Open(() => Book.Load(fromTemplate ? templateName : fileName), fileName, fromTemplate, ref bookId);
		}

		/// <summary>埋込みのテンプレートを元に fileName のブックを作る</summary>
		public int OpenBookEmbed(string fileName, Stream template)
		{
			object id = null;
			return OpenEmbed(fileName, template, ref id);
		}

		protected int OpenEmbed(string fileName, Stream template, ref object bookId)
		{
			// A null stream fails with FileOpenError.
			if (!Check(template != null, ErrorNo.FileOpenError))
				return -1;
			return Open(() => Book.Load(template), fileName, true, ref bookId);
		}

		/// <summary>ブックを読込む。失敗は &lt; 0</summary>
		public int ReadBook(string fileName)
		{
			object id = null;
			return OpenFile(fileName, "", ref id);
		}

		/// <summary>現在のブックを閉じる (save の時は保存する)</summary>
		public void CloseBook(bool save)
		{
			CloseBook(save, null, false);
		}

		/// <summary>
		/// 現在のブックを閉じる。pdfFileName があれば PDF も出力する (pdfFlag: 現ワークシートのみ)
		/// </summary>
		public void CloseBook(bool save, string pdfFileName, bool pdfFlag)
		{
			if (!Check(book != null, ErrorNo.NotOpened))
				return;
			// The book is removed from the dictionary and current book is cleared before saving,
			// so it counts as closed even if saving fails.
			Book closing = book;
			foreach (var pair in books) {
				if (pair.Value == closing) {
					books.Remove(pair.Key);
					break;
				}
			}
			book = null;
			try {
				string file = closing.FileName;
				// For PDF without saving, the book is written to a temporary file with a random
				// name and the same extension.
				if (!save && !string.IsNullOrEmpty(pdfFileName))
					file = Path.Combine(string.IsNullOrEmpty(TemporaryPath) ? Path.GetTempPath() : TemporaryPath, Guid.NewGuid().ToString("N") + Path.GetExtension(file));
				// The PDF is made from the saved file; a temporary file is deleted afterwards, but
				// the book's own file never is.
				if (save || !string.IsNullOrEmpty(pdfFileName))
					closing.Save(file);
				if (!string.IsNullOrEmpty(pdfFileName))
					PdfOutput.Write(file, pdfFileName, pdfFlag, closing.SheetIndex);
				if (file != closing.FileName)
					File.Delete(file);
				ErrorNo = ErrorNo.NoError;
			} catch (IOException) {
				ErrorNo = ErrorNo.FileOpenError;
			} catch (UnauthorizedAccessException) {
				ErrorNo = ErrorNo.FileOpenError;
			} finally {
				// The workbook is closed whether saving succeeded or not.
				closing.Workbook.Close();
			}
		}

		/// <summary>ID のブックを現在のブックにする</summary>
		protected void SelectById(object bookId)
		{
			Book b = null;
			// Any value that Convert.ToInt32 accepts can be used as an ID.
			if (Check(bookId != null && books.TryGetValue(Convert.ToInt32(bookId), out b), ErrorNo.NotOpened))
				book = b;
		}

		/// <summary>ID のブックを閉じる (現在のブックは閉じたブックの前のまま、閉じたなら無し)</summary>
		protected void CloseById(bool save, object bookId, string pdfFileName, bool pdfFlag)
		{
			// The previous current book is restored afterwards unless it was the one closed, in
			// which case no book is current.
			Book keep = book;
			SelectById(bookId);
			if (ErrorNo != ErrorNo.NoError)
				return;
			Book closing = book;
			CloseBook(save, pdfFileName, pdfFlag);
			book = keep == closing ? null : keep;
		}

		/// <summary>
		/// 最後にデータのあるセルの位置 (0 から)。空のシートは (0, 0)
		/// </summary>
		public XYPoint GetMaxData(MaxEndPoint mode = MaxEndPoint.Default)
		{
			// Only MaxEndPoint.Cell counts values only; every other mode also counts formatted
			// cells.
			return Check(book != null, ErrorNo.NotOpened) ? book.MaxData(mode == MaxEndPoint.Cell) : new XYPoint(0, 0);
		}

		/// <summary>
		/// セル。"A1" 形式のアドレス、または "**name" のテンプレート変数
		/// </summary>
		public CellRange Cell(string address)
		{
			return Cell(address, 0, 0);
		}

		/// <summary>address から右へ dx 列、下へ dy 行のセル</summary>
		public CellRange Cell(string address, int dx, int dy)
		{
			int x = -1, y = -1;
			// Accepts an optional "$" before the letters and the digits, one to three letters, and
			// digits only.
			Match m = Regex.Match(address ?? "", @"^\$?([A-Za-z]{1,3})\$?([0-9]+)$");
			if (m.Success) {
				// The letters are read in base 26 with A as 1: "AB" gives 1*26+2 = 28, then 27 as
				// a 0-based column.
				x = 0;
				foreach (char c in m.Groups[1].Value.ToUpperInvariant())
					x = x * 26 + (c - 'A' + 1);
				x--;
				// The 1-based row becomes 0-based, so "A1" is (0, 0).
				y = int.Parse(m.Groups[2].Value) - 1;
			} else if (book != null) {
				// Anything that is not an address is searched on the current sheet as an exact
				// template-variable string.
				ICell cell = book.FindVar(book.Sheet, address);
				if (cell != null) {
					x = cell.ColumnIndex;
					y = cell.RowIndex;
				}
			}
			Check(x >= 0 && book != null, book == null ? ErrorNo.NotOpened : ErrorNo.InvalidParameter);
			// An address that is not found gives an invalid range, whose reads give defaults and
			// whose writes do nothing.
			return x < 0 ? new CellRange(book, -1, -1, -1, -1) : new CellRange(book, x + dx, y + dy, x + dx, y + dy);
		}

		/// <summary>列 x、行 y (0 から) のセル</summary>
		public CellRange Pos(int x, int y)
		{
			return Pos(x, y, x, y);
		}

		/// <summary>(x1, y1) から (x2, y2) のセル範囲</summary>
		public CellRange Pos(int x1, int y1, int x2, int y2)
		{
			Check(book != null, ErrorNo.NotOpened);
			// Coordinates are not checked; a negative one makes an invalid range.
			return new CellRange(book, x1, y1, x2, y2);
		}

		/// <summary>現ワークシートにテンプレート変数 name があるか</summary>
		public bool VarCheck(string name)
		{
			// Leaves ErrorNo unchanged.
			return book != null && book.FindVar(book.Sheet, name) != null;
		}
	}

	/// <summary>xls / xlsx のブックを作るコンポーネント</summary>
	public class Creator : CreatorBase
	{
		public Creator() { }
		public Creator(IContainer container) : base(container) { }
		/// <summary>新しいブックの形式 (CreateBook でファイル名の拡張子がない時)。開くブックは内容から判別する</summary>
		public ExcelFileType ExcelFileType { get; set; }
		public bool ChangeRefSheetAddressMode { get; set; }
		/// <summary>
		/// Used by CreateBook only when the extension is neither .xls nor .xlsx.
		/// </summary>
		protected override bool DefaultXlsx => ExcelFileType == ExcelFileType.xlsx;
	}
}

namespace JalvoRia.ExcelCreator.Xls
{
	using JalvoRia.ExcelCreator;
	using NPOI.SS.UserModel;

	/// <summary>
	/// xls のブックを作るコンポーネント。複数のブックを ID で開いておける
	/// </summary>
	public class XlsCreator : CreatorBase
	{
		public XlsCreator() { }
		public XlsCreator(IContainer container) : base(container) { }

		/// <summary>
		/// Read on each access, so it follows both the current book and its current sheet.
		/// </summary>
		private ISheet Sheet => CurrentBook?.Sheet;

		/// <summary>印刷時の中央揃え</summary>
		public PageCenter Center
		{
			// Combines the two print-centering flags into one value.
			get { return Sheet == null ? PageCenter.None : (Sheet.HorizontallyCenter ? PageCenter.Horizontal : 0) | (Sheet.VerticallyCenter ? PageCenter.Vertical : 0); }
			set {
				if (Sheet != null) {
					Sheet.HorizontallyCenter = (value & PageCenter.Horizontal) != 0;
					Sheet.VerticallyCenter = (value & PageCenter.Vertical) != 0;
				}
			}
		}
		/// <summary>OpenBook と同じ。bookId に ID を返す</summary>
		public int OpenBookEx(string fileName, string templateName, ref object bookId) => OpenFile(fileName, templateName, ref bookId);
		/// <summary>OpenBookEmbed と同じ。bookId に ID を返す</summary>
		public int OpenBookEmbedEx(string fileName, Stream template, ref object bookId) => OpenEmbed(fileName, template, ref bookId);
		/// <summary>ReadBook と同じ。bookId に ID を返す</summary>
		public int ReadBookEx(string fileName, ref object bookId) => OpenFile(fileName, "", ref bookId);
		public void SelectBook(object bookId) { SelectById(bookId); }
		public void CloseBookEx(bool save, object bookId) { CloseById(save, bookId, null, false); }
		public void CloseBookEx(bool save, object bookId, string pdfFileName, bool pdfFlag) { CloseById(save, bookId, pdfFileName, pdfFlag); }

		/// <summary>source のワークシートを dest の位置へ newName でコピーする (印刷範囲と改ページも)</summary>
		public void CopySheet(int source, int dest, string newName)
		{
			Book book = CurrentBook;
			// An invalid source returns without changing ErrorNo.
			if (book == null || source < 0 || source >= SheetCount)
				return;
			IWorkbook wb = book.Workbook;
			ISheet from = wb.GetSheetAt(source);
			// The print area is read before cloning and given back without the part up to the last
			// "!", so "Sheet1!$A$1:$D$20" becomes "$A$1:$D$20" on the new sheet.
			string area = wb.GetPrintArea(source);
			ISheet to = wb.CloneSheet(source);
			// The clone is added at the end, so it is renamed at the last index.
			wb.SetSheetName(SheetCount - 1, newName);
			// dest is clamped to the existing sheet positions.
			wb.SetSheetOrder(newName, Math.Max(0, Math.Min(dest, SheetCount - 1)));
			if (area != null)
				wb.SetPrintArea(wb.GetSheetIndex(newName), area.Substring(area.LastIndexOf('!') + 1));
			// Row and column page breaks are copied one by one onto the clone.
			foreach (int row in from.RowBreaks)
				to.SetRowBreak(row);
			foreach (int column in from.ColumnBreaks)
				to.SetColumnBreak(column);
		}
		/// <summary>
		/// With no current book these row and column calls do nothing.
		/// </summary>
		public void RowDelete(int row, int count = 1) { CurrentBook?.RowDelete(row, count); }
		public void RowInsert(int row, int count) { CurrentBook?.RowInsert(row, count); }
		public void RowCopy(int source, int dest) { CurrentBook?.RowCopy(source, dest); }
		public void ColumnDelete(int column, int count = 1) { CurrentBook?.ColumnDelete(column, count); }

		/// <summary>印刷範囲 (列 x1..x2、行 y1..y2)</summary>
		public void PrintArea(int x1, int y1, int x2, int y2)
		{
			// NPOI takes the columns before the rows, so x1, x2 and y1, y2 are passed in that
			// order.
			CurrentBook?.Workbook.SetPrintArea(CurrentBook.SheetIndex, x1, x2, y1, y2);
		}

		/// <summary>用紙の向き、拡大縮小 (%)、用紙サイズ</summary>
		public void Size(PageOrientation orientation, int scale, System.Drawing.Printing.PaperKind paper)
		{
			if (Sheet == null)
				return;
			IPrintSetup setup = Sheet.PrintSetup;
			setup.Landscape = orientation == PageOrientation.Landscape;
			setup.Scale = (short)scale;
			// The paper kind is stored as a short paper-size number.
			setup.PaperSize = (short)paper;
		}

		/// <summary>余白 (mm)</summary>
		public void Margin(double left, double right, double top, double bottom, double header, double footer)
		{
			if (Sheet == null)
				return;
			// Millimetres are converted to inches, 25.4 mm to the inch, so 20 mm becomes about
			// 0.787.
			Sheet.SetMargin(MarginType.LeftMargin, left / 25.4);
			Sheet.SetMargin(MarginType.RightMargin, right / 25.4);
			Sheet.SetMargin(MarginType.TopMargin, top / 25.4);
			Sheet.SetMargin(MarginType.BottomMargin, bottom / 25.4);
			Sheet.SetMargin(MarginType.HeaderMargin, header / 25.4);
			Sheet.SetMargin(MarginType.FooterMargin, footer / 25.4);
		}
	}
}

namespace JalvoRia.ExcelCreator.Shared { public static class SharedInfo { } }
namespace JalvoRia.ExcelCreator.Core { public static class CoreInfo { } }
namespace JalvoRia.VariableList { public static class VariableListInfo { } }
namespace ExcelCreator { public static class LegacyNamespace { } }
namespace ExcelCreator.Xls { public static class Creator { } }
namespace ExcelCreator { public static class XlsCreator { } }

