// Stand-in for the GemBox.Spreadsheet library (not served by NuGet here): only the members that
// RenreVan's Excel output calls. SKELETON - to be filled in.
using System.Drawing;
using System.IO;

namespace GemBox.Spreadsheet
{
    public static class SpreadsheetInfo { public static void SetLicense(string key) { } }
    public class ExcelFile
    {
        public ExcelWorksheetCollection Worksheets { get; } = new ExcelWorksheetCollection();
        public int GroupMethodsAffectedCellsLimit { get; set; }
        public void SaveXls(Stream stream) { }
    }
    public class ExcelWorksheetCollection
    {
        public int Count { get { return 0; } }
        public ExcelWorksheet Add(string name) { return new ExcelWorksheet(); }
    }
    public class ExcelWorksheet
    {
        public CellRange Cells { get; } = new CellRange();
        public RowCollection Rows { get; } = new RowCollection();
        public ColumnCollection Columns { get; } = new ColumnCollection();
        public int DefaultColumnWidth { get; set; }
        public PictureCollection Pictures { get; } = new PictureCollection();
    }
    public class AbstractRange { public CellStyle Style { get; set; } }
    public class CellRange : AbstractRange
    {
        public ExcelCell this[int row, int column] { get { return new ExcelCell(); } }
        public AbstractRange GetSubrangeAbsolute(int top, int left, int bottom, int right) { return null; }
    }
    public class ExcelCell { public object Value { get; set; } public CellStyle Style { get; set; } = new CellStyle(); }
    public class RowCollection { public ExcelRow this[int i] { get { return new ExcelRow(); } } }
    public class ColumnCollection { public ExcelColumn this[int i] { get { return new ExcelColumn(); } } }
    public class ExcelRow { public int Height { get; set; } }
    public class ExcelColumn { public int Width { get; set; } }
    public class PictureCollection { public void Add(Image image, Rectangle position) { } }
    public class CellStyle
    {
        public ExcelFont Font { get; } = new ExcelFont();
        public FillPattern FillPattern { get; } = new FillPattern();
    }
    public class ExcelFont { public int Weight; public int Size; public string Name; public bool Italic; public Color Color; }
    public class FillPattern { public void SetSolid(Color c) { } }
}
