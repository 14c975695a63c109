/*
 * Exercises Creator and XlsCreator through xUnit facts that build a two-sheet template, open books
 * from it, write values, styles and borders, save, and read the saved file back through the same
 * API or through NPOI directly. Each test instance gets its own temporary folder, created in the
 * constructor and deleted recursively in Dispose, and F maps a file name into it. The facts follow
 * an open, select sheet, write, close order: CloseBook(true) saves, and CloseBook(false) ends a
 * book that was only read.
 */
using System;
using System.IO;
using JalvoRia.ExcelCreator;
using JalvoRia.ExcelCreator.Xls;
using NPOI.SS.UserModel;
using Xunit;

namespace JalvoRia.ExcelCreator.Tests
{
	/// <summary>
	/// 帳票ライブラリの仕事 (テンプレートから帳票を作る、変数、複数ブック、シートと行の操作、読込み) を呼び出し側と同じ形で確かめる
	/// </summary>
	public class CreatorTests : IDisposable
	{
		/// <summary>
		/// A hyphen-free Guid makes the folder name unique per test instance, so instances never
		/// share files.
		/// </summary>
		private readonly string dir = Path.Combine(Path.GetTempPath(), "ExcelCreatorTests" + Guid.NewGuid().ToString("N"));

		public CreatorTests() { Directory.CreateDirectory(dir); }
		/// <summary>
		/// The recursive delete removes every book a fact wrote, template.xls included.
		/// </summary>
		public void Dispose() { Directory.Delete(dir, true); }

		private string F(string name) => Path.Combine(dir, name);

		/// <summary>2 枚のシートのテンプレート。A1 に見出し、B2 に "**gNo"、B3 に "**name1"、B4 に "**name2"</summary>
		private string MakeTemplate()
		{
			var crt = new Creator();
			// CreateBook returns 0 on success. Sheet 0 gets the variables and sheet 1 is only
			// renamed, so later facts can show that variable lookup covers only the current sheet.
			Assert.Equal(0, crt.CreateBook(F("template.xls"), 2, xlsVersion.ver2003));
			crt.SheetName = "STD";
			crt.Pos(0, 0).Str = "見出し";
			crt.Pos(1, 1).Str = "**gNo";
			crt.Pos(1, 2).Str = "**name1";
			crt.Pos(1, 3).Str = "**name2";
			// Naming sheet 1 JDL gives the SheetNo2 and SelectBook checks a named second sheet.
			crt.SheetNo = 1;
			crt.SheetName = "JDL";
			crt.CloseBook(true);
			return F("template.xls");
		}

