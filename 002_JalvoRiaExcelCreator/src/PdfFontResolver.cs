/*
 * Makes PDFsharp draw every requested family with one font read from a fixed file path.
 * ResolveTypeface passes the bold and italic flags on, and GetFont returns the same cached bytes
 * for every face name.
 */
using System.IO;
using PdfSharp.Fonts;

namespace JalvoRia.ExcelCreator.Pdf
{
	/// <summary>
	/// PDFsharp のフォントリゾルバ
	/// どのフォント名も IPAゴシック (fonts-ipafont-gothic) で描く。太字・斜体は合成する。
	/// </summary>
	internal sealed class PdfFontResolver : IFontResolver
	{
		/// <summary>IPAゴシックのファイル</summary>
		public const string FontFile = "/usr/share/fonts/opentype/ipafont-gothic/ipag.ttf";
		/// <summary>PDF に書くフォント名</summary>
		public const string FaceName = "IPAGothic";

		private static readonly object lockObject = new object();
		private byte[] fontData;

		/// <summary>
		/// プロセスで一度だけリゾルバを登録する
		/// </summary>
		public static void Register()
		{
			lock (lockObject) {
				// Checking the current resolver under the lock means repeated calls keep the first
				// instance instead of replacing it.
				if (!(GlobalFontSettings.FontResolver is PdfFontResolver))
					GlobalFontSettings.FontResolver = new PdfFontResolver();
			}
		}

		public FontResolverInfo ResolveTypeface(string familyName, bool bold, bool italic)
		{
			return new FontResolverInfo(FaceName, bold, italic);
		}

		public byte[] GetFont(string faceName)
		{
			if (fontData == null)
				fontData = File.ReadAllBytes(FontFile);
			return fontData;
		}
	}
}
