// Stand-in for the ComponentOne FlexGrid model (C1.Win.C1FlexGrid: CellStyle, Row, Column, their collections, CellRange,
// the event args), written from the callers in 002_BelroVan. The grid control itself is in C1FlexGrid.cs.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;

namespace C1.Win.C1FlexGrid
{
    /// <summary>Look of a cell; a null property falls back to the style it is based on.</summary>
    public class CellStyle
    {
        internal CellStyle _base;
        internal C1FlexGridBase _grid;
        Color? _back, _fore; Font _font; TextAlignEnum? _align; ImageAlignEnum? _imgAlign; bool? _wrap; string _format;
        TextEffectEnum? _effect; Type _dataType;

        public CellStyle(string name) { Name = name; }
        internal CellStyle(string name, CellStyle basedOn, C1FlexGridBase grid) { Name = name; _base = basedOn; _grid = grid; }

        public string Name { get; set; }
        public Color BackColor { get { return _back ?? (_base != null ? _base.BackColor : _grid?.BackColor ?? SystemColors.Window); } set { _back = value; Changed(); } }
        public Color ForeColor { get { return _fore ?? (_base != null ? _base.ForeColor : _grid?.ForeColor ?? SystemColors.WindowText); } set { _fore = value; Changed(); } }
        public Font Font { get { return _font ?? _base?.Font ?? _grid?.Font ?? System.Windows.Forms.Control.DefaultFont; } set { _font = value; Changed(); } }
        public TextAlignEnum TextAlign { get { return _align ?? (_base != null ? _base.TextAlign : TextAlignEnum.GeneralCenter); } set { _align = value; Changed(); } }
        public ImageAlignEnum ImageAlign { get { return _imgAlign ?? (_base != null ? _base.ImageAlign : ImageAlignEnum.LeftCenter); } set { _imgAlign = value; Changed(); } }
        public bool WordWrap { get { return _wrap ?? (_base != null && _base.WordWrap); } set { _wrap = value; Changed(); } }
        public string Format { get { return _format ?? _base?.Format ?? ""; } set { _format = value; Changed(); } }
        public TextEffectEnum TextEffect { get { return _effect ?? (_base != null ? _base.TextEffect : TextEffectEnum.Flat); } set { _effect = value; Changed(); } }
        public Type DataType { get { return _dataType ?? _base?.DataType; } set { _dataType = value; Changed(); } }

        void Changed() { _grid?.Invalidate(); }
    }

    public class CellStyleCollection : IEnumerable
    {
        readonly C1FlexGridBase _grid;
        readonly Dictionary<string, CellStyle> _styles = new Dictionary<string, CellStyle>(StringComparer.OrdinalIgnoreCase);

        internal CellStyleCollection(C1FlexGridBase grid)
        {
            _grid = grid;
            // Only these eight built-in styles exist here; the real collection also holds others,
            // such as the subtotal, grand-total and editor styles, so looking those up by name
            // gives null in this stub.
            Normal = Make("Normal", null);
            Fixed = Make("Fixed", Normal); Fixed.BackColor = SystemColors.Control; Fixed.ForeColor = SystemColors.ControlText;
            Alternate = Make("Alternate", Normal);
            Highlight = Make("Highlight", Normal); Highlight.BackColor = SystemColors.Highlight; Highlight.ForeColor = SystemColors.HighlightText;
            Focus = Make("Focus", Normal);
            Search = Make("Search", Highlight);
            Frozen = Make("Frozen", Normal);
            EmptyArea = Make("EmptyArea", Normal); EmptyArea.BackColor = SystemColors.AppWorkspace;
        }
        CellStyle Make(string name, CellStyle basedOn) { var s = new CellStyle(name, basedOn, _grid); _styles[name] = s; return s; }

        public CellStyle Normal { get; }
        public CellStyle Fixed { get; }
        public CellStyle Alternate { get; }
        public CellStyle Highlight { get; }
        public CellStyle Focus { get; }
        public CellStyle Search { get; }
        public CellStyle Frozen { get; }
        public CellStyle EmptyArea { get; }

        public CellStyle Add(string name) { return Add(name, Normal); }
        public CellStyle Add(string name, CellStyle basedOn) { CellStyle s; if (_styles.TryGetValue(name, out s)) return s; return Make(name, basedOn); }
        public CellStyle this[string name] { get { CellStyle s; return _styles.TryGetValue(name, out s) ? s : null; } }
        public bool Contains(string name) { return _styles.ContainsKey(name); }
        public int Count { get { return _styles.Count; } }
        public IEnumerator GetEnumerator() { return _styles.Values.GetEnumerator(); }
    }