		[Fact]
		public void BookFromTemplate_WritesCellsStylesAndBorders()
		{
			string template = MakeTemplate();
			var crt = new Creator();
			// Set before OpenBookEmbed, which takes the template as a stream instead of a path.
			crt.ExcelFileType = ExcelFileType.xls;
			using (var stream = File.OpenRead(template))
				Assert.Equal(0, crt.OpenBookEmbed(F("out.xls"), stream));
			crt.SheetNo = 0;
			// Offsets move from the named address: A1 shifted 2 columns and 4 rows is C5, which
			// the read-back confirms.
			crt.Cell("A1", 2, 4).Str = "二塁";
			// C5 shifted one column is D5, read back below as Pos(3, 4).
			crt.Cell("C5", 1, 0).Long = 12;
			// The date is written as an OLE automation serial number and shown through the format
			// string, so reading A7 as Str gives 2026/5/3 13:30.
			crt.Pos(0, 6).Value = new DateTime(2026, 5, 3, 13, 30, 0).ToOADate();
			crt.Pos(0, 6).Attr.Format = "yyyy/M/d h:mm";
			crt.Pos(1, 4, 2, 4).Attr.FontStyle = FontStyle.Bold | FontStyle.Italic;
			crt.Pos(2, 4).Attr.FontColor = (xlColor)0x7000000A;
			crt.Pos(1, 4, 2, 4).Attr.HorizontalAlignment = HorizontalAlignment.Right;
			crt.Pos(1, 4, 2, 4).Attr.WrapText = true;
			// A bottom line goes over A8:C8, then a left line only on A8; the NPOI checks expect
			// B8's left border to stay None.
			crt.Pos(0, 7, 2, 7).Attr.LineBottom(BorderStyle.Thin, xlColor.Auto);
			crt.Pos(0, 7, 0, 7).Attr.LineLeft(BorderStyle.Hair, xlColor.Auto);
			// The NPOI checks expect the Box outline over A10:D11 to give corner D11 right and
			// bottom lines, and inner B10 a top line but no bottom line.
			crt.Pos(0, 9, 3, 10).Attr.Box(0, 0x1000000, 0x70000000);
			// Merges A9:D9; the read-back expects C9 merged and C10 not.
			crt.Pos(0, 8, 3, 8).Attr.MergeCells = true;
			crt.Cell("A1").ColWidth = 20;
			// A1 shifted 5 rows is A6, the row whose height is read back.
			crt.Cell("A1", 0, 5).RowHeight = 30;
			// D7 gets a break; D8 must read back without one.
			crt.Cell("A1", 3, 6).Break = true;
			crt.CloseBook(true);

			// ReadBook reopens the saved output on the same Creator, after CloseBook(true) has
			// written it.
			Assert.Equal(0, crt.ReadBook(F("out.xls")));
			Assert.Equal("見出し", crt.Cell("A1").Str);
			Assert.Equal("二塁", crt.Cell("C5").Str);
			Assert.Equal(12, crt.Pos(3, 4).Long);
			Assert.Equal("2026/5/3 13:30", crt.Cell("A7").Str);
			Assert.Equal(FontStyle.Bold | FontStyle.Italic, crt.Cell("B5").Attr.FontStyle);
			Assert.Equal(xlColor.Red, crt.Cell("C5").Attr.FontColor);
			Assert.Equal(HorizontalAlignment.Right, crt.Cell("C5").Attr.HorizontalAlignment);
			Assert.True(crt.Cell("B5").Attr.WrapText);
			Assert.True(crt.Pos(2, 8).Attr.MergeCells);
			Assert.False(crt.Pos(2, 9).Attr.MergeCells);
			Assert.Equal(20, crt.Cell("A1").ColWidth, 1);
			Assert.Equal(30, crt.Cell("A6").RowHeight, 1);
			Assert.True(crt.Cell("D7").Break);
			Assert.False(crt.Cell("D8").Break);
			crt.CloseBook(false);

			// NPOI opens the file directly because borders are checked on the cell styles, not
			// through Attr.
			using (var wb = WorkbookFactory.Create(F("out.xls"))) {
				ISheet s = wb.GetSheetAt(0);
				Assert.Equal(NPOI.SS.UserModel.BorderStyle.Thin, s.GetRow(7).GetCell(2).CellStyle.BorderBottom);
				Assert.Equal(NPOI.SS.UserModel.BorderStyle.Hair, s.GetRow(7).GetCell(0).CellStyle.BorderLeft);
				Assert.Equal(NPOI.SS.UserModel.BorderStyle.None, s.GetRow(7).GetCell(1).CellStyle.BorderLeft);
				ICellStyle corner = s.GetRow(10).GetCell(3).CellStyle, inner = s.GetRow(9).GetCell(1).CellStyle;
				Assert.Equal(NPOI.SS.UserModel.BorderStyle.Thin, corner.BorderRight);
				Assert.Equal(NPOI.SS.UserModel.BorderStyle.Thin, corner.BorderBottom);
				Assert.Equal(NPOI.SS.UserModel.BorderStyle.Thin, inner.BorderTop);
				Assert.Equal(NPOI.SS.UserModel.BorderStyle.None, inner.BorderBottom);
			}
			// テンプレートは変わらない
			Assert.Equal(0, crt.ReadBook(template));
			// C5 is empty in the template, so the writes went only to out.xls.
			Assert.Equal("", crt.Cell("C5").Str);
			crt.CloseBook(false);
		}

