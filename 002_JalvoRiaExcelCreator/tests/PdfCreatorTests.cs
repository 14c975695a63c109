/*
 * Checks PDF output by building a two-sheet book, saving it to PDF through CloseBook, CloseBookEx
 * or PdfCreator, and reading the result back with the external pdftotext program. PdfText runs
 * pdftotext with UTF-8 text sent to standard output, and PageCount counts the form feeds between
 * pages. Each test instance uses its own temporary folder, removed in Dispose, and the facts need
 * pdftotext to be startable by name.
 */
using System;
using System.Diagnostics;
using System.IO;
using JalvoRia.ExcelCreator;
using JalvoRia.ExcelCreator.Xls;
using Xunit;

namespace JalvoRiaExcelCreator.Tests
{
	/// <summary>
	/// PDF 出力 (CloseBook / CloseBookEx の PDF 形式、PdfCreator) を pdftotext で読み返して確かめる
	/// </summary>
	public class PdfCreatorTests : IDisposable
	{
		/// <summary>
		/// A random file name keeps each instance's folder separate.
		/// </summary>
		private readonly string folder = Path.Combine(Path.GetTempPath(), "PdfCreatorTests" + Path.GetRandomFileName());

		public PdfCreatorTests()
		{
			Directory.CreateDirectory(folder);
		}

		public void Dispose()
		{
			Directory.Delete(folder, true);
		}

		/// <summary>2 シートのブック (日本語、罫線、結合セル)</summary>
		private string MakeBook()
		{
			string file = Path.Combine(folder, "book.xls");
			Creator crt = new Creator();
			Assert.Equal(0, crt.CreateBook(file, 2, xlsVersion.ver2003));
			crt.SheetName = "打順表";
			crt.Pos(0, 0).Str = "ソフトボール大会";
			crt.Pos(0, 0).Attr.FontStyle = FontStyle.Bold;
			crt.Pos(0, 0, 3, 0).Attr.MergeCells = true;
			crt.Pos(0, 0, 3, 0).Attr.HorizontalAlignment = HorizontalAlignment.Center;
			for (int i = 1; i <= 9; i++) {
				crt.Pos(0, i).Long = i;
				// Each of the nine rows gets a distinct player label, so page checks can tell
				// which rows landed on which page.
				crt.Pos(1, i).Str = "選手" + "①②③④⑤⑥⑦⑧⑨"[i - 1];
				crt.Pos(2, i).Str = "１２３";
				crt.Pos(3, i).Str = "￥500";
			}
			// Outlines the table A2:D10.
			crt.Pos(0, 1, 3, 9).Attr.Box(0, 0x1000000, 0x70000000);
			crt.Cell("B1").ColWidth = 20;
			crt.SheetNo = 1;
			crt.SheetName = "スコア";
			crt.Pos(1, 2).Str = "後攻チーム";
			crt.Pos(1, 2).Attr.LineBottom(BorderStyle.Hair, xlColor.Auto);
			crt.SheetNo = 0;
			crt.CloseBook(true);
			return file;
		}

		/// <summary>pdftotext で読んだ文字列 (ページは \f で区切られる)</summary>
		private static string PdfText(string pdf)
		{
			// The dash as output file makes pdftotext write to standard output, which is decoded
			// as UTF-8.
			ProcessStartInfo info = new ProcessStartInfo("pdftotext", "-enc UTF-8 \"" + pdf + "\" -");
			info.UseShellExecute = false;
			info.RedirectStandardOutput = true;
			info.StandardOutputEncoding = System.Text.Encoding.UTF8;
			using (Process process = Process.Start(info)) {
				string text = process.StandardOutput.ReadToEnd();
				// Reading all output before WaitForExit keeps the child from blocking on a full
				// pipe.
				process.WaitForExit();
				return text;
			}
		}

		private static int PageCount(string text)
		{
			// pdftotext ends each page with a form feed, so the split gives one extra trailing
			// piece: one page yields 2 pieces, so the count is 1.
			return text.Split('\f').Length - 1;
		}

