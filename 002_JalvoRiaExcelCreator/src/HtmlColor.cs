using System.Collections.Generic;
using NPOI.HSSF.UserModel;
using NPOI.HSSF.Util;
using NPOI.SS.UserModel;

namespace JalvoRia.ExcelCreator.Html
{
	/// <summary>
	/// Excel の色を HTML と同じ 0xRRGGBB の値にするクラス
	/// </summary>
	internal static class HtmlColor
	{
		/// <summary>自動 (指定なし) の色</summary>
		public const int Auto = -1;

		private static readonly Dictionary<int, HSSFColor> indexHash = HSSFColor.GetIndexHash();

		/// <summary>
		/// 色を 0xRRGGBB で返す
		/// </summary>
		/// <param name="workbook">ブック (.xls ではパレットを引く)</param>
		/// <param name="index">色番号</param>
		/// <param name="color">.xlsx の色 (なければ null)</param>
		/// <returns>0xRRGGBB、自動の場合は Auto</returns>
		public static int ToRgb(IWorkbook workbook, short index, IColor color)
		{
			ExtendedColor extended = color as ExtendedColor;
			if (extended != null && !extended.IsAuto && !extended.IsIndexed && extended.RGB != null)
				return ToInt(extended.RGBWithTint);
			if (extended != null && extended.IsIndexed)
				index = extended.Index;

			// 64 と 0x7FFF は自動の色
			if (index == HSSFColor.Automatic.Index || index == (int)xlColor.Auto || index == 0)
				return Auto;

			HSSFWorkbook hssf = workbook as HSSFWorkbook;
			HSSFColor palette = hssf != null ? hssf.GetCustomPalette().GetColor(index) : null;
			if (palette == null)
				indexHash.TryGetValue(index, out palette);
			return palette != null ? ToInt(palette.RGB) : Auto;
		}

		private static int ToInt(byte[] rgb)
		{
			return (rgb[rgb.Length - 3] << 16) | (rgb[rgb.Length - 2] << 8) | rgb[rgb.Length - 1];
		}
	}
}