    /// <summary>Things rows and columns share.</summary>
    public abstract class RowCol
    {
        internal C1FlexGridBase _grid;
        internal CellStyle _style;
        bool _visible = true;
        public abstract int Index { get; }
        public bool Visible { get { return _visible; } set { _visible = value; _grid?.LayoutChanged(); } }
        public bool AllowEditing { get; set; } = true;
        public bool AllowMerging { get; set; }
        public object UserData { get; set; }
        public CellStyle Style { get { return _style; } set { _style = value; _grid?.Invalidate(); } }
        public CellStyle StyleNew { get { if (_style == null) _style = new CellStyle(null, _grid?.Styles.Normal, _grid); return _style; } }
        /// <summary>
        /// Reading StyleDisplay here goes through StyleNew, so it creates and keeps a custom style
        /// on the row or column and Style stops being null; in the real control it only reports the
        /// effective style.
        /// </summary>
        public CellStyle StyleDisplay { get { return StyleNew; } }
        public TextAlignEnum TextAlign { get { return StyleNew.TextAlign; } set { StyleNew.TextAlign = value; } }
        public string Format { get { return StyleNew.Format; } set { StyleNew.Format = value; } }
        public Type DataType { get; set; }
        internal CellStyle _fixedStyle;
        public CellStyle StyleFixed { get { return _fixedStyle; } set { _fixedStyle = value; _grid?.Invalidate(); } }
        internal CellStyle StyleFixedNew { get { if (_fixedStyle == null) _fixedStyle = new CellStyle(null, _grid?.Styles.Fixed, _grid); return _fixedStyle; } }
        /// <summary>
        /// As with StyleDisplay, reading this creates and keeps a fixed style on the row or column.
        /// </summary>
        public CellStyle StyleFixedDisplay { get { return StyleFixedNew; } }
        public TextAlignEnum TextAlignFixed { get { return StyleFixedNew.TextAlign; } set { StyleFixedNew.TextAlign = value; } }
    }

    public class Row : RowCol
    {
        int _height = -1;
        internal readonly Dictionary<Column, CellInfo> Cells = new Dictionary<Column, CellInfo>();
        internal object _item;
        public Row() { }
        public override int Index { get { return _grid == null ? -1 : _grid.Rows.IndexOf(this); } }
        public int Height { get { return _height; } set { _height = value; _grid?.LayoutChanged(); } }
        public int HeightDisplay { get { return _height < 0 ? (_grid?.Rows.DefaultSize ?? 17) : _height; } set { Height = value; } }
        public bool Selected
        {
            get { return _grid != null && _grid.IsRowSelected(Index); }
            set { _selected = value; _grid?.Invalidate(); }
        }
        internal bool _selected;
        public object DataSource { get { return _item; } }
        /// <summary>Index of the row's item in the bound list, -1 for fixed or unbound rows.</summary>
        public int DataIndex { get { return _item == null ? -1 : _grid.DataIndexOf(_item); } }
        public void Clear(ClearFlags flags) { int r = Index; _grid.Clear(flags, r, 0, r, _grid.Cols.Count - 1); }
        public object this[int col] { get { return _grid.GetData(Index, col); } set { _grid.SetData(Index, col, value); } }
        public object this[string colName] { get { return _grid.GetData(Index, colName); } set { _grid.SetData(Index, colName, value); } }
    }

    public class Column : RowCol
    {
        int _width = -1;
        string _name;
        public Column() { }
        public override int Index { get { return _grid == null ? -1 : _grid.Cols.IndexOf(this); } }
        public string Name { get { return _name ?? ""; } set { _name = value; } }
        public int Width { get { return _width; } set { _width = value; _grid?.LayoutChanged(); } }
        /// <summary>
        /// This is internal here, whereas the real Column exposes WidthDisplay publicly.
        /// </summary>
        internal int WidthDisplay { get { return _width < 0 ? (_grid?.Cols.DefaultSize ?? 75) : _width; } }
        public string Caption
        {
            get { return _grid != null && _grid.Rows.Fixed > 0 ? Convert.ToString(_grid.GetData(0, Index)) : _caption; }
            set { _caption = value; if (_grid != null && _grid.Rows.Fixed > 0) _grid.SetData(0, Index, value); }
        }
        internal string _caption;
        /// <summary>Keys are the stored values, values what the cell shows; the editor offers the values.</summary>
        public IDictionary DataMap { get; set; }
        public string ComboList { get; set; }
        public bool AllowSorting { get; set; } = true;
        public ImageAlignEnum ImageAlign { get { return StyleNew.ImageAlign; } set { StyleNew.ImageAlign = value; } }
        internal System.ComponentModel.PropertyDescriptor _pd;
    }

