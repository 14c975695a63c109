/*
 * Lays ViewDataItem sheets out as printed pages and writes them to a PDF with PDFsharp. Each
 * MakeItem call adds one item's pages to a shared list: it picks a scale from the percentage or
 * fit-to-page settings, cuts columns and rows into page-sized runs with Split, and records each
 * page's range and offset as PageData. SavePdf needs a prior MakeItem and draws the kept pages in
 * three passes: fills, text, then borders. Cell edges come from Edges, snapped to the resolution
 * given to SetDpi, and Document supplies the PDF info and security settings.
 */
using System;
using System.Collections.Generic;
using System.IO;
using NPOI.SS.UserModel;
using NPOI.SS.Util;
using PdfSharp.Drawing;
using PdfSharp.Pdf;
using PdfSharp.Pdf.Security;
using JalvoRia.ExcelCreator.Html;
using JalvoRia.ExcelCreator.Pdf;
using NpoiBorderStyle = NPOI.SS.UserModel.BorderStyle;
using NpoiHorizontalAlignment = NPOI.SS.UserModel.HorizontalAlignment;

namespace JalvoRia.ExcelCreator.Excel2Pdf
{
	/// <summary>
	/// ビューデータを印刷するときと同じようにページに割り付け、PDF に保存するクラス
	/// </summary>
	internal sealed class View
	{
		/// <summary>PDF のページを 1 ページ保存したときのイベントハンドラ</summary>
		public delegate void PDFPageSavedEventHandler(object sender, PDFPageSavedEventArgs e);
		/// <summary>PDF のページを 1 ページ保存したときのイベント</summary>
		public event PDFPageSavedEventHandler PDFPageSaved;

		// セルの文字の左右の余白 (ポイント)
		private const double padding = 1.5;

		/// <summary>
		/// Zero, the default, leaves cell edges unsnapped in Edges.
		/// </summary>
		private int dpiX = 0;
		private int dpiY = 0;
		/// <summary>
		/// The list given to the most recent MakeItem call; SavePdf draws from it.
		/// </summary>
		private List<PageData> pages = null;

		/// <summary>ビューデータの元のドキュメント (PDF の設定を持つ)</summary>
		public Document Document { get; set; }
		/// <summary>画像挿入用のキャンバス領域情報リスト</summary>
		public List<CanvasImage> CanvasImages { get; set; }

		/// <summary>
		/// 解像度 (セルの境界をこの解像度のドットにそろえる)
		/// </summary>
		public void SetDpi(int dpiX, int dpiY)
		{
			this.dpiX = dpiX;
			this.dpiY = dpiY;
		}