		[Fact]
		public void TemplateVariables_AreFoundWrittenAndLeftoversCleared()
		{
			string template = MakeTemplate();
			var crt = new Creator();
			// OpenBook takes the output path first and the template path second.
			Assert.Equal(0, crt.OpenBook(F("card.xls"), template));
			crt.SheetNo = 0;
			// VarCheck matches the whole cell text: **name1 is found, while the prefix **name and
			// the absent **name3 are not.
			Assert.True(crt.VarCheck("**name1"));
			Assert.False(crt.VarCheck("**name"));
			Assert.False(crt.VarCheck("**name3"));
			// An offset from a variable cell addresses its neighbour, so C2 gets the text while B2
			// still holds **gNo.
			crt.Cell("**gNo", 1, 0).Str = "右隣";
			crt.Cell("**gNo").Long = 7;
			crt.Cell("**name1").Str = "山田";
			// Once **name1 is overwritten, the variable is no longer found.
			Assert.False(crt.VarCheck("**name1"));
			crt.SheetNo = 1;
			// Sheet 1 has no variables, so lookup covers only the current sheet.
			Assert.False(crt.VarCheck("**gNo"));
			crt.CloseBook(true);

			Assert.Equal(0, crt.ReadBook(F("card.xls")));
			Assert.Equal(7, crt.Cell("B2").Long);
			Assert.Equal("山田", crt.Cell("B3").Str);
			Assert.Equal("右隣", crt.Cell("C2").Str);
			// **name2 was never written and B4 reads back as null, so variables left unwritten are
			// cleared on save.
			Assert.Null(crt.Cell("B4").Value);
			crt.CloseBook(false);
		}

		[Fact]
		public void SeveralBooksById_AreKeptApartAndClosedOneByOne()
		{
			string template = MakeTemplate();
			var xls = new XlsCreator();
			// Both ids start as boxed 0 and are replaced through ref by the open calls; the two
			// results must differ.
			object id0 = 0, id1 = 0;
			Assert.Equal(0, xls.OpenBookEx(F("a.xls"), template, ref id0));
			using (var stream = File.OpenRead(template))
				Assert.Equal(0, xls.OpenBookEmbedEx(F("b.xls"), stream, ref id1));
			Assert.NotEqual(id0, id1);
			// SelectBook switches the current book. Each book keeps its own current sheet, as the
			// later SheetNo checks show.
			xls.SelectBook(id0);
			xls.SheetNo = xls.SheetNo2("JDL");
			xls.Cell("A1").Str = "book a";
			xls.SelectBook(id1);
			Assert.Equal(0, xls.SheetNo);
			xls.Cell("A1").Str = "book b";
			xls.SelectBook(id0);
			Assert.Equal(1, xls.SheetNo);
			Assert.Equal("book a", xls.Cell("A1").Str);
			// Closing book b by its id leaves book a current and unchanged.
			xls.CloseBookEx(true, id1);
			Assert.Equal("book a", xls.Cell("A1").Str);
			xls.CloseBookEx(true, id0);

			object id2 = 0;
			Assert.Equal(0, xls.ReadBookEx(F("a.xls"), ref id2));
			// SheetNo2 matches sheet names ignoring case.
			xls.SheetNo = xls.SheetNo2("jdl");
			Assert.Equal("book a", xls.Cell("A1").Str);
			xls.CloseBookEx(false, id2);
			Assert.Equal(0, xls.ReadBook(F("b.xls")));
			Assert.Equal("book b", xls.Cell("A1").Str);
			xls.CloseBook(false);
			// 編集のみ (テンプレート "") は同じファイルへ保存する
			Assert.Equal(0, xls.OpenBookEx(F("b.xls"), "", ref id2));
			xls.Pos(0, 1).Str = "again";
			xls.CloseBookEx(true, id2);
			Assert.Equal(0, xls.ReadBook(F("b.xls")));
			Assert.Equal("book b", xls.Cell("A1").Str);
			Assert.Equal("again", xls.Cell("A2").Str);
			xls.CloseBook(false);
		}