    internal class CellInfo
    {
        public object Data;
        public CellStyle Style;
        public Image Image;
        public CheckEnum Check;
        public object UserData;
    }

    public abstract class RowColCollection<T> : IEnumerable where T : RowCol, new()
    {
        internal readonly List<T> _items = new List<T>();
        internal readonly C1FlexGridBase _grid;
        int _fixed = 1;
        internal RowColCollection(C1FlexGridBase grid) { _grid = grid; }

        /// <summary>The number of rows or columns; a count the code sets is the layout's (a missing layout then grows no more).</summary>
        public int Count
        {
            get { return _items.Count; }
            set { _countSet = true; SetCount(value); }
        }
        internal bool _countSet;
        internal void SetCount(int value)
        {
            {
                if (value < 0) value = 0;
                while (_items.Count > value) _items.RemoveAt(_items.Count - 1);
                while (_items.Count < value) _items.Add(New());
                _grid.LayoutChanged();
            }
        }
        public int Fixed { get { return _fixed; } set { _fixed = value; if (Count < value) SetCount(value); _grid.LayoutChanged(); } }
        public int Frozen { get; set; }
        public int DefaultSize { get; set; }
        public int MinSize { get; set; }
        public T this[int index] { get { Need(index); return _items[index]; } }
        internal virtual void Need(int index) { }
        public int IndexOf(T item) { return _items.IndexOf(item); }
        T New() { var t = new T(); t._grid = _grid; return t; }
        public T Add() { var t = New(); _items.Add(t); _grid.LayoutChanged(); return t; }
        public T Insert(int index) { var t = New(); _items.Insert(index, t); _grid.LayoutChanged(); return t; }
        public void Remove(int index) { _items.RemoveAt(index); _grid.LayoutChanged(); }
        public void Remove(T item) { _items.Remove(item); _grid.LayoutChanged(); }
        public void RemoveRange(int index, int count) { _items.RemoveRange(index, count); _grid.LayoutChanged(); }
        public void Clear() { _items.RemoveRange(Math.Min(_fixed, _items.Count), Math.Max(0, _items.Count - _fixed)); _grid.LayoutChanged(); }
        public IEnumerator GetEnumerator() { return _items.GetEnumerator(); }
        internal void Reset(IEnumerable<T> items) { _items.Clear(); foreach (var t in items) { t._grid = _grid; _items.Add(t); } }
    }

    public class RowCollection : RowColCollection<Row>
    {
        internal RowCollection(C1FlexGridBase grid) : base(grid) { DefaultSize = 17; }
        /// <summary>The rows the user selected (ListBox mode) or the cursor row.</summary>
        public List<Row> Selected { get { return _items.FindAll(r => r.Index >= Fixed && r.Selected); } }
    }