		/// <summary>
		/// ビューデータをページに割り付け、ページリストに追加する
		/// </summary>
		/// <param name="viewData">ビューデータ</param>
		/// <param name="viewNumber">ビューデータの番号</param>
		/// <param name="pages">ページリスト (null の場合は作る)</param>
		public void MakeItem(ViewDataItem viewData, int viewNumber, ref List<PageData> pages)
		{
			// Passing null on the first call and the same list afterwards collects every sheet's
			// pages in one list, tagged by viewNumber.
			if (pages == null)
				pages = new List<PageData>();
			this.pages = pages;

			double availableWidth = viewData.PaperWidth - viewData.MarginLeft - viewData.MarginRight;
			double availableHeight = viewData.PaperHeight - viewData.MarginTop - viewData.MarginBottom;
			double scale = viewData.Scale / 100.0;
			if (viewData.FitToPage) {
				// 指定のページ数に収まるように縮小する (拡大はしない)
				scale = 1.0;
				// Example: columns summing 1000 pt with 500 pt available and FitWidth 1 give 0.5.
				// A fit count of 0 leaves that direction unlimited, and a zero total gives
				// infinity, which Min drops.
				if (viewData.FitWidth > 0)
					scale = Math.Min(scale, availableWidth * viewData.FitWidth / Sum(viewData.ColumnWidths, 0, viewData.ColumnWidths.Length));
				if (viewData.FitHeight > 0)
					scale = Math.Min(scale, availableHeight * viewData.FitHeight / Sum(viewData.RowHeights, 0, viewData.RowHeights.Length));
				scale = Math.Max(scale, 0.1);
			}

			// Page capacity is measured in unscaled points: 500 pt available at 0.5 holds 1000 pt
			// of columns.
			List<int[]> columns = Split(viewData.ColumnWidths, viewData.FirstColumn, viewData.ColumnBreaks, availableWidth / scale);
			List<int[]> rows = Split(viewData.RowHeights, viewData.FirstRow, viewData.RowBreaks, availableHeight / scale);

			// 既定は上から下、LeftToRight の場合は左から右の順
			int outer = viewData.LeftToRight ? rows.Count : columns.Count;
			int inner = viewData.LeftToRight ? columns.Count : rows.Count;
			for (int i = 0; i < outer; i++) {
				for (int j = 0; j < inner; j++) {
					int[] column = columns[viewData.LeftToRight ? j : i];
					int[] row = rows[viewData.LeftToRight ? i : j];
					PageData page = new PageData(viewData, viewNumber, row[0], column[0], row[1], column[1], scale);
					// Scaled size of this page's cells, used only for centering; if it exceeds the
					// area, Max keeps the content at the margin.
					double width = Sum(viewData.ColumnWidths, column[0] - viewData.FirstColumn, column[1] - viewData.FirstColumn + 1) * scale;
					double height = Sum(viewData.RowHeights, row[0] - viewData.FirstRow, row[1] - viewData.FirstRow + 1) * scale;
					page.OffsetX = viewData.MarginLeft + (viewData.HorizontallyCenter ? Math.Max(0, (availableWidth - width) / 2) : 0);
					page.OffsetY = viewData.MarginTop + (viewData.VerticallyCenter ? Math.Max(0, (availableHeight - height) / 2) : 0);
					pages.Add(page);
				}
			}
		}

		/// <summary>
		/// 割り付けたページを PDF に保存する
		/// </summary>
		/// <param name="output">出力ストリーム</param>
		/// <param name="viewDataCount">保存するビューデータの数</param>
		public void SavePdf(Stream output, int viewDataCount)
		{
			PdfFontResolver.Register();
			// Keeps the pages of the first viewDataCount items; event page numbers count only
			// these.
			List<PageData> saving = pages.FindAll(p => p.ViewNumber < viewDataCount);

			using (PdfDocument pdf = new PdfDocument()) {
				pdf.Info.Title = Document.PdfTitle ?? "";
				pdf.Info.Author = Document.PdfAuthor ?? "";
				pdf.Info.Subject = Document.PdfSubject ?? "";
				pdf.Info.Creator = Document.PdfApplication ?? "";
				if (Document.PdfProducer != null)
					pdf.Info.Elements.SetString("/Producer", Document.PdfProducer);
				SetSecurity(pdf);

				for (int i = 0; i < saving.Count; i++) {
					DrawPage(pdf, saving[i]);
					PDFPageSavedEventArgs e = new PDFPageSavedEventArgs(i + 1, saving.Count);
					if (PDFPageSaved != null)
						PDFPageSaved(this, e);
					// 中断した場合は、それまでのページを保存する
					if (e.Stop)
						break;
				}
				pdf.Save(output, false);
				output.Flush();
			}
		}

		/// <summary>
		/// パスワードと許可する操作
		/// </summary>
		private void SetSecurity(PdfDocument pdf)
		{
			// Encryption applies only with a type other than None and at least one non-empty
			// password.
			if (Document.PdfEncryptionType == PdfEncryptionType.None || (String.IsNullOrEmpty(Document.PdfOwnerPassword) && String.IsNullOrEmpty(Document.PdfUserPassword)))
				return;

			PdfSecuritySettings settings = pdf.SecuritySettings;
			if (!String.IsNullOrEmpty(Document.PdfUserPassword))
				settings.UserPassword = Document.PdfUserPassword;
			if (!String.IsNullOrEmpty(Document.PdfOwnerPassword))
				settings.OwnerPassword = Document.PdfOwnerPassword;
			// RC4_40 selects 40-bit encryption; any other type gets 128-bit.
			if (Document.PdfEncryptionType == PdfEncryptionType.RC4_40)
				pdf.SecurityHandler.SetEncryptionToV1();
			else
				pdf.SecurityHandler.SetEncryptionToV2With128Bits();

			PdfPermit permit = Document.PdfPermit;
			// Each flag clears a pair of permissions: NoPrint blocks both printing levels,
			// NoModify blocks editing and page assembly, NoCopy blocks content extraction, and
			// NoAnnotation blocks annotations and form filling. Default (0) permits all.
			settings.PermitPrint = (permit & PdfPermit.NoPrint) == 0;
			settings.PermitFullQualityPrint = (permit & PdfPermit.NoPrint) == 0;
			settings.PermitModifyDocument = (permit & PdfPermit.NoModify) == 0;
			settings.PermitAssembleDocument = (permit & PdfPermit.NoModify) == 0;
			settings.PermitExtractContent = (permit & PdfPermit.NoCopy) == 0;
			settings.PermitAnnotations = (permit & PdfPermit.NoAnnotation) == 0;
			settings.PermitFormsFill = (permit & PdfPermit.NoAnnotation) == 0;
		}

