// Stand-in for the GemBox.Spreadsheet library (a commercial library not served by NuGet here), not the
// real library: only the members that RenreVan's Excel output calls. The workbook is kept in memory and
// SaveXls hands it on to NPOI's HSSF, which writes a real .xls file with the values, fonts, fills and
// pictures.
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;

namespace GemBox.Spreadsheet
{
    /// <summary>
    /// Takes the key the caller was given for the library; the stand-in has no licensing of its own.
    /// </summary>
    public static class SpreadsheetInfo
    {
        public static void SetLicense(string key) { }
    }

    /// <summary>
    /// A workbook of worksheets, written as an Excel 97-2003 (.xls) file by SaveXls.
    /// </summary>
    public class ExcelFile
    {
        public ExcelWorksheetCollection Worksheets { get; } = new ExcelWorksheetCollection();
        /// <summary>
        /// Kept for callers; the stand-in sets no limit on the cells a style covers.
        /// </summary>
        public int GroupMethodsAffectedCellsLimit { get; set; }

        /// <summary>
        /// Writes every worksheet into a new HSSF workbook and saves it to the stream, which stays open.
        /// </summary>
        public void SaveXls(Stream stream)
        {
            HSSFWorkbook book = new HSSFWorkbook();
            Dictionary<CellStyle, ICellStyle> styles = new Dictionary<CellStyle, ICellStyle>();
            foreach (ExcelWorksheet sheet in Worksheets.Items)
                sheet.Write(book, styles);
            book.Write(stream);
        }
    }

    public class ExcelWorksheetCollection
    {
        internal readonly List<ExcelWorksheet> Items = new List<ExcelWorksheet>();
        public int Count { get { return Items.Count; } }
        public ExcelWorksheet Add(string name)
        {
            ExcelWorksheet sheet = new ExcelWorksheet(name);
            Items.Add(sheet);
            return sheet;
        }
    }

    /// <summary>
    /// One sheet. Row heights are in twips, column widths in 1/256 of a character; a column of the
    /// default 2048 units is taken as 64 pixels and a pixel as 15 twips when pictures are placed.
    /// </summary>
    public class ExcelWorksheet
    {
        internal readonly string Name;
        internal readonly Dictionary<long, ExcelCell> CellMap = new Dictionary<long, ExcelCell>();

        internal ExcelWorksheet(string name)
        {
            Name = name;
            Cells = new CellRange(this, 0, 0, 65535, 255);
            Rows = new RowCollection();
            Columns = new ColumnCollection(this);
        }

        public CellRange Cells { get; }
        public RowCollection Rows { get; }
        public ColumnCollection Columns { get; }
        public int DefaultColumnWidth { get; set; } = 2048;
        public PictureCollection Pictures { get; } = new PictureCollection();

        internal ExcelCell GetCell(int row, int column)
        {
            ExcelCell cell;
            if (!CellMap.TryGetValue(((long)row << 16) | (uint)column, out cell))
                CellMap[((long)row << 16) | (uint)column] = cell = new ExcelCell();
            return cell;
        }

        internal void Write(HSSFWorkbook book, Dictionary<CellStyle, ICellStyle> styles)
        {
            ISheet sheet = book.CreateSheet(Name);
            sheet.DefaultColumnWidth = DefaultColumnWidth / 256;
            foreach (KeyValuePair<int, ExcelColumn> column in Columns.Items)
                sheet.SetColumnWidth(column.Key, column.Value.Width);
            foreach (KeyValuePair<int, ExcelRow> row in Rows.Items)
                (sheet.GetRow(row.Key) ?? sheet.CreateRow(row.Key)).Height = (short)row.Value.Height;
            foreach (KeyValuePair<long, ExcelCell> entry in CellMap)
            {
                IRow row = sheet.GetRow((int)(entry.Key >> 16)) ?? sheet.CreateRow((int)(entry.Key >> 16));
                ICell cell = row.CreateCell((int)(entry.Key & 0xFFFF));
                if (entry.Value.Value != null)
                    cell.SetCellValue(entry.Value.Value.ToString());
                if (entry.Value.HasStyle)
                    cell.CellStyle = entry.Value.Style.ToHssf(book, styles);
            }
            if (Pictures.Items.Count == 0) return;
            IDrawing drawing = sheet.CreateDrawingPatriarch();
            foreach (KeyValuePair<Image, Rectangle> picture in Pictures.Items)
            {
                MemoryStream png = new MemoryStream();
                picture.Key.Save(png, ImageFormat.Png);
                int col1, dx1, row1, dy1, col2, dx2, row2, dy2;
                ColumnAt(picture.Value.Left, out col1, out dx1);
                ColumnAt(picture.Value.Right, out col2, out dx2);
                RowAt(picture.Value.Top, out row1, out dy1);
                RowAt(picture.Value.Bottom, out row2, out dy2);
                drawing.CreatePicture(new HSSFClientAnchor(dx1, dy1, dx2, dy2, col1, row1, col2, row2),
                    book.AddPicture(png.ToArray(), PictureType.PNG));
            }
        }

        // A pixel offset from the sheet's left edge as a column and a 0-1023 offset within it.
        private void ColumnAt(int pixels, out int column, out int offset)
        {
            column = 0;
            while (pixels >= Columns[column].Width / 32)
                pixels -= Columns[column++].Width / 32;
            offset = pixels * 1024 / (Columns[column].Width / 32);
        }