    public class ColumnCollection : RowColCollection<Column>
    {
        internal ColumnCollection(C1FlexGridBase grid) : base(grid) { DefaultSize = 75; }
        /// <summary>Where the layout is missing, the columns the code indexes are the layout's.</summary>
        internal override void Need(int index) { _grid.LayoutCols(index + 1); }
        public Column this[string name] { get { return _items.Find(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase)); } }
        public int IndexOf(string name) { var c = this[name]; return c == null ? -1 : c.Index; }
        public bool Contains(string name) { return this[name] != null; }
    }

    /// <summary>A block of cells r1..r2 by c1..c2 of one grid.</summary>
    public struct CellRange
    {
        internal C1FlexGridBase _grid;
        public int r1, c1, r2, c2;
        internal CellRange(C1FlexGridBase grid, int row1, int col1, int row2, int col2) { _grid = grid; r1 = row1; c1 = col1; r2 = row2; c2 = col2; }
        internal int TopRow { get { return Math.Min(r1, r2); } }
        internal int BottomRow { get { return Math.Max(r1, r2); } }
        internal int LeftCol { get { return Math.Min(c1, c2); } }
        internal int RightCol { get { return Math.Max(c1, c2); } }
        internal bool IsSingleCell { get { return r1 == r2 && c1 == c2; } }
        public bool Contains(int row, int col) { return row >= TopRow && row <= BottomRow && col >= LeftCol && col <= RightCol; }

        IEnumerable<CellInfo> Cells()
        {
            for (int r = TopRow; r <= BottomRow; r++)
                for (int c = LeftCol; c <= RightCol; c++)
                    yield return _grid.Cell(r, c, true);
        }
        /// <summary>The style of the first cell; setting it sets every cell.</summary>
        public CellStyle Style
        {
            get { return _grid.Cell(TopRow, LeftCol, false)?.Style; }
            set { foreach (var ci in Cells()) ci.Style = value; _grid.Invalidate(); }
        }
        /// <summary>A style of its own for the range, made on first use.</summary>
        public CellStyle StyleNew
        {
            get
            {
                var s = Style;
                if (s == null || s.Name != null)
                {
                    var own = new CellStyle(null, s ?? (TopRow < _grid.Rows.Fixed ? _grid.Styles.Fixed : _grid.Styles.Normal), _grid);
                    Style = own; s = own;
                }
                return s;
            }
        }
        public object Data
        {
            get { return _grid.GetData(TopRow, LeftCol); }
            set { for (int r = TopRow; r <= BottomRow; r++) for (int c = LeftCol; c <= RightCol; c++) _grid.SetData(r, c, value); }
        }
        public object UserData
        {
            get { return _grid.Cell(TopRow, LeftCol, false)?.UserData; }
            set { foreach (var ci in Cells()) ci.UserData = value; }
        }
        public Image Image
        {
            get { return _grid.Cell(TopRow, LeftCol, false)?.Image; }
            set { foreach (var ci in Cells()) ci.Image = value; _grid.Invalidate(); }
        }
        public CheckEnum Checkbox
        {
            get { return _grid.GetCellCheck(TopRow, LeftCol); }
            set { for (int r = TopRow; r <= BottomRow; r++) for (int c = LeftCol; c <= RightCol; c++) _grid.SetCellCheck(r, c, value); }
        }
        /// <summary>The shown text of the cells, tab between columns, CR between rows.</summary>
        public string Clip
        {
            // Clip only has a getter here; the real Clip can also be set, which splits the text
            // into the cells of the range.
            get
            {
                var sb = new System.Text.StringBuilder();
                for (int r = TopRow; r <= BottomRow; r++)
                {
                    if (r > TopRow) sb.Append('\r');
                    for (int c = LeftCol; c <= RightCol; c++) { if (c > LeftCol) sb.Append('\t'); sb.Append(_grid.GetDataDisplay(r, c)); }
                }
                return sb.ToString();
            }
        }
        public void Clear(ClearFlags flags) { _grid.Clear(flags, this); }
    }

    public class HitTestInfo
    {
        internal HitTestInfo(int row, int col, HitTestTypeEnum type, int x, int y) { Row = row; Column = col; Type = type; X = x; Y = y; }
        public int Row { get; }
        public int Column { get; }
        public int Col { get { return Column; } }
        public HitTestTypeEnum Type { get; }
        public int X { get; }
        public int Y { get; }
    }

    public class GridTree
    {
        internal GridTree() { }
        public Color LineColor { get; set; } = Color.Gray;
        public Image NodeImageCollapsed { get; set; }
        public Image NodeImageExpanded { get; set; }
        public int Column { get; set; } = -1;
    }

    public class RowColEventArgs : EventArgs
    {
        public RowColEventArgs(int row, int col) { Row = row; Col = col; }
        public int Row { get; }
        public int Col { get; }
        public bool Cancel { get; set; }
    }

    public class ValidateEditEventArgs : RowColEventArgs
    {
        public ValidateEditEventArgs(int row, int col, CheckEnum checkbox) : base(row, col) { Checkbox = checkbox; }
        public CheckEnum Checkbox { get; }
    }

    public class KeyPressEditEventArgs : System.Windows.Forms.KeyPressEventArgs
    {
        public KeyPressEditEventArgs(int row, int col, char keyChar) : base(keyChar) { Row = row; Col = col; }
        public int Row { get; }
        public int Col { get; }
    }

    public class RangeEventArgs : EventArgs
    {
        public RangeEventArgs(CellRange oldRange, CellRange newRange) { OldRange = oldRange; NewRange = newRange; }
        public CellRange OldRange { get; }
        public CellRange NewRange { get; }
        public bool Cancel { get; set; }
    }

    public class SortColEventArgs : EventArgs
    {
        public SortColEventArgs(int col, SortFlags order) { Col = col; Order = order; }
        public int Col { get; }
        public SortFlags Order { get; set; }
        public bool Cancel { get; set; }
        public bool Handled { get; set; }
    }

    public delegate void RowColEventHandler(object sender, RowColEventArgs e);
    public delegate void ValidateEditEventHandler(object sender, ValidateEditEventArgs e);
    public delegate void KeyPressEditEventHandler(object sender, KeyPressEditEventArgs e);
    public delegate void RangeEventHandler(object sender, RangeEventArgs e);
    public delegate void SortColEventHandler(object sender, SortColEventArgs e);
}