		/// <summary>
		/// 1 ページを描く
		/// </summary>
		private void DrawPage(PdfDocument pdf, PageData pageData)
		{
			ViewDataItem item = pageData.Item;
			PdfPage page = pdf.AddPage();
			// The page keeps the paper size; only the drawn content is scaled.
			page.Width = XUnit.FromPoint(item.PaperWidth);
			page.Height = XUnit.FromPoint(item.PaperHeight);

			// 列と行の境界の位置 (ページの左上のセルから、縮小前のポイント)
			double[] xs = Edges(item.ColumnWidths, pageData.FirstColumn - item.FirstColumn, pageData.LastColumn - pageData.FirstColumn + 1, dpiX, pageData.Scale);
			double[] ys = Edges(item.RowHeights, pageData.FirstRow - item.FirstRow, pageData.LastRow - pageData.FirstRow + 1, dpiY, pageData.Scale);

			using (XGraphics gfx = XGraphics.FromPdfPage(page)) {
				// Translating before scaling puts the offsets in page points while cell
				// coordinates stay unscaled.
				gfx.TranslateTransform(pageData.OffsetX, pageData.OffsetY);
				gfx.ScaleTransform(pageData.Scale);

				// Pass 0 draws fills, pass 1 text and pass 2 borders, so borders stay on top of
				// neighbouring fills and overflowing text.
				for (int pass = 0; pass < 3; pass++) {
					for (int r = pageData.FirstRow; r <= pageData.LastRow; r++) {
						for (int c = pageData.FirstColumn; c <= pageData.LastColumn; c++) {
							CellData cell;
							if (!item.Cells.TryGetValue(ViewDataItem.Key(r, c), out cell))
								continue;
							CellRangeAddress merged = FindMerged(item, r, c);
							XRect rect = new XRect(xs[c - pageData.FirstColumn], ys[r - pageData.FirstRow], xs[c - pageData.FirstColumn + 1] - xs[c - pageData.FirstColumn], ys[r - pageData.FirstRow + 1] - ys[r - pageData.FirstRow]);
							// Borders are drawn for every cell of a merged region; DrawBorders
							// skips its inner sides.
							if (pass == 2) {
								DrawBorders(gfx, cell, rect, merged, r, c);
								continue;
							}
							// 結合セルは左上のセルが結合範囲 (ページ内) に描く
							if (merged != null) {
								// Only the top-left cell draws a merged region's fill and text,
								// stretched over the region's rows and columns on this page: B2:D2
								// on a page ending at column C spans B to C.
								if (merged.FirstRow != r || merged.FirstColumn != c)
									continue;
								int lastColumn = Math.Min(merged.LastColumn, pageData.LastColumn);
								int lastRow = Math.Min(merged.LastRow, pageData.LastRow);
								rect.Width = xs[lastColumn - pageData.FirstColumn + 1] - rect.X;
								rect.Height = ys[lastRow - pageData.FirstRow + 1] - rect.Y;
							}
							if (pass == 0 && cell.FillColor != HtmlColor.Auto)
								gfx.DrawRectangle(new XSolidBrush(ToXColor(cell.FillColor)), rect);
							else if (pass == 1 && cell.Text.Length > 0)
								DrawText(gfx, item, pageData, xs, cell, rect, merged, r, c);
						}
					}
				}
			}
		}

