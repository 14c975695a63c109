/*
 * CellRange is a rectangle of cells on the sheet that was current when it was built. Reads look at
 * the top-left cell without creating it, and writes go through Each, which creates any missing
 * cell in the rectangle. A null book or a negative first column or row makes the range invalid:
 * reads give "", 0 or null, and writes do nothing. CellAttr reads formatting from the top-left
 * cell's style and changes it cell by cell through Book.ChangeStyle, with a key per property and
 * value so that cells sharing a style end up sharing the result. Merges and borders act directly
 * on the sheet.
 */
using System;
using NPOI.SS.UserModel;
using NPOI.SS.Util;

namespace JalvoRia.ExcelCreator
{
	/// <summary>
	/// セルまたはセル範囲 (Cell / Pos で得る)。範囲への書込みは範囲のすべてのセルへ、読込みは左上のセルから
	/// </summary>
	public sealed class CellRange
	{
		private readonly Book book;
		/// <summary>
		/// Captured once, so changing the current sheet later does not move an existing range.
		/// </summary>
		private readonly ISheet sheet;
		private readonly int x1, y1, x2, y2;

		/// <param name="book">ブック (開いていなければ null)</param>
		/// <param name="x1">左の列 (0 から、&lt; 0 はセルなし: 見つからないテンプレート変数)</param>
		internal CellRange(Book book, int x1, int y1, int x2, int y2)
		{
			this.book = book;
			sheet = book?.Sheet;
			// Corners are normalised so x1 <= x2 and y1 <= y2; (5, 2, 1, 4) covers columns 1..5
			// and rows 2..4.
			this.x1 = Math.Min(x1, x2);
			this.x2 = Math.Max(x1, x2);
			this.y1 = Math.Min(y1, y2);
			this.y2 = Math.Max(y1, y2);
			Attr = new CellAttr(this);
		}

		/// <summary>
		/// Both the first column and the first row must be non-negative; the second corner is never
		/// checked separately, because it is never smaller.
		/// </summary>
		private bool Valid => sheet != null && x1 >= 0 && y1 >= 0;

		internal Book Book => book;
		internal ISheet Sheet => sheet;
		internal int X1 => x1;
		internal int Y1 => y1;
		internal int X2 => x2;
		internal int Y2 => y2;

		/// <summary>左上のセル (create が false でセルがなければ null)</summary>
		internal ICell First(bool create) => Valid ? book.GetCell(sheet, x1, y1, create) : null;

		/// <summary>範囲の各セル (なければ作る)</summary>
		internal void Each(Action<ICell> action)
		{
			if (!Valid)
				return;
			// Cells are visited row by row, left to right.
			for (int y = y1; y <= y2; y++) {
				for (int x = x1; x <= x2; x++)
					action(book.GetCell(sheet, x, y, true));
			}
		}

		/// <summary>文字列 (数値は表示形式で)。空のセルは ""</summary>
		public string Str
		{
			// First(false) can be null; GetString treats a missing cell as blank and gives "".
			get { return Valid ? book.GetString(First(false)) : ""; }
			set { Each(c => book.SetValue(c, value)); }
		}
		/// <summary>整数値。空のセルは 0</summary>
		public int Long
		{
			get { return Valid ? book.GetLong(First(false)) : 0; }
			// The int is stored as a double through SetValue's numeric branch.
			set { Each(c => book.SetValue(c, value)); }
		}
		/// <summary>値 (文字列、Double、Boolean)。空のセルは null</summary>
		public object Value
		{
			get { return Valid ? book.GetValue(First(false)) : null; }
			set { Each(c => book.SetValue(c, value)); }
		}
		/// <summary>列幅 (文字数)</summary>
		public double ColWidth
		{
			// Widths are stored in 1/256 of a character, so 2560 reads as 10.0.
			get { return Valid ? sheet.GetColumnWidth(x1) / 256.0 : 0; }
			set {
				if (Valid) {
					for (int x = x1; x <= x2; x++)
						sheet.SetColumnWidth(x, Math.Round(value * 256));
				}
			}
		}
		/// <summary>行の高さ (ポイント)</summary>
		public double RowHeight
		{
			get {
				if (!Valid)
					return 0;
				IRow row = sheet.GetRow(y1);
				// A row that does not exist reports the sheet's default height.
				return row != null ? row.HeightInPoints : sheet.DefaultRowHeightInPoints;
			}
			set {
				if (Valid) {
					for (int y = y1; y <= y2; y++)
						(sheet.GetRow(y) ?? sheet.CreateRow(y)).HeightInPoints = (float)value;
				}
			}
		}
		/// <summary>この行の上の改ページ</summary>
		public bool Break
		{
			// A break above row y1 is stored as a break after row y1 - 1, so row 0 never has one
			// and ignores writes.
			get { return Valid && y1 > 0 && sheet.IsRowBroken(y1 - 1); }
			set {
				if (Valid && y1 > 0) {
					if (value)
						sheet.SetRowBreak(y1 - 1);
					else
						sheet.RemoveRowBreak(y1 - 1);
				}
			}
		}
		/// <summary>書式</summary>
		public CellAttr Attr { get; }