        // A pixel offset from the sheet's top edge as a row and a 0-255 offset within it.
        private void RowAt(int pixels, out int row, out int offset)
        {
            row = 0;
            while (pixels >= Rows[row].Height / 15)
                pixels -= Rows[row++].Height / 15;
            offset = pixels * 256 / (Rows[row].Height / 15);
        }
    }

    /// <summary>
    /// A rectangle of cells; setting Style gives every cell in it that style.
    /// </summary>
    public class AbstractRange
    {
        internal readonly ExcelWorksheet Sheet;
        internal readonly int Top, Left, Bottom, Right;

        internal AbstractRange(ExcelWorksheet sheet, int top, int left, int bottom, int right)
        {
            Sheet = sheet; Top = top; Left = left; Bottom = bottom; Right = right;
        }

        public CellStyle Style
        {
            get { return Sheet.GetCell(Top, Left).Style; }
            set
            {
                for (int row = Top; row <= Bottom; row++)
                    for (int column = Left; column <= Right; column++)
                        Sheet.GetCell(row, column).Style = value;
            }
        }
    }

    public class CellRange : AbstractRange
    {
        internal CellRange(ExcelWorksheet sheet, int top, int left, int bottom, int right) : base(sheet, top, left, bottom, right) { }
        public ExcelCell this[int row, int column] { get { return Sheet.GetCell(row, column); } }
        public AbstractRange GetSubrangeAbsolute(int top, int left, int bottom, int right)
        {
            return new CellRange(Sheet, top, left, bottom, right);
        }
    }

    public class ExcelCell
    {
        private CellStyle m_Style;
        public object Value { get; set; }
        public CellStyle Style
        {
            get { return m_Style ?? (m_Style = new CellStyle()); }
            set { m_Style = value; }
        }
        internal bool HasStyle { get { return m_Style != null; } }
    }

    public class RowCollection
    {
        internal readonly SortedDictionary<int, ExcelRow> Items = new SortedDictionary<int, ExcelRow>();
        public ExcelRow this[int i]
        {
            get
            {
                ExcelRow row;
                if (!Items.TryGetValue(i, out row)) Items[i] = row = new ExcelRow();
                return row;
            }
        }
    }

    public class ColumnCollection
    {
        private readonly ExcelWorksheet m_Sheet;
        internal readonly SortedDictionary<int, ExcelColumn> Items = new SortedDictionary<int, ExcelColumn>();
        internal ColumnCollection(ExcelWorksheet sheet) { m_Sheet = sheet; }
        public ExcelColumn this[int i]
        {
            get
            {
                ExcelColumn column;
                if (!Items.TryGetValue(i, out column)) Items[i] = column = new ExcelColumn { Width = m_Sheet.DefaultColumnWidth };
                return column;
            }
        }
    }

    /// <summary>Height in twips; 255 is Excel's standard row.</summary>
    public class ExcelRow { public int Height { get; set; } = 255; }
    /// <summary>Width in 1/256 of a character.</summary>
    public class ExcelColumn { public int Width { get; set; } }

    /// <summary>
    /// Pictures with their place on the sheet in pixels.
    /// </summary>
    public class PictureCollection
    {
        internal readonly List<KeyValuePair<Image, Rectangle>> Items = new List<KeyValuePair<Image, Rectangle>>();
        public void Add(Image image, Rectangle position) { Items.Add(new KeyValuePair<Image, Rectangle>(image, position)); }
    }

    public class CellStyle
    {
        public ExcelFont Font { get; } = new ExcelFont();
        public FillPattern FillPattern { get; } = new FillPattern();

        // One HSSF style per CellStyle object, since a range shares the object it was given.
        internal ICellStyle ToHssf(HSSFWorkbook book, Dictionary<CellStyle, ICellStyle> styles)
        {
            ICellStyle style;
            if (styles.TryGetValue(this, out style)) return style;
            IFont font = book.CreateFont();
            font.Boldweight = (short)Font.Weight;
            font.FontHeight = Font.Size;
            font.FontName = Font.Name;
            font.IsItalic = Font.Italic;
            font.Color = ColorIndex(book, Font.Color);
            style = book.CreateCellStyle();
            style.SetFont(font);
            if (FillPattern.IsSolid)
            {
                style.FillForegroundColor = ColorIndex(book, FillPattern.Color);
                style.FillPattern = NPOI.SS.UserModel.FillPattern.SolidForeground;
            }
            return styles[this] = style;
        }

        private static short ColorIndex(HSSFWorkbook book, Color color)
        {
            return book.GetCustomPalette().FindSimilarColor(color.R, color.G, color.B).Indexed;
        }
    }

    /// <summary>
    /// Weight 400 is normal and 700 bold; Size is in twentieths of a point.
    /// </summary>
    public class ExcelFont
    {
        public int Weight { get; set; } = 400;
        public int Size { get; set; } = 200;
        public string Name { get; set; } = "Arial";
        public bool Italic { get; set; }
        public Color Color { get; set; } = Color.Black;
    }

    public class FillPattern
    {
        internal bool IsSolid;
        internal Color Color;
        public void SetSolid(Color color) { IsSolid = true; Color = color; }
    }
}