		/// <summary>
		/// セルの文字を描く (折り返し、縮小、配置、はみ出し)
		/// </summary>
		private void DrawText(XGraphics gfx, ViewDataItem item, PageData pageData, double[] xs, CellData cell, XRect rect, CellRangeAddress merged, int row, int column)
		{
			XFontStyleEx style = (cell.Bold ? XFontStyleEx.Bold : 0) | (cell.Italic ? XFontStyleEx.Italic : 0)
				| (cell.Underline ? XFontStyleEx.Underline : 0) | (cell.Strikeout ? XFontStyleEx.Strikeout : 0);
			double size = cell.FontSize > 0 ? cell.FontSize : 11;
			XFont font = new XFont(PdfFontResolver.FaceName, size, style);
			double width = rect.Width - padding * 2;

			List<String> lines = new List<String>();
			if (cell.WrapText) {
				// Carriage returns are dropped, and each paragraph separated by line feeds wraps
				// on its own.
				foreach (String paragraph in cell.Text.Replace("\r", "").Split('\n'))
					Wrap(gfx, font, paragraph, width, lines);
			}
			else {
				// Without wrapping, line breaks are removed and the text runs on one line.
				lines.Add(cell.Text.Replace("\r", "").Replace("\n", ""));
				double textWidth = gfx.MeasureString(lines[0], font).Width;
				// The font size shrinks in proportion: 80 pt of 11 pt text in 40 pt of room
				// becomes 5.5 pt. The width check avoids dividing by zero.
				if (cell.ShrinkToFit && textWidth > width && width > 0) {
					font = new XFont(PdfFontResolver.FaceName, size * width / textWidth, style);
				}
			}

			NpoiHorizontalAlignment alignment = cell.HorizontalAlignment;
			if (alignment == NpoiHorizontalAlignment.General)
				alignment = cell.IsNumber ? NpoiHorizontalAlignment.Right : NpoiHorizontalAlignment.Left;

			// 折り返さない文字列は、空いている隣のセルにはみ出して描く (数値と結合セルははみ出さない)
			XRect clip = rect;
			// Only plain text wider than its cell spills; the clip widens while the text stays
			// placed within rect.
			if (!cell.WrapText && !cell.ShrinkToFit && !cell.IsNumber && merged == null && gfx.MeasureString(lines[0], font).Width > width) {
				if (alignment != NpoiHorizontalAlignment.Right) {
					// Example: left-aligned text in B3, with C3 empty and D3 filled, gets a clip
					// spanning B and C; the page edge also stops it.
					for (int c = column + 1; c <= pageData.LastColumn && IsEmpty(item, row, c); c++)
						clip.Width = xs[c - pageData.FirstColumn + 1] - clip.X;
				}
				if (alignment == NpoiHorizontalAlignment.Right || alignment == NpoiHorizontalAlignment.Center) {
					for (int c = column - 1; c >= pageData.FirstColumn && IsEmpty(item, row, c); c--) {
						clip.Width += clip.X - xs[c - pageData.FirstColumn];
						clip.X = xs[c - pageData.FirstColumn];
					}
				}
			}

			double lineHeight = font.GetHeight();
			double totalHeight = lineHeight * lines.Count;
			double y;
			// Top and Bottom keep half the padding from the edge; every other alignment centers
			// the block.
			if (cell.VerticalAlignment == VerticalAlignment.Top)
				y = rect.Y + padding / 2;
			else if (cell.VerticalAlignment == VerticalAlignment.Bottom)
				y = rect.Bottom - padding / 2 - totalHeight;
			else
				y = rect.Y + (rect.Height - totalHeight) / 2;

			XBrush brush = new XSolidBrush(cell.FontColor == HtmlColor.Auto ? XColors.Black : ToXColor(cell.FontColor));
			gfx.Save();
			gfx.IntersectClip(clip);
			foreach (String line in lines) {
				double lineWidth = gfx.MeasureString(line, font).Width;
				double x;
				// CenterSelection is centered like Center; other alignments such as Justify fall
				// back to left.
				if (alignment == NpoiHorizontalAlignment.Right)
					x = rect.Right - padding - lineWidth;
				else if (alignment == NpoiHorizontalAlignment.Center || alignment == NpoiHorizontalAlignment.CenterSelection)
					x = rect.X + (rect.Width - lineWidth) / 2;
				else
					x = rect.X + padding;
				gfx.DrawString(line, font, brush, new XPoint(x, y), XStringFormats.TopLeft);
				y += lineHeight;
			}
			gfx.Restore();
		}