		[Fact]
		public void SheetsRowsAndColumns_AreCopiedInsertedAndDeleted()
		{
			var xls = new XlsCreator();
			// With two sheets created, CopySheet puts the copy at index 1 and the default second
			// sheet moves to index 2.
			Assert.Equal(0, xls.CreateBook(F("rows.xls"), 2, xlsVersion.ver2003));
			xls.SheetName = "試合記録先攻";
			for (int y = 0; y < 5; y++) {
				xls.Pos(0, y).Long = y;
				xls.Pos(1, y).Str = "r" + y;
				xls.Pos(2, y).Str = "c" + y;
			}
			xls.Pos(0, 1).Attr.LineTop(BorderStyle.Thin, xlColor.Auto);
			xls.Pos(1, 0, 2, 0).Attr.MergeCells = true;
			xls.Cell("C1").ColWidth = 15;
			xls.CopySheet(0, 1, "試合記録後攻");
			Assert.Equal(3, xls.SheetCount);
			Assert.Equal("試合記録後攻", xls.SheetName2(1));
			Assert.Equal("Sheet2", xls.SheetName2(2));

			xls.SheetNo = 1;
			// Inserting 2 rows at row 1 pushes rows 1-4 down to 3-6, so the last data row is 6 and
			// r1 sits at row 3.
			xls.RowInsert(1, 2);
			Assert.Equal(6, xls.GetMaxData().Y);
			Assert.Equal("", xls.Pos(1, 1).Str);
			Assert.Equal("r1", xls.Pos(1, 3).Str);
			// Removing the two inserted rows and then row 0 leaves r1..r4 at rows 0..3, so the
			// last row is 3.
			xls.RowDelete(1, 2);
			xls.RowDelete(0);
			Assert.Equal(3, xls.GetMaxData(MaxEndPoint.Type_Row).Y);
			Assert.Equal("r1", xls.Pos(1, 0).Str);
			xls.RowCopy(0, 5);
			Assert.Equal("r1", xls.Pos(1, 5).Str);
			// Deleting column B shifts column C left, together with its width of 15.
			xls.ColumnDelete(1);
			Assert.Equal("c1", xls.Pos(1, 0).Str);
			Assert.Equal(15, xls.Pos(1, 0).ColWidth, 1);
			// Two columns remain, and the last row is the copy at 5.
			Assert.Equal(new XYPoint(1, 5), xls.GetMaxData());

			xls.SheetNo = 0;
			Assert.True(xls.Pos(2, 0).Attr.MergeCells);
			// SheetNo2 finds the default sheet ignoring case, and DeleteSheet leaves 2 sheets.
			xls.DeleteSheet(xls.SheetNo2("sheet2"), 1);
			Assert.Equal(2, xls.SheetCount);
			Assert.Equal("r4", xls.Pos(1, 4).Str);
			// the merged cells below deleted rows move up with their rows
			xls.Pos(1, 3, 2, 3).Attr.MergeCells = true;
			// Deleting row 1 moves the merge on row 3 up to row 2.
			xls.RowDelete(1);
			Assert.True(xls.Pos(2, 2).Attr.MergeCells);
			xls.CloseBook(true);
			using (var wb = WorkbookFactory.Create(F("rows.xls"))) {
				Assert.Equal(new[] { "試合記録先攻", "試合記録後攻" }, new[] { wb.GetSheetName(0), wb.GetSheetName(1) });
				// A2's top border in the copy moved from row 1 to 3, back to 1, then to 0 through
				// the insert and deletes, and RowCopy duplicated it to row 5.
				Assert.Equal(NPOI.SS.UserModel.BorderStyle.Thin, wb.GetSheetAt(1).GetRow(5).GetCell(0).CellStyle.BorderTop);
			}
		}