		[Fact]
		public void CloseBookWritesTheCurrentSheet()
		{
			// SmartOrderPC: 出来上がったブックを開き直して CloseBook(True, pdfName, True)
			string pdf = Path.Combine(folder, "out.pdf");
			Creator crt = new Creator();
			crt.OpenBook(Path.Combine(folder, "temp.xls"), MakeBook());
			// With a PDF name and true as the last argument, only the current sheet is printed:
			// one page, without sheet 1's text.
			crt.CloseBook(true, pdf, true);

			string text = PdfText(pdf);
			Assert.Equal(1, PageCount(text));
			Assert.Contains("ソフトボール大会", text);
			Assert.Contains("選手⑨", text);
			Assert.Contains("１２３", text);
			Assert.Contains("500", text);
			Assert.DoesNotContain("後攻チーム", text);

			// 現ワークシートが 2 枚目なら 2 枚目だけ
			crt.OpenBook(Path.Combine(folder, "temp.xls"), MakeBook());
			// Making sheet 1 current prints it alone.
			crt.SheetNo = 1;
			crt.CloseBook(true, pdf, true);
			text = PdfText(pdf);
			Assert.Equal(1, PageCount(text));
			Assert.Contains("後攻チーム", text);
			Assert.DoesNotContain("選手①", text);
		}

		[Fact]
		public void CloseBookExWritesTheWholeBook()
		{
			// SlingShot: CloseBookEx(True, BookID(n), pdfName, False)
			string pdf = Path.Combine(folder, "out.pdf");
			XlsCreator xlsCrt = new XlsCreator();
			object bookId = null;
			xlsCrt.OpenBookEx(Path.Combine(folder, "report.xls"), MakeBook(), ref bookId);
			// With false as the last argument, every sheet is printed: two pages.
			xlsCrt.CloseBookEx(true, bookId, pdf, false);

			string text = PdfText(pdf);
			Assert.Equal(2, PageCount(text));
			Assert.Contains("選手①", text);
			Assert.Contains("後攻チーム", text);
		}

		[Fact]
		public void PrintAreaAndRowBreaksShapeThePages()
		{
			string pdf = Path.Combine(folder, "out.pdf");
			XlsCreator xlsCrt = new XlsCreator();
			object bookId = null;
			xlsCrt.OpenBookEx(Path.Combine(folder, "report.xls"), MakeBook(), ref bookId);
			// A print area of rows 0-5 with a break on row 4 gives two pages: rows 0-3 end at 選手③
			// and rows 4-5 end at 選手⑤. The split gives three pieces because of the trailing form
			// feed.
			xlsCrt.PrintArea(0, 0, 3, 5);
			xlsCrt.Pos(0, 4).Break = true;
			xlsCrt.CloseBookEx(true, bookId, pdf, true);

			string[] pages = PdfText(pdf).Split('\f');
			Assert.Equal(3, pages.Length);
			Assert.Contains("選手③", pages[0]);
			Assert.DoesNotContain("選手④", pages[0]);
			Assert.Contains("選手⑤", pages[1]);
			Assert.DoesNotContain("選手⑥", pages[1]);
		}

		[Fact]
		public void StopInProgressEndsTheSave()
		{
			string pdf = Path.Combine(folder, "out.pdf");
			int calls = 0;
			using (PdfCreator creator = new PdfCreator(MakeBook())) {
				// Setting Stop on the first Progress event ends the save after one page, yet
				// SaveAs still returns OK.
				creator.Progress += (sender, e) => { calls++; e.Stop = true; };
				Assert.Equal(ErrorNo.OK, creator.SaveAs(pdf, false));
			}

			Assert.Equal(1, calls);
			Assert.Equal(1, PageCount(PdfText(pdf)));
		}

		[Fact]
		public void SavingAgainToTheSamePdfWorks()
		{
			string pdf = Path.Combine(folder, "out.pdf");
			string file = MakeBook();
			// The second pass saves over the PDF the first pass wrote, and must still succeed.
			for (int i = 0; i < 2; i++) {
				using (PdfCreator creator = new PdfCreator(file))
					Assert.Equal(ErrorNo.OK, creator.SaveAs(pdf, true));
			}
			Assert.Equal(1, PageCount(PdfText(pdf)));
		}

		[Fact]
		public void UnreadableBookIsAnOpenError()
		{
			string file = Path.Combine(folder, "broken.xls");
			File.WriteAllText(file, "not a workbook");
			// Text content is not a workbook, so SaveAs reports FileOpenError.
			using (PdfCreator creator = new PdfCreator(file))
				Assert.Equal(ErrorNo.FileOpenError, creator.SaveAs(Path.Combine(folder, "out.pdf"), false));
		}
	}
}
