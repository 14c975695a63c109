/*
 * Converts an Excel workbook into a PDF written to a file or a stream. The source can be a file
 * name, a stream, or one of two core objects kept in fields. Each constructor creates the shared
 * Document and sets its ExcelFileType, either from the file extension or from the caller. A stream
 * source is first copied to a temporary work file, and that path becomes excelFileName. The
 * properties only store settings; SaveAs copies them onto Document, has Document parse the
 * workbook into view data for a View, and sends page progress to the Progress event. The file also
 * holds disposable wrappers that own GDI device-context and enhanced-metafile handles.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Threading;
using System.ComponentModel;
using JalvoRia.ExcelCreator.Xls;
using JalvoRia.ExcelCreator.Xlsx;
using JalvoRia.ExcelCreator.Html;
using JalvoRia.ExcelCreator.Pdf;
using JalvoRia.ExcelCreator.Excel2Pdf;

namespace JalvoRia.ExcelCreator
{
	/// <summary>
	/// PDFへ変換するクラス
	/// </summary>
	public class PdfCreator : IDisposable
	{
		// プロパティのデフォルト値
		private string pdfTitle = productName;
		/// <summary>
		/// Defaults can refer to productName and companyName declared further down, since const
		/// members are compile-time constants and declaration order does not matter.
		/// </summary>
		private string pdfAuthor = companyName;
		private string pdfApplication = productName;
		private string pdfProducer = productName;
		/// <summary>
		/// SavePDF passes this value to View as both the horizontal and the vertical DPI, so the
		/// default renders at 960 x 960.
		/// </summary>
		private int pdfQuality = 960;
		private bool isReplaceYenSign = true;
		private PdfEncryptionType pdfEncryptionType = PdfEncryptionType.RC4_128;

		/// <summary>Progressイベントハンドラ</summary>
		public event CreatorProgressEventHandler Progress;
		/// <summary>
		/// Progressイベントハンドラの呼び出し
		/// </summary>
		/// <param name="e">
		/// pageNumber:現在処理中のページ
		/// totalPage :トータルページ数
		/// stop      :中断するときはFalseをセット
		/// </param>
		protected virtual void OnProgress(CreatorProgressEventArgs e)
		{
			// A handler may set Stop on e; view_PDFPageSaved reads that flag after this call
			// returns.
			if (Progress != null)
				Progress(this, e);
		}

		// 定数
		private const String productName = "ExcelCreator 2016";
		private const String companyName = "Sample Vendor Inc.";

		// 2回 dispose されたことを検知するため、判別用のフィールドを用意する
		protected bool disposed = false;

		// プロパティで使うフィールド
		private String excelFileName = null;
		private bool doubleMode = false;
		private String pdfSubject = null;
		private ImageType pdfImageType = ImageType.None;
		/// <summary>
		/// Holds a private copy made by the PdfEmbedFonts setter, so later edits to the caller's
		/// array have no effect here.
		/// </summary>
		private String[] pdfEmbedFonts = null;
		private int pdfPatternQuality = 0;
		private String pdfOwnerPassword = null;
		private String pdfUserPassword = null;
		private PdfPermit pdfPermit = PdfPermit.Default;
		private bool pdfIsRegacyFontStyle = false;
		/// <summary>
		/// Only the outer array is copied by the setter; the inner arrays are still the caller's
		/// objects.
		/// </summary>
		private String[][] pdfEudcFiles = null;
		private bool applyPrintArea = false;
		private bool applyFormula = false;

		// 外部に見せないフィールド
		private Document document = null;
		/// <summary>
		/// Non-null only while a temporary copy of a stream source exists on disk; DeleteWorkFile
		/// removes the file and resets this field to null.
		/// </summary>
		private String workFileName = null;
		private List<CanvasImage> canvasImages = null;
		private XlsCore xlsCore = null;
		private XlsxCore xlsxCore = null;

		/// <summary>
		/// コンストラクタ
		/// </summary>
		/// <param name="sourceName">Excelファイル名</param>
		public PdfCreator(String sourceName)
		{
			// The type is detected from the extension of sourceName, so "book.xls" gives EXCEL97.
			excelFileName = sourceName;
			document = new Document("PdfCreator");
			SetFileType();
		}

		public PdfCreator(String sourceName, StreamMode streamMode)
		{
			excelFileName = sourceName;
			document = new Document("PdfCreator", streamMode);
			SetFileType();
		}

		/// <summary>
		/// Takes the type from the caller and skips extension detection, so a name without a usable
		/// extension still works.
		/// </summary>
		public PdfCreator(String sourceName, StreamMode streamMode, ExcelFileType excelFileType)
		{
			excelFileName = sourceName;
			document = new Document("PdfCreator", streamMode);
			document.ExcelFileType = excelFileType;
		}

		/// <summary>
		/// No file name is given, so CreateWorkFile copies the stream to disk and sets
		/// excelFileName to that copy.
		/// </summary>
		public PdfCreator(Stream sourceStream, ExcelFileType excelFileType)
		{
			document = new Document("PdfCreator");
			document.ExcelFileType = excelFileType;
			CreateWorkFile(sourceStream);
		}

		public PdfCreator(Stream sourceStream, ExcelFileType excelFileType, StreamMode streamMode)
		{
			document = new Document("PdfCreator", streamMode);
			document.ExcelFileType = excelFileType;
			CreateWorkFile(sourceStream);
		}

		public PdfCreator(XlsCore xlsCore)
		{
			// excelFileName is left null with this constructor.
			this.xlsCore = xlsCore;
			document = new Document("PdfCreator");
			document.ExcelFileType = ExcelFileType.EXCEL97;
		}

		public PdfCreator(XlsCore xlsCore, StreamMode streamMode)
		{
			this.xlsCore = xlsCore;
			document = new Document("PdfCreator", streamMode);
			document.ExcelFileType = ExcelFileType.EXCEL97;
		}

		public PdfCreator(XlsxCore xlsxCore)
		{
			this.xlsxCore = xlsxCore;
			document = new Document("PdfCreator");
			document.ExcelFileType = ExcelFileType.EXCEL2007;
		}

		public PdfCreator(XlsxCore xlsxCore, StreamMode streamMode)
		{
			this.xlsxCore = xlsxCore;
			document = new Document("PdfCreator", streamMode);
			document.ExcelFileType = ExcelFileType.EXCEL2007;
		}

		/// <summary>
		/// リソースの解放
		/// </summary>
		public void Dispose()
		{
			Dispose(true);

			// このオブジェクトは Finalize がコールされないようにします。
			GC.SuppressFinalize(this);
		}

		/// <summary>
		/// リソースの解放
		/// </summary>
		/// <param name="disposing">明示的にリソース開放、解放された場合にはTrue</param>
		protected virtual void Dispose(bool disposing)
		{
			// 2回 disposeが呼ばれていないか判定する
			if (!this.disposed)
			{
				// With no finalizer declared, this method runs only from Dispose(), so disposing
				// is always true in practice.
				if (disposing)
				{
					if (document != null)
						document.Dispose();

					// Removes a work file that is still on disk, for example after SavePDF
					// returned early because no view data was produced.
					DeleteWorkFile();
				}
				disposed = true;
			}
		}

		/// <summary>Excelファイル名</summary>
		public string ExcelFileName
		{
			set {
				// Deletes any earlier work file first, so switching from a stream source to a file
				// name does not leave the temporary copy behind.
				DeleteWorkFile();
				excelFileName = value;
				// Re-detects the type from the new name, which overrides a type set by a
				// constructor.
				SetFileType();
			}
		}
		/// <summary>印刷イメージに近いPdfを作る場合はTrueをセット</summary>
		public bool DoubleMode
		{
			get { return doubleMode; }
			set { doubleMode = value; }
		}
		/// <summary>Pdfのタイトル</summary>
		public String PdfTitle
		{
			get { return pdfTitle; }
			set { pdfTitle = value; }
		}
		/// <summary>Pdfの著者</summary>
		public String PdfAuthor
		{
			get { return pdfAuthor; }
			set { pdfAuthor = value; }
		}
		/// <summary>Pdfのサブタイトル</summary>
		public String PdfSubject
		{
			get { return pdfSubject; }
			set { pdfSubject = value; }
		}
		/// <summary>Pdf作成ソフト名</summary>
		public String PdfApplication
		{
			get { return pdfApplication; }
			set { pdfApplication = value; }
		}
		/// <summary>Pdfアプリケーション名</summary>
		public String PdfProducer
		{
			get { return pdfProducer; }
			set { pdfProducer = value; }
		}
		/// <summary>イメージ形式</summary>
		public ImageType PdfImageType
		{
			get { return pdfImageType; }
			set { pdfImageType = value; }
		}
		/// <summary>埋め込むフォント</summary>
		public String[] PdfEmbedFonts
		{
			get { return pdfEmbedFonts; }
			set {
				// A null value is ignored, so once fonts are set they cannot be cleared back to
				// null through this property.
				if (value != null) {
					pdfEmbedFonts = new String[value.Length];
					value.CopyTo(pdfEmbedFonts, 0);
				}
			}
		}
		/// <summary>Pdfの品質</summary>
		public int PdfQuality
		{
			get { return pdfQuality; }
			set { pdfQuality = value; }
		}
		/// <summary>パターンの品質</summary>
		public int PdfPatternQuality
		{
			get { return pdfPatternQuality; }
			set { pdfPatternQuality = value; }
		}
		/// <summary>\を￥に置き換えるときはTrueをセット</summary>
		public bool IsReplaceYenSign
		{
			// Write-only; the value reaches Document only when SavePDF runs.
			set { isReplaceYenSign = value; }
		}
		/// <summary>所有者のパスワード</summary>
		public String PdfOwnerPassword
		{
			get { return pdfOwnerPassword; }
			set { pdfOwnerPassword = value; }
		}
		/// <summary>ユーザーのパスワード</summary>
		public String PdfUserPassword
		{
			get { return pdfUserPassword; }
			set { pdfUserPassword = value; }
		}
		/// <summary>暗号化の方式</summary>
		public PdfEncryptionType PdfEncryptionType
		{
			get { return pdfEncryptionType; }
			set { pdfEncryptionType = value; }
		}
		/// <summary>ユーザーのパーミション</summary>
		public PdfPermit PdfPermit
		{
			get { return pdfPermit; }
			set { pdfPermit = value; }
		}
		/// <summary>旧スタイルのフォント描画ルーチン</summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public bool PdfIsRegacyFontStyle
		{
			get { return pdfIsRegacyFontStyle; }
			set { pdfIsRegacyFontStyle = value; }
		}
		/// <summary>EUDCファイル</summary>
		public String[][] PdfEUDCFiles
		{
			set {
				// A null value is ignored, as with PdfEmbedFonts.
				if (value != null) {
					pdfEudcFiles = new String[value.Length][];
					value.CopyTo(pdfEudcFiles, 0);
				}
			}
		}
		/// <summary>印刷範囲を指定する場合はTrueをセット</summary>
		public bool ApplyPrintArea
		{
			set { applyPrintArea = value; }
		}
		/// <summary>数式を残す場合はTrueをセット</summary>
		public bool ApplyFormula
		{
			set { applyFormula = value; }
		}
		/// <summary>画像挿入用のキャンバス領域情報リスト</summary>
		public List<CanvasImage> CanvasImages
		{
			set {
				// The list cleared here is the caller's earlier object, so assigning the same list
				// again leaves it empty.
				if (canvasImages != null)
					canvasImages.Clear();

				canvasImages = value;
			}
		}

		/// <summary>
		/// Excel ファイルを Pdf へ変換して出力する
		/// </summary>
		/// <param name="fileName">出力ファイル名</param>
		/// <returns>エラー番号</returns>
		public ErrorNo SaveAs(String fileName)
		{
			FileStream fs;

			try {
				// FileMode.Create truncates an existing file of the same name.
				fs = new FileStream(fileName, FileMode.Create);
			}
			catch (ArgumentException) {
				return ErrorNo.InvalidFileName;
			}
			catch {
				return ErrorNo.FileOpenError;
			}
			// The using block closes the file after SavePDF returns, whatever the result.
			using (fs)
				return SavePDF(fs, false);
		}

		/// <summary>
		/// Excel ファイルを Pdf へ変換して出力する
		/// </summary>
		/// <param name="fileName">出力ファイル名</param>
		/// <param name="delete">現ワークシートのみ出力の場合はTrueをセット</param>
		/// <returns>エラー番号</returns>
		public ErrorNo SaveAs(String fileName, bool delete)
		{
			FileStream fs;

			try {
				fs = new FileStream(fileName, FileMode.Create);
			}
			catch (ArgumentException) {
				return ErrorNo.InvalidFileName;
			}
			catch {
				return ErrorNo.FileOpenError;
			}
			using (fs)
				return SavePDF(fs, delete);
		}

		/// <summary>
		/// Excel ファイルを Pdf へ変換して出力する
		/// </summary>
		/// <param name="saveStream">出力ストリーム</param>
		/// <returns>エラー番号</returns>
		public ErrorNo SaveAs(Stream saveStream)
		{
			// The caller owns saveStream; it is written to but not closed here.
			return SavePDF(saveStream, false);
		}

		/// <summary>
		/// Excel ファイルを Pdf へ変換して出力する
		/// </summary>
		/// <param name="saveStream">出力ストリーム</param>
		/// <param name="delete">現ワークシートのみ出力の場合はTrueをセット</param>
		/// <returns>エラー番号</returns>
		public ErrorNo SaveAs(Stream saveStream, bool delete)
		{
			return SavePDF(saveStream, delete);
		}

		/// <summary>
		/// PDF へ変換して SaveStream に書き込む
		/// </summary>
		/// <param name="saveStream">出力ストリーム</param>
		/// <param name="delete">現ワークシートのみ出力の場合はTrueをセット</param>
		/// <returns>エラー番号</returns>
		private ErrorNo SavePDF(Stream saveStream, bool delete)
		{
			// All settings are copied again on each save, so property changes made between saves
			// take effect on the next SaveAs.
			document.DoubleMode = doubleMode;
			document.PdfAuthor = pdfAuthor;
			document.PdfApplication = pdfApplication;
			document.PdfEmbedFonts = pdfEmbedFonts;
			document.PdfImageType = pdfImageType;
			document.PdfProducer = pdfProducer;
			document.PdfQuality = pdfQuality;
			document.PdfPatternQuality = pdfPatternQuality;
			document.PdfSubject = pdfSubject;
			document.PdfTitle = pdfTitle;
			document.PdfOwnerPassword = pdfOwnerPassword;
			document.PdfUserPassword = pdfUserPassword;
			document.PdfEncryptionType = pdfEncryptionType;
			document.PdfPermit = pdfPermit;
			document.PdfEUDCFiles = pdfEudcFiles;
			document.PdfIsReplaceYenSign = isReplaceYenSign;
			document.PdfIsRegacyFontStyle = pdfIsRegacyFontStyle;
			document.PdfApplyPrintArea = applyPrintArea;
			document.ApplyFormula = applyFormula;
			// The delete flag of SaveAs becomes CurrentSheetOnly.
			document.CurrentSheetOnly = delete;
			document.PdfEUDCFiles = pdfEudcFiles;

			View view = new View();
			view.SetDpi(PdfQuality, PdfQuality);
			view.Document = document;
			view.CanvasImages = canvasImages;

			// Parses the workbook and builds one View item per view-data entry.
			int viewDataCount = SetViewData(view);
			// Zero entries are reported as FileOpenError; the work file stays on disk until
			// Dispose or the ExcelFileName setter removes it.
			if (viewDataCount == 0)
				return ErrorNo.FileOpenError;

			// Links page events of this View to view_PDFPageSaved, which forwards progress and a
			// stop request from Progress handlers.
			view.PDFPageSaved += new View.PDFPageSavedEventHandler(view_PDFPageSaved);
			view.SavePdf(saveStream, viewDataCount);

			// The work file is no longer needed once the PDF has been written.
			DeleteWorkFile();
			return ErrorNo.OK;
		}

		/// <summary>
		/// Viewオブジェクトへのデータ構造体のセット
		/// </summary>
		/// <param name="view">Viewオブジェクト</param>
		/// <returns>データの作成数</returns>
		private int SetViewData(View view)
		{
			// Document reads excelFileName and returns the number of view-data entries it filled.
			int size = document.SetViewData(excelFileName);
			// Document is closed right after parsing, before the zero check, so it is closed on
			// both paths.
			document.Close();

			if (size == 0)
				return 0;

			// Starts null and is passed by ref, so MakeItem can create and extend it as the items
			// are built.
			List<PageData> page = null;

			for (int viewNumber = 0; viewNumber < size; viewNumber++) {
				view.MakeItem(document.ViewData[viewNumber], viewNumber, ref page);
				// Gives up the rest of the thread's time slice between items.
				Thread.Sleep(1);
			}

			return size;
		}

		/// <summary>
		/// ファイル名から形式を調べる
		/// </summary>
		private void SetFileType()
		{
			// For a null name GetExtension returns null; the comparison then fails and the type
			// becomes EXCEL2007.
			String extName = Path.GetExtension(excelFileName);

			{
				// The comparison ignores case: "BOOK.XLS" gives EXCEL97, while ".xlsx", any other
				// extension or no extension gives EXCEL2007.
				if (String.Compare(extName, ".xls", true) == 0)
					document.ExcelFileType = ExcelFileType.EXCEL97;
				else
					document.ExcelFileType = ExcelFileType.EXCEL2007;
			}
		}

		/// <summary>
		/// PDFページの出力処理
		/// </summary>
		void view_PDFPageSaved(Object sender, PDFPageSavedEventArgs e)
		{
			// Copies the page number, the total and the current stop state into the event args
			// used by Progress.
			CreatorProgressEventArgs e1 = new CreatorProgressEventArgs(ProgressType.PdfSaveProgress, e.PageNumber, e.TotalPage, e.Stop);
			OnProgress(e1);
			// Only sets Stop to true and never clears it, so a stop requested earlier in the chain
			// is kept.
			if (e1.Stop)
				e.Stop = true;
		}

		/// <summary>
		/// ワークファイルの作成
		/// </summary>
		private void CreateWorkFile(Stream sourceStream)
		{
			// A random name under TemporaryPath is not created on disk yet, whereas
			// Path.GetTempFileName creates an empty file right away.
			if (!String.IsNullOrEmpty(Document.TemporaryPath))
				workFileName = Document.TemporaryPath + "\\" + Path.GetRandomFileName();
			else
				workFileName = Path.GetTempFileName();

			try {
				// ワークファイルの作成
				FileStream fs;

				// Reads the whole stream into memory from its current position, so the stream must
				// support Length.
				Byte[] buff = new Byte[sourceStream.Length];
				sourceStream.Read(buff, 0, (int)sourceStream.Length);
				fs = new FileStream(workFileName, FileMode.Create);
				fs.Write(buff, 0, buff.Length);
				fs.Close();
			}
			catch {
			}

			// excelFileName is set to the work path even when the copy above threw and the
			// exception was ignored.
			excelFileName = workFileName;
		}

		/// <summary>
		/// ワークファイルの削除
		/// </summary>
		private void DeleteWorkFile()
		{
			// Resetting the name makes later calls do nothing, so Dispose, SavePDF and the
			// ExcelFileName setter can all call this.
			if (!String.IsNullOrEmpty(workFileName)) {
				File.Delete(workFileName);
				workFileName = null;
			}
		}
	}

	/// <summary>
	/// 画像挿入用のキャンバス領域情報クラス
	/// </summary>
	public class CanvasImage
	{
		/// <summary>
		/// Plain public fields, passed to View through the CanvasImages property.
		/// </summary>
		public Type imageType;
		public byte[] imageBinary;
		public int x;
		public int y;
		public int sheetNo;
		public int offsetX;
		public int offsetY;
		public int width;
		public int height;
	}

	/// <summary>
	/// PDF 保存処理が完了した時に発生するイベント
	/// </summary>
	public class PDFPageSavedEventArgs : EventArgs
	{
		private readonly int pageNumber;
		private readonly int totalPage;
		/// <summary>
		/// Starts false; a handler sets it to true to ask for a stop, and view_PDFPageSaved copies
		/// that request in.
		/// </summary>
		private bool stop = false;

		public PDFPageSavedEventArgs(int pageNumber, int totalPage)
		{
			this.pageNumber = pageNumber;
			this.totalPage = totalPage;
		}

		public int PageNumber { get { return pageNumber; } }
		public int TotalPage { get { return totalPage; } }
		/// <summary>
		/// 処理を中断したい場合、このプロパティに true を代入する。
		/// </summary>
		public bool Stop {
			get { return stop; }
			set { stop = value; }
		}
	}

	/// <summary>
	/// デバイスコンテキストを管理するクラス
	/// </summary>
	public class Hdc : IDisposable
	{
		// 2回 dispose されたことを検知するため、判別用のフィールドを用意する
		protected bool disposed = false;

		/// <summary>
		/// IntPtr.Zero means no device context is held; Release always returns the field to that
		/// state.
		/// </summary>
		private IntPtr hdc;

		[System.Runtime.InteropServices.DllImport("gdi32.dll")]
		private static extern IntPtr CreateDC(string driver, string device, string output, IntPtr initData);
		[System.Runtime.InteropServices.DllImport("gdi32.dll")]
		private static extern IntPtr CreateCompatibleDC(IntPtr hdc);
		[System.Runtime.InteropServices.DllImport("gdi32.dll")]
		private static extern bool DeleteDC(IntPtr hdc);


		/// <summary>
		/// コンストラクタ
		/// </summary>
		public Hdc()
		{
			// Holds no handle, so HDC returns IntPtr.Zero and Release does nothing.
			hdc = IntPtr.Zero;
		}

		/// <summary>
		/// コンストラクタ
		/// </summary>
		/// <param name="printerName">出力先のプリンタ名</param>
		public Hdc(string printerName)
		{
			//printerName が null や empty の場合は、画面のデバイスコンテキストを作る
			if (string.IsNullOrEmpty(printerName)) {
				// A null or empty name asks for a device context for the whole display.
				hdc = CreateDC("DISPLAY", null, null, System.IntPtr.Zero);
			}

			//まだ作られていなければ、printerName のデバイスコンテキストを作る
			if (hdc == IntPtr.Zero) {
				// Tried when a printer name was given, or when the display context could not be
				// created.
				hdc = CreateDC(null,printerName,null,IntPtr.Zero);
			}

			//それにも失敗したら、CreateCompatibleDC を使って作る
			if (hdc == IntPtr.Zero) {
				// Last fallback: a memory device context compatible with the current screen.
				hdc = CreateCompatibleDC(System.IntPtr.Zero);
			}
		}

		/// <summary>
		/// リソースの解放
		/// </summary>
		public void Dispose()
		{
			Dispose(true);

			// このオブジェクトは Finalize がコールされないようにします。
			GC.SuppressFinalize(this);
		}

		/// <summary>
		/// リソースの解放
		/// </summary>
		/// <param name="disposing">明示的にリソース開放、解放された場合にはTrue</param>
		protected virtual void Dispose(bool disposing)
		{
			// 2回 disposeが呼ばれていないか判定する
			if (!this.disposed)
			{
				if (disposing)
				{
					Release();
				}
				disposed = true;
			}
		}

		/// <summary>デバイスコンテキスト</summary>
		public IntPtr HDC
		{
			get {
				return hdc;
			}
		}

		/// <summary>デバイスコンテクストの削除</summary>
		public void Release()
		{
			// Release is public, so it can run before Dispose; a second call finds Zero and skips
			// DeleteDC.
			if (hdc != System.IntPtr.Zero) {
				DeleteDC(hdc);
			}

			hdc = IntPtr.Zero;	//解放したら、ハンドルは必ず NULL にする
		}
	}

	/// <summary>
	/// メタファイルを管理するクラス
	/// </summary>
	public class Henhmetafile : IDisposable
	{
		// 2回 dispose されたことを検知するため、判別用のフィールドを用意する
		protected bool disposed = false;

		private IntPtr metafile;

		[System.Runtime.InteropServices.DllImport("gdi32.dll")]
		private static extern bool DeleteEnhMetaFile(IntPtr hEnhMetaFile);

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public Henhmetafile()
		{
			metafile = IntPtr.Zero;
		}

		/// <summary>
		/// コンストラクタ
		/// </summary>
		/// <param name="hEnhMetafile">メタファイル</param>
		public Henhmetafile(IntPtr hEnhMetafile)
		{
			// The wrapper takes ownership of the handle and deletes it on Dispose, so the caller
			// must not delete it too.
			metafile = hEnhMetafile;
		}

		/// <summary>
		/// リソースの解放
		/// </summary>
		public void Dispose()
		{
			Dispose(true);

			// このオブジェクトは Finalize がコールされないようにします。
			GC.SuppressFinalize(this);
		}

		/// <summary>
		/// リソースの解放
		/// </summary>
		/// <param name="disposing">明示的にリソース開放、解放された場合にはTrue</param>
		protected virtual void Dispose(bool disposing)
		{
			// 2回 disposeが呼ばれていないか判定する
			if (!this.disposed)
			{
				if (disposing)
				{
					Release();
				}
				disposed = true;
			}
		}

		/// <summary>メタファイル</summary>
		public IntPtr HENHMETAFILE
		{
			get {
				return metafile;
			}
		}

		/// <summary>ハンドルの解放</summary>
		private void Release()
		{
			// Skips the delete for a Zero handle, so a default-constructed wrapper can be disposed
			// without error.
			if (metafile != System.IntPtr.Zero) {
				DeleteEnhMetaFile(metafile);
			}

			metafile = IntPtr.Zero;	//解放したら、ハンドルは必ずNULLにする
		}
	}
}