		[Fact]
		public void MissingFile_GivesNegativeReadBook()
		{
			var crt = new Creator();
			// Failures return a negative value and set ErrorNo: a missing path gives
			// InvalidFileName, and contents that are not a workbook give FileOpenError.
			Assert.True(crt.ReadBook(F("none.xls")) < 0);
			Assert.Equal(ErrorNo.InvalidFileName, crt.ErrorNo);
			Assert.True(crt.OpenBook(F("new.xls"), F("none.xls")) < 0);
			// A null template stream fails too.
			Assert.True(crt.OpenBookEmbed(F("new.xls"), null) < 0);
			File.WriteAllText(F("broken.xls"), "not a workbook");
			Assert.True(crt.ReadBook(F("broken.xls")) < 0);
			Assert.Equal(ErrorNo.FileOpenError, crt.ErrorNo);
		}

		[Fact]
		public void Rules_SheetLookupValuesAndMaxData()
		{
			var crt = new Creator();
			// The xlsx setting yields an XSSF workbook even with the ver2003 argument, as the last
			// check shows.
			crt.ExcelFileType = ExcelFileType.xlsx;
			Assert.Equal(0, crt.CreateBook(F("rules.xlsx"), 1, xlsVersion.ver2003));
			crt.SheetName = "PlayByPlayE";
			crt.AddSheet(1, 0);
			// シート名は大文字小文字を区別しない、ない時は < 0
			Assert.Equal(1, crt.SheetNo2("PLayByPlayE"));
			Assert.Equal(0, crt.SheetNo2("sheet2"));
			Assert.True(crt.SheetNo2("JH") < 0);
			crt.SheetNo = 1;
			// An out-of-range number sets an error and keeps the previous sheet, 1.
			crt.SheetNo = 5;
			Assert.NotEqual(ErrorNo.NoError, crt.ErrorNo);
			Assert.Equal(1, crt.SheetNo);

			// 空のセルは Nothing / "" / 0、数値と文字列は互いに読める
			Assert.Null(crt.Cell("A1").Value);
			Assert.Equal("", crt.Cell("A1").Str);
			Assert.Equal(0, crt.Cell("A1").Long);
			crt.Pos(0, 0).Long = 3;
			crt.Pos(1, 0).Str = "12";
			// Value returns a number as double and text as string, and Str and Long convert
			// between the two.
			Assert.Equal(3.0, crt.Pos(0, 0).Value);
			Assert.Equal("3", crt.Pos(0, 0).Str);
			Assert.Equal(12, crt.Pos(1, 0).Long);
			Assert.Equal("12", crt.Pos(1, 0).Value);

			// 最大位置: 書式だけのセルは MaxPoint に入り、Cell には入らない。空のシートは (0, 0)
			crt.Pos(4, 6).Attr.LineBottom(BorderStyle.Thin, xlColor.Auto);
			crt.Pos(2, 3).Str = "x";
			// The border-only cell E7 counts for MaxPoint, but Cell stops at C4, the last cell
			// holding a value.
			Assert.Equal(new XYPoint(4, 6), crt.GetMaxData(MaxEndPoint.MaxPoint));
			Assert.Equal(new XYPoint(2, 3), crt.GetMaxData(MaxEndPoint.Cell));
			crt.SheetNo = 0;
			Assert.Equal(new XYPoint(0, 0), crt.GetMaxData());
			crt.CloseBook(true);
			using (var wb = WorkbookFactory.Create(F("rules.xlsx")))
				Assert.IsType<NPOI.XSSF.UserModel.XSSFWorkbook>(wb);
		}
	}
}