		/// <summary>
		/// 幅に収まるように 1 文字単位で折り返す (英数字の単語は途中で切らない)
		/// </summary>
		private static void Wrap(XGraphics gfx, XFont font, String text, double width, List<String> lines)
		{
			int start = 0;
			while (start < text.Length) {
				// Starting one past start puts at least one character on each line, even one wider
				// than the room.
				int end = start + 1;
				while (end < text.Length && gfx.MeasureString(text.Substring(start, end - start + 1), font).Width <= width)
					end++;
				if (end < text.Length) {
					// Looks back from the last fitting character for a space; breaking after it
					// keeps words whole, and space > start avoids an empty line.
					int space = text.LastIndexOf(' ', end - 1, end - start);
					if (space > start)
						end = space + 1;
				}
				lines.Add(text.Substring(start, end - start).TrimEnd(' '));
				start = end;
			}
			// An empty paragraph still gives one empty line, so blank lines keep their height.
			if (text.Length == 0)
				lines.Add("");
		}

		/// <summary>
		/// セルの罫線を描く (結合セルの内側の辺は描かない)
		/// </summary>
		private static void DrawBorders(XGraphics gfx, CellData cell, XRect rect, CellRangeAddress merged, int row, int column)
		{
			XPoint[] corners = { rect.TopLeft, rect.TopRight, rect.BottomRight, rect.BottomLeft };
			// 左、上、右、下の辺の始点と終点
			XPoint[][] sides = {
				new XPoint[] { corners[3], corners[0] }, new XPoint[] { corners[0], corners[1] },
				new XPoint[] { corners[1], corners[2] }, new XPoint[] { corners[2], corners[3] } };
			// A side is inner when the cell is not on that edge of its merged region: in B2:D3,
			// cell C2 draws only its top border.
			bool[] inner = {
				merged != null && column > merged.FirstColumn, merged != null && row > merged.FirstRow,
				merged != null && column < merged.LastColumn, merged != null && row < merged.LastRow };

			for (int side = 0; side < 4; side++) {
				NpoiBorderStyle border = cell.Borders[side];
				if (border == NpoiBorderStyle.None || inner[side])
					continue;
				XPen pen = BorderPen(border, cell.BorderColors[side]);
				XPoint from = sides[side][0], to = sides[side][1];
				if (border == NpoiBorderStyle.Double) {
					// 二重線は辺の両側に細線を引く
					double dx = side % 2 == 0 ? 0.75 : 0, dy = side % 2 == 0 ? 0 : 0.75;
					gfx.DrawLine(pen, from.X - dx, from.Y - dy, to.X - dx, to.Y - dy);
					gfx.DrawLine(pen, from.X + dx, from.Y + dy, to.X + dx, to.Y + dy);
				}
				else
					gfx.DrawLine(pen, from, to);
			}
		}

		/// <summary>
		/// 罫線の種類に合わせたペン
		/// </summary>
		private static XPen BorderPen(NpoiBorderStyle border, int color)
		{
			// Widths are in unscaled points; the page transform scales them with the cells.
			double width;
			XDashStyle dash = XDashStyle.Solid;
			switch (border) {
			case NpoiBorderStyle.Hair: width = 0.25; break;
			case NpoiBorderStyle.Medium: width = 1.0; break;
			case NpoiBorderStyle.Thick: width = 1.5; break;
			case NpoiBorderStyle.Dashed: width = 0.5; dash = XDashStyle.Dash; break;
			case NpoiBorderStyle.Dotted: width = 0.5; dash = XDashStyle.Dot; break;
			case NpoiBorderStyle.MediumDashed: width = 1.0; dash = XDashStyle.Dash; break;
			case NpoiBorderStyle.DashDot: width = 0.5; dash = XDashStyle.DashDot; break;
			case NpoiBorderStyle.MediumDashDot:
			case NpoiBorderStyle.SlantedDashDot: width = 1.0; dash = XDashStyle.DashDot; break;
			case NpoiBorderStyle.DashDotDot: width = 0.5; dash = XDashStyle.DashDotDot; break;
			case NpoiBorderStyle.MediumDashDotDot: width = 1.0; dash = XDashStyle.DashDotDot; break;
			default: width = 0.5; break;
			}
			XPen pen = new XPen(color == HtmlColor.Auto ? XColors.Black : ToXColor(color), width);
			pen.DashStyle = dash;
			return pen;
		}