		/// <summary>
		/// 消去する。mode 0 は値のみ、それ以外は書式も
		/// </summary>
		public void Clear(int mode)
		{
			// Mode 0 only empties values; any other mode also resets the style to DefaultStyle
			// (index 15 in xls, 0 in xlsx).
			Each(c => {
				book.SetValue(c, null);
				if (mode != 0)
					c.CellStyle = book.DefaultStyle;
			});
		}
	}

	/// <summary>
	/// セル範囲の書式 (Attr)
	/// </summary>
	public sealed class CellAttr
	{
		private readonly CellRange range;

		internal CellAttr(CellRange range)
		{
			this.range = range;
		}

		/// <summary>
		/// null when the range is invalid or its top-left cell does not exist, which makes every
		/// getter below return its default.
		/// </summary>
		private ICellStyle FirstStyle => range.First(false)?.CellStyle;

		private void Change(string key, Action<ICellStyle> change)
		{
			range.Each(c => range.Book.ChangeStyle(c, key, change));
		}

		/// <summary>フォントスタイル (太字、斜体、下線、取消線)</summary>
		public FontStyle FontStyle
		{
			get { return FirstStyle == null ? FontStyle.Regular : Book.FontStyleOf(range.Book.GetFont(FirstStyle)); }
			// The key carries the flags, for example "FS3" for Bold | Italic; the font colour is
			// kept.
			set { Change("FS" + (int)value, s => range.Book.SetFont(s, value, range.Book.GetFont(s).Color)); }
		}
		/// <summary>フォントの色 (パレット番号、上位ビットは無視)</summary>
		public xlColor FontColor
		{
			get {
				if (FirstStyle == null)
					return xlColor.Auto;
				short c = range.Book.GetFont(FirstStyle).Color;
				// The automatic colour reads as Auto; other palette numbers are cast unchanged.
				return c == IndexedColors.Automatic.Index ? xlColor.Auto : (xlColor)c;
			}
			set {
				// The key uses the resolved palette index, so Auto and 0 share one key.
				short color = Book.ColorIndex((int)value);
				Change("FC" + color, s => range.Book.SetFont(s, Book.FontStyleOf(range.Book.GetFont(s)), color));
			}
		}
		/// <summary>表示形式</summary>
		public string Format
		{
			get { return FirstStyle?.GetDataFormatString() ?? "General"; }
			// GetFormat returns the index of an existing format string or adds a new one.
			set { Change("NF" + value, s => s.DataFormat = range.Book.Workbook.CreateDataFormat().GetFormat(value)); }
		}
		/// <summary>縮小して全体を表示する</summary>
		public bool ShrinkToFit
		{
			get { return FirstStyle?.ShrinkToFit ?? false; }
			set { Change("SF" + value, s => s.ShrinkToFit = value); }
		}
		/// <summary>折り返して全体を表示する</summary>
		public bool WrapText
		{
			get { return FirstStyle?.WrapText ?? false; }
			set { Change("WT" + value, s => s.WrapText = value); }
		}
		/// <summary>範囲のセルを結合する (False で範囲に掛かる結合を解除)</summary>
		public bool MergeCells
		{
			get {
				ISheet sheet = range.Sheet;
				if (sheet == null)
					return false;
				// True when any merge contains the top-left cell, even if it does not match the
				// range.
				for (int i = 0; i < sheet.NumMergedRegions; i++) {
					if (sheet.GetMergedRegion(i).IsInRange(range.Y1, range.X1))
						return true;
				}
				return false;
			}
			set {
				ISheet sheet = range.Sheet;
				if (sheet == null || range.X1 < 0)
					return;
				var area = new CellRangeAddress(range.Y1, range.Y2, range.X1, range.X2);
				// Any merge that overlaps the range is removed, including parts of it that lie
				// outside.
				for (int i = sheet.NumMergedRegions - 1; i >= 0; i--) {
					if (sheet.GetMergedRegion(i).Intersects(area))
						sheet.RemoveMergedRegion(i);
				}
				// A single cell is never merged; setting true on one cell only removes overlapping
				// merges.
				if (value && (range.X1 < range.X2 || range.Y1 < range.Y2))
					sheet.AddMergedRegion(area);
			}
		}
		/// <summary>横位置</summary>
		public HorizontalAlignment HorizontalAlignment
		{
			get {
				switch (FirstStyle?.Alignment) {
				case NPOI.SS.UserModel.HorizontalAlignment.Left: return HorizontalAlignment.Left;
				case NPOI.SS.UserModel.HorizontalAlignment.Center: return HorizontalAlignment.Center;
				case NPOI.SS.UserModel.HorizontalAlignment.Right: return HorizontalAlignment.Right;
				default: return HorizontalAlignment.General;
				}
			}
			set {
				// Values not listed map to General.
				var a = value == HorizontalAlignment.Left ? NPOI.SS.UserModel.HorizontalAlignment.Left
					: value == HorizontalAlignment.Center ? NPOI.SS.UserModel.HorizontalAlignment.Center
					: value == HorizontalAlignment.Right ? NPOI.SS.UserModel.HorizontalAlignment.Right
					: NPOI.SS.UserModel.HorizontalAlignment.General;
				Change("HA" + a, s => s.Alignment = a);
			}
		}

