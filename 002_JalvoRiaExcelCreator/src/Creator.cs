// Signature map of the workbook library, checked by compiling both VB programs and PdfCreator.cs against it.
// Bodies are the work: each member gets its real behaviour over NPOI (and PDFsharp for PDF). Enum values are suggestions.
using System;
using System.ComponentModel;
using System.IO;

namespace JalvoRia.ExcelCreator
{
    public enum ExcelFileType { xls = 0, XlsFile = 0, XlsType = 0, EXCEL97 = 0, xlsx = 1, XlsxFile = 1, XlsxType = 1, EXCEL2007 = 1 }
    public enum xlsVersion { ver97 = 0, ver2000 = 1, ver2002 = 2, ver2003 = 3 }
    public enum MaxEndPoint { Default = 0, MaxPoint = 0, Cell = 1, Type_Row = 2, Type_Column = 3 }
    public enum ErrorNo { NoError = 0, OK = 0, InvalidFileName = 1, FileOpenError = 2 }
    [Flags] public enum FontStyle { Regular = 0, Normal = 0, Bold = 1, Italic = 2, Underline = 4, Strikeout = 8 }
    public enum BorderStyle { None = 0, Thin = 1, FixedSingle = 1, Medium = 2, Dashed = 3, Dotted = 4, Thick = 5, Double = 6, Hair = 7 }
    public enum HorizontalAlignment { General = 0, Left = 1, Center = 2, Right = 3 }
    public enum xlColor { Auto = 0x7FFF, xlColorAuto = 0x7FFF, Black = 8, White = 9, Red = 10 }
    public enum PageOrientation { Portrait = 0, Landscape = 1 }
    public enum PageCenter { None = 0, Horizontal = 1, Vertical = 2, Both = 3 }

    public struct XYPoint
    {
        public int X, Y;
        public XYPoint(int x, int y) { X = x; Y = y; }
        public static implicit operator System.Drawing.Point(XYPoint p) => new System.Drawing.Point(p.X, p.Y);
    }

    public sealed class PdfOptions { public string[] EmbedFonts { get; set; } }

    public sealed class CellAttr
    {
        public FontStyle FontStyle { get; set; }
        public xlColor FontColor { get; set; }
        public string Format { get; set; }
        public bool ShrinkToFit { get; set; }
        public bool WrapText { get; set; }
        public bool MergeCells { get; set; }
        public HorizontalAlignment HorizontalAlignment { get; set; }
        public void LineLeft(BorderStyle style, xlColor color) { }
        public void LineRight(BorderStyle style, xlColor color) { }
        public void LineTop(BorderStyle style, xlColor color) { }
        public void LineBottom(BorderStyle style, xlColor color) { }
        public void Box(int boxType = 0, int lineStyle = 0, int color = 0) { }
    }

    public sealed class CellRange
    {
        public string Str { get; set; }
        public int Long { get; set; }
        public object Value { get; set; }
        public double ColWidth { get; set; }
        public double RowHeight { get; set; }
        public bool Break { get; set; }
        public CellAttr Attr { get; } = new CellAttr();
        public void Clear(int mode) { }
    }

    public abstract class CreatorBase : Component
    {
        protected CreatorBase() { }
        protected CreatorBase(IContainer container) { container?.Add(this); }
        public string TemporaryPath { get; set; }
        public PdfOptions Pdf { get; } = new PdfOptions();
        public ErrorNo ErrorNo { get; }
        public int SheetNo { get; set; }
        public int SheetCount { get; }
        public string SheetName { get; set; }
        public int ActiveSheet { get; }
        public string SheetName2(int index) => null;
        public int SheetNo2(string name) => 0;
        public void AddSheet(int count, int index) { }
        public void DeleteSheet(int index, int count) { }
        public int CreateBook(string fileName, int sheetCount, xlsVersion version) => 0;
        public int OpenBook(string fileName, string templateName) => 0;
        public int OpenBookEmbed(string fileName, Stream template) => 0;
        public int ReadBook(string fileName) => 0;
        public void CloseBook(bool save) { }
        public void CloseBook(bool save, string pdfFileName, bool pdfFlag) { }
        public XYPoint GetMaxData(MaxEndPoint mode = MaxEndPoint.Default) => default;
        public CellRange Cell(string address) => new CellRange();
        public CellRange Cell(string address, int dx, int dy) => new CellRange();
        public CellRange Pos(int x, int y) => new CellRange();
        public CellRange Pos(int x1, int y1, int x2, int y2) => new CellRange();
        public bool VarCheck(string name) => false;
    }

    public class Creator : CreatorBase
    {
        public Creator() { }
        public Creator(IContainer container) : base(container) { }
        public ExcelFileType ExcelFileType { get; set; }
        public bool ChangeRefSheetAddressMode { get; set; }
    }
}

namespace JalvoRia.ExcelCreator.Xls
{
    using JalvoRia.ExcelCreator;
    public class XlsCreator : CreatorBase
    {
        public XlsCreator() { }
        public XlsCreator(IContainer container) : base(container) { }
        public PageCenter Center { get; set; }
        public int OpenBookEx(string fileName, string templateName, ref object bookId) => 0;
        public int OpenBookEmbedEx(string fileName, Stream template, ref object bookId) => 0;
        public int ReadBookEx(string fileName, ref object bookId) => 0;
        public void SelectBook(object bookId) { }
        public void CloseBookEx(bool save, object bookId) { }
        public void CloseBookEx(bool save, object bookId, string pdfFileName, bool pdfFlag) { }
        public void CopySheet(int source, int dest, string newName) { }
        public void RowDelete(int row, int count = 1) { }
        public void RowInsert(int row, int count) { }
        public void RowCopy(int source, int dest) { }
        public void ColumnDelete(int column, int count = 1) { }
        public void PrintArea(int x1, int y1, int x2, int y2) { }
        public void Size(PageOrientation orientation, int scale, System.Drawing.Printing.PaperKind paper) { }
        public void Margin(double left, double right, double top, double bottom, double header, double footer) { }
    }
}

namespace JalvoRia.ExcelCreator.Shared { public static class SharedInfo { } }
namespace JalvoRia.ExcelCreator.Core { public static class CoreInfo { } }
namespace JalvoRia.VariableList { public static class VariableListInfo { } }
namespace ExcelCreator { public static class LegacyNamespace { } }
namespace ExcelCreator.Xls { public static class Creator { } }
namespace ExcelCreator { public static class XlsCreator { } }

