using System;

namespace JalvoRia.ExcelCreator
{
	/// <summary>
	/// PDF の暗号化の方式 (パスワードを指定したときに使う)
	/// </summary>
	public enum PdfEncryptionType
	{
		None = 0,
		RC4_40 = 1,
		RC4_128 = 2
	}

	/// <summary>
	/// 画像の形式
	/// </summary>
	public enum ImageType
	{
		None = 0,
		Jpeg = 1,
		Png = 2
	}

	/// <summary>
	/// PDF のユーザーに禁止する操作 (Default はすべて許可)
	/// </summary>
	[Flags]
	public enum PdfPermit
	{
		Default = 0,
		NoPrint = 1,
		NoModify = 2,
		NoCopy = 4,
		NoAnnotation = 8
	}

	/// <summary>
	/// Excel ファイルの読み込み方
	/// </summary>
	public enum StreamMode
	{
		Default = 0
	}

	/// <summary>
	/// 進捗の種類
	/// </summary>
	public enum ProgressType
	{
		PdfSaveProgress = 0
	}

	/// <summary>Progressイベントハンドラ</summary>
	public delegate void CreatorProgressEventHandler(object sender, CreatorProgressEventArgs e);

	/// <summary>
	/// 進捗イベントの引数
	/// </summary>
	public class CreatorProgressEventArgs : EventArgs
	{
		private readonly ProgressType progressType;
		private readonly int pageNumber;
		private readonly int totalPage;
		private bool stop;

		public CreatorProgressEventArgs(ProgressType progressType, int pageNumber, int totalPage, bool stop)
		{
			this.progressType = progressType;
			this.pageNumber = pageNumber;
			this.totalPage = totalPage;
			this.stop = stop;
		}

		public ProgressType ProgressType { get { return progressType; } }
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
}