		/// <summary>範囲の左端の罫線</summary>
		public void LineLeft(BorderStyle style, xlColor color) { Line('L', style, (int)color, true); }
		/// <summary>範囲の右端の罫線</summary>
		public void LineRight(BorderStyle style, xlColor color) { Line('R', style, (int)color, true); }
		/// <summary>範囲の上端の罫線</summary>
		public void LineTop(BorderStyle style, xlColor color) { Line('T', style, (int)color, true); }
		/// <summary>範囲の下端の罫線</summary>
		public void LineBottom(BorderStyle style, xlColor color) { Line('B', style, (int)color, true); }

		/// <summary>
		/// 罫線で囲む。boxType 0 は外枠、それ以外は格子。lineStyle は BorderStyle の値 (上位バイトでも可、0 は細線)、color は色番号
		/// </summary>
		public void Box(int boxType = 0, int lineStyle = 0, int color = 0)
		{
			// A value of 0x1000000 or more is taken from its top byte, so 0x02000000 gives 2
			// (Medium); 0 gives Thin.
			int value = lineStyle >= 0x1000000 ? lineStyle >> 24 : lineStyle;
			var style = value == 0 ? BorderStyle.Thin : (BorderStyle)value;
			// boxType 0 draws only the outer edges; any other value draws all four sides of every
			// cell, forming a grid.
			bool edgeOnly = boxType == 0;
			foreach (char side in "LRTB")
				Line(side, style, color, edgeOnly);
		}

		/// <summary>side の罫線を、edgeOnly の時は範囲の端のセルだけ、そうでなければ全セルに引く</summary>
		private void Line(char side, BorderStyle style, int color, bool edgeOnly)
		{
			if (range.Sheet == null || range.X1 < 0)
				return;
			var border = Book.Border(style);
			short index = Book.ColorIndex(color);
			// The key includes side, style and colour, for example "BLThin:8", so different
			// borders are never merged in the style cache.
			string key = "B" + side + border + ":" + index;
			for (int y = range.Y1; y <= range.Y2; y++) {
				for (int x = range.X1; x <= range.X2; x++) {
					// In edge mode a cell gets this side only when it lies on that edge of the
					// range.
					if (edgeOnly && !((side == 'L' && x == range.X1) || (side == 'R' && x == range.X2) || (side == 'T' && y == range.Y1) || (side == 'B' && y == range.Y2)))
						continue;
					range.Book.ChangeStyle(range.Book.GetCell(range.Sheet, x, y, true), key, s => {
						switch (side) {
						case 'L': s.BorderLeft = border; s.LeftBorderColor = index; break;
						case 'R': s.BorderRight = border; s.RightBorderColor = index; break;
						case 'T': s.BorderTop = border; s.TopBorderColor = index; break;
						default: s.BorderBottom = border; s.BottomBorderColor = index; break;
						}
					});
				}
			}
		}
	}
}
