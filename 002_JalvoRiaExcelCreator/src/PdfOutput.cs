using System;
using System.IO;
using NPOI.SS.UserModel;
using JalvoRia.ExcelCreator.Xls;
using JalvoRia.ExcelCreator.Xlsx;

namespace JalvoRia.ExcelCreator
{
	/// <summary>
	/// ブックを保存した後に PDF を出力する (CloseBook / CloseBookEx の PDF 形式から呼ばれる)
	/// </summary>
	internal static class PdfOutput
	{
		/// <param name="bookFile">保存済みのブック</param>
		/// <param name="pdfFileName">出力 PDF</param>
		/// <param name="currentSheetOnly">現ワークシートのみ出力の場合は true (PdfCreator.SaveAs の delete)</param>
		/// <param name="sheetIndex">現ワークシート</param>
		/// <returns>エラー番号</returns>
		internal static ErrorNo Write(string bookFile, string pdfFileName, bool currentSheetOnly, int sheetIndex)
		{
			PdfCreator pdfCreator = new PdfCreator(bookFile);

			if (currentSheetOnly) {
				// PdfCreator はブックのアクティブシートを現ワークシートとして出力するので、
				// 違う場合はアクティブシートを現ワークシートにしたコピーを渡す
				bool xls = String.Compare(Path.GetExtension(bookFile), ".xls", true) == 0;
				IWorkbook book = xls ? (IWorkbook)new XlsCore(bookFile).Workbook : new XlsxCore(bookFile).Workbook;
				if (book.ActiveSheetIndex != sheetIndex) {
					book.SetActiveSheet(sheetIndex);
					MemoryStream copy = new MemoryStream();
					book.Write(copy);
					pdfCreator.Dispose();
					pdfCreator = new PdfCreator(new MemoryStream(copy.ToArray()), xls ? ExcelFileType.EXCEL97 : ExcelFileType.EXCEL2007);
				}
				book.Close();
			}

			using (pdfCreator) {
				// 印刷と同じく印刷範囲を出力する
				pdfCreator.ApplyPrintArea = true;
				return pdfCreator.SaveAs(pdfFileName, currentSheetOnly);
			}
		}
	}
}
