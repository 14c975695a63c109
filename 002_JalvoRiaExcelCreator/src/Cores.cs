using System.IO;
using NPOI.HSSF.UserModel;
using NPOI.XSSF.UserModel;

namespace JalvoRia.ExcelCreator.Xls
{
	/// <summary>
	/// Excel97 形式 (.xls) のブック
	/// </summary>
	public class XlsCore
	{
		/// <summary>
		/// .xls ファイルを読み込む
		/// </summary>
		/// <param name="fileName">Excelファイル名</param>
		public XlsCore(string fileName)
		{
			using (FileStream fs = new FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
				Workbook = new HSSFWorkbook(fs);
		}

		/// <summary>ブック</summary>
		public HSSFWorkbook Workbook { get; private set; }
	}
}

namespace JalvoRia.ExcelCreator.Xlsx
{
	/// <summary>
	/// Excel2007 形式 (.xlsx) のブック
	/// </summary>
	public class XlsxCore
	{
		/// <summary>
		/// .xlsx ファイルを読み込む
		/// </summary>
		/// <param name="fileName">Excelファイル名</param>
		public XlsxCore(string fileName)
		{
			using (FileStream fs = new FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
				Workbook = new XSSFWorkbook(fs);
		}

		/// <summary>ブック</summary>
		public XSSFWorkbook Workbook { get; private set; }
	}
}
