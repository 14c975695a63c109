using System;
using System.Diagnostics;
using System.IO;
using JalvoRia.ExcelCreator;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.SS.Util;
using Xunit;
using BorderStyle = NPOI.SS.UserModel.BorderStyle;
using HorizontalAlignment = NPOI.SS.UserModel.HorizontalAlignment;

namespace JalvoRiaExcelCreator.Tests
{
	public class PdfCreatorTests : IDisposable
	{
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
		private string MakeBook(int activeSheet, Action<HSSFWorkbook> change = null)
		{
			HSSFWorkbook book = new HSSFWorkbook();
			ISheet first = book.CreateSheet("打順表");
			ICellStyle box = book.CreateCellStyle();
			box.BorderLeft = box.BorderRight = box.BorderTop = box.BorderBottom = BorderStyle.Thin;
			box.Alignment = HorizontalAlignment.Center;
			IFont bold = book.CreateFont();
			bold.IsBold = true;
			bold.FontHeightInPoints = 16;
			ICellStyle title = book.CreateCellStyle();
			title.SetFont(bold);
			title.Alignment = HorizontalAlignment.Center;
			title.BorderBottom = BorderStyle.Hair;
			first.CreateRow(0).CreateCell(0).SetCellValue("第１回　ソフトボール大会");
			first.GetRow(0).GetCell(0).CellStyle = title;
			first.AddMergedRegion(new CellRangeAddress(0, 0, 0, 3));
			first.GetRow(0).HeightInPoints = 24;
			for (int i = 1; i <= 9; i++) {
				IRow row = first.CreateRow(i);
				row.CreateCell(0).SetCellValue(i);
				row.CreateCell(1).SetCellValue("選手" + "①②③④⑤⑥⑦⑧⑨"[i - 1]);
				row.CreateCell(2).SetCellValue("１２３");
				row.CreateCell(3).SetCellValue("￥500");
				for (int c = 0; c < 4; c++)
					row.GetCell(c).CellStyle = box;
			}
			first.SetColumnWidth(1, 20 * 256);
			book.CreateSheet("スコア").CreateRow(2).CreateCell(1).SetCellValue("後攻チーム");
			book.SetActiveSheet(activeSheet);
			if (change != null)
				change(book);

			string file = Path.Combine(folder, "book.xls");
			using (FileStream fs = new FileStream(file, FileMode.Create))
				book.Write(fs);
			return file;
		}

		/// <summary>pdftotext で読んだ文字列 (ページは \f で区切られる)</summary>
		private static string PdfText(string pdf)
		{
			ProcessStartInfo info = new ProcessStartInfo("pdftotext", "-enc UTF-8 \"" + pdf + "\" -");
			info.UseShellExecute = false;
			info.RedirectStandardOutput = true;
			info.StandardOutputEncoding = System.Text.Encoding.UTF8;
			using (Process process = Process.Start(info)) {
				string text = process.StandardOutput.ReadToEnd();
				process.WaitForExit();
				return text;
			}
		}

		private static int PageCount(string text)
		{
			return text.Split('\f').Length - 1;
		}

		[Fact]
		public void CurrentSheetOnlyWritesOnePage()
		{
			string pdf = Path.Combine(folder, "out.pdf");
			using (PdfCreator creator = new PdfCreator(MakeBook(0)))
				Assert.Equal(ErrorNo.OK, creator.SaveAs(pdf, true));

			string text = PdfText(pdf);
			Assert.Equal(1, PageCount(text));
			Assert.Contains("ソフトボール大会", text);
			Assert.Contains("選手⑨", text);
			Assert.Contains("１２３", text);
			Assert.DoesNotContain("後攻チーム", text);
		}

		[Fact]
		public void WholeBookWritesEverySheet()
		{
			string pdf = Path.Combine(folder, "out.pdf");
			using (PdfCreator creator = new PdfCreator(MakeBook(1)))
				Assert.Equal(ErrorNo.OK, creator.SaveAs(pdf, false));

			string text = PdfText(pdf);
			Assert.Equal(2, PageCount(text));
			Assert.Contains("選手①", text);
			Assert.Contains("後攻チーム", text);
		}

		[Fact]
		public void StopInProgressEndsTheSave()
		{
			string pdf = Path.Combine(folder, "out.pdf");
			int calls = 0;
			using (PdfCreator creator = new PdfCreator(MakeBook(0))) {
				creator.Progress += (sender, e) => { calls++; e.Stop = true; };
				Assert.Equal(ErrorNo.OK, creator.SaveAs(pdf, false));
			}

			Assert.Equal(1, calls);
			Assert.Equal(1, PageCount(PdfText(pdf)));
		}

		[Fact]
		public void PrintAreaAndRowBreaksShapeThePages()
		{
			string pdf = Path.Combine(folder, "out.pdf");
			string file = MakeBook(0, book => {
				book.SetPrintArea(0, "$A$1:$D$6");
				book.GetSheetAt(0).SetRowBreak(3);
			});
			using (PdfCreator creator = new PdfCreator(file)) {
				creator.ApplyPrintArea = true;
				Assert.Equal(ErrorNo.OK, creator.SaveAs(pdf, true));
			}

			string[] pages = PdfText(pdf).Split('\f');
			Assert.Equal(3, pages.Length);
			Assert.Contains("選手③", pages[0]);
			Assert.DoesNotContain("選手④", pages[0]);
			Assert.Contains("選手⑤", pages[1]);
			Assert.DoesNotContain("選手⑥", pages[1]);
		}

		[Fact]
		public void SavingAgainToTheSamePdfWorks()
		{
			string pdf = Path.Combine(folder, "out.pdf");
			string file = MakeBook(0);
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
			using (PdfCreator creator = new PdfCreator(file))
				Assert.Equal(ErrorNo.FileOpenError, creator.SaveAs(Path.Combine(folder, "out.pdf"), false));
		}
	}
}
