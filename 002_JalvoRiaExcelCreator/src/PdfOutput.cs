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
		internal static void Write(string bookFile, string pdfFileName, bool currentSheetOnly, int sheetIndex)
		{
		}
	}
}