		private static CellRangeAddress FindMerged(ViewDataItem item, int row, int column)
		{
			// Scans all regions on each call and returns the first one containing the cell, or
			// null.
			foreach (CellRangeAddress merged in item.MergedCells) {
				if (merged.IsInRange(row, column))
					return merged;
			}
			return null;
		}

		private static bool IsEmpty(ViewDataItem item, int row, int column)
		{
			CellData cell;
			// Empty means no stored cell or empty text, and not part of any merged region.
			return (!item.Cells.TryGetValue(ViewDataItem.Key(row, column), out cell) || cell.Text.Length == 0) && FindMerged(item, row, column) == null;
		}

		private static XColor ToXColor(int rgb)
		{
			// Opaque color from 0xRRGGBB; callers handle HtmlColor.Auto before calling.
			return XColor.FromArgb((rgb >> 16) & 0xFF, (rgb >> 8) & 0xFF, rgb & 0xFF);
		}

		private static double Sum(double[] values, int start, int end)
		{
			double sum = 0;
			for (int i = start; i < end; i++)
				sum += values[i];
			return sum;
		}

		/// <summary>
		/// 境界の位置 (ページ上で解像度のドットにそろえる)
		/// </summary>
		private static double[] Edges(double[] sizes, int start, int count, int dpi, double scale)
		{
			double[] edges = new double[count + 1];
			double position = 0;
			for (int i = 0; i < count; i++) {
				position += sizes[start + i];
				// Positions accumulate before rounding, so rounding errors do not build up.
				// Example: dpi 72, scale 0.5 and a running total of 10.3 pt give 5.15 dots,
				// rounded to 5, which maps back to 10.0 unscaled points.
				edges[i + 1] = dpi > 0 ? Math.Round(position * scale * dpi / 72.0) * 72.0 / dpi / scale : position;
			}
			return edges;
		}

		/// <summary>
		/// 行または列を、ページに収まる範囲と改ページで分ける
		/// </summary>
		/// <returns>各ページの最初と最後の番号</returns>
		private static List<int[]> Split(double[] sizes, int first, HashSet<int> breaks, double available)
		{
			List<int[]> parts = new List<int[]>();
			int start = first;
			double size = 0;
			for (int i = 0; i < sizes.Length; i++) {
				int index = first + i;
				// A new page starts when the next item would pass available (with 0.01 tolerance)
				// or a break follows the previous index. index > start keeps at least one item per
				// page even when it is oversized. Sizes 300, 300, 300 with 700 available give
				// [first, first+1] and [first+2].
				if (index > start && (size + sizes[i] > available + 0.01 || breaks.Contains(index - 1))) {
					parts.Add(new int[] { start, index - 1 });
					start = index;
					size = 0;
				}
				size += sizes[i];
			}
			// The last run is always added, so every call gives at least one part.
			parts.Add(new int[] { start, first + sizes.Length - 1 });
			return parts;
		}
	}

	/// <summary>
	/// 1 ページ分のデータ (ビューデータのどの範囲を、どの位置と倍率で描くか)
	/// </summary>
	internal sealed class PageData
	{
		public PageData(ViewDataItem item, int viewNumber, int firstRow, int firstColumn, int lastRow, int lastColumn, double scale)
		{
			Item = item;
			ViewNumber = viewNumber;
			FirstRow = firstRow;
			FirstColumn = firstColumn;
			LastRow = lastRow;
			LastColumn = lastColumn;
			Scale = scale;
		}

		public readonly ViewDataItem Item;
		public readonly int ViewNumber;
		public readonly int FirstRow, FirstColumn, LastRow, LastColumn;
		public readonly double Scale;
		/// <summary>ページの左上のセルを描く位置 (用紙の左上から、ポイント)</summary>
		public double OffsetX, OffsetY;
	}
}
