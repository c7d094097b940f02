// Stand-in for the ComponentOne FlexGrid control (C1.Win.C1FlexGrid.C1FlexGrid), written from the callers in 002_BelroVan.
// A painted WinForms grid: it holds rows, columns, cells and styles, binds to a DataTable/DataView/list set as DataSource,
// keeps the cursor and the selection, edits a cell in a TextBox/ComboBox and raises the events the forms handle.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;

namespace C1.Win.C1FlexGrid.Util.BaseControls
{
    /// <summary>A control with its own scroll bars; the grid scrolls by whole rows and columns.</summary>
    public class ScrollableControl : Control
    {
        internal readonly HScrollBar _hBar = new HScrollBar();
        internal readonly VScrollBar _vBar = new VScrollBar();
        ScrollBars _scrollBars = ScrollBars.Both;

        public ScrollableControl()
        {
            _hBar.Visible = false; _vBar.Visible = false;
            _hBar.Dock = DockStyle.Bottom; _vBar.Dock = DockStyle.Right;
            Controls.Add(_vBar); Controls.Add(_hBar);
        }
        public ScrollBars ScrollBars { get { return _scrollBars; } set { _scrollBars = value; OnScrollBarsChanged(); } }
        internal virtual void OnScrollBarsChanged() { }
        internal Rectangle DataArea
        {
            get
            {
                var r = ClientRectangle;
                if (_vBar.Visible) r.Width -= _vBar.Width;
                if (_hBar.Visible) r.Height -= _hBar.Height;
                return r;
            }
        }
    }
}

namespace C1.Win.C1FlexGrid
{
    public class C1FlexGridBase : Util.BaseControls.ScrollableControl, ISupportInitialize
    {
        readonly RowCollection _rows;
        readonly ColumnCollection _cols;
        readonly CellStyleCollection _styles;
        int _row = -1, _col = -1, _rowSel = -1, _colSel = -1, _topRow, _leftCol, _updating;
        bool _initializing;
        SelectionModeEnum _selMode = SelectionModeEnum.Default;
        object _dataSource; string _dataMember = "";
        IList _list;
        Control _editor; int _editRow = -1, _editCol = -1; bool _finishing;

        public C1FlexGridBase()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint | ControlStyles.ResizeRedraw | ControlStyles.Selectable, true);
            BackColor = SystemColors.Window;
            _styles = new CellStyleCollection(this);
            _rows = new RowCollection(this);
            _cols = new ColumnCollection(this);
            _updating++;
            _rows.SetCount(50); _cols.SetCount(10);
            _updating--;
            _vBar.Scroll += (s, e) => ScrollTo(_rows.Fixed + e.NewValue, _leftCol, e);
            _hBar.Scroll += (s, e) => ScrollTo(_topRow, _cols.Fixed + e.NewValue, e);
            Tree = new GridTree();
        }

        // ---------- structure ----------
        public RowCollection Rows { get { return _rows; } }
        public ColumnCollection Cols { get { return _cols; } }
        public CellStyleCollection Styles { get { return _styles; } }
        public GridTree Tree { get; }
        /// <summary>Styles as the designer wrote them; any string is accepted and kept, the look is set in code.</summary>
        public string StyleInfo { get; set; } = "";
        /// <summary>"count,fixed,...,Columns:i{Width:n;Caption:"x";Visible:False;Style:"DataType:T;TextAlign:A;"}...". "" is a missing
        /// layout: no fixed column (as most of the program's layouts), and the columns the code indexes are made (see LayoutCols).</summary>
        public string ColumnInfo
        {
            get { return _columnInfo; }
            set { _columnInfo = value ?? ""; ApplyColumnInfo(_columnInfo); }
        }
        string _columnInfo = "";
        bool _layoutMissing;

        /// <summary>Where the layout is missing and the grid unbound, makes the columns up to count: the code indexes them, so the layout
        /// held them. A column count the code set, or a data source's, is kept.</summary>
        internal void LayoutCols(int count)
        {
            if (!_layoutMissing || _list != null || _cols._countSet || count <= _cols.Count) return;
            _cols.SetCount(count);
        }

        void ApplyColumnInfo(string info)
        {
            _layoutMissing = info.Length == 0;
            if (_layoutMissing) { _cols.Fixed = 0; return; }
            int colon = info.IndexOf("Columns:", StringComparison.Ordinal);
            var head = (colon >= 0 ? info.Substring(0, colon) : info).Split(',');
            int n;
            if (head.Length > 0 && int.TryParse(head[0], out n)) _cols.SetCount(n);
            if (head.Length > 1 && int.TryParse(head[1], out n)) _cols.Fixed = n;
            if (colon < 0) return;
            var body = info.Substring(colon + 8);
            int pos = 0;
            while (pos < body.Length)
            {
                int open = body.IndexOf('{', pos); if (open < 0) break;
                int idx; if (!int.TryParse(body.Substring(pos, open - pos).Trim('\t', ' '), out idx)) break;
                int close = open + 1, depth = 1; bool quoted = false;
                for (; close < body.Length && depth > 0; close++)
                {
                    char ch = body[close];
                    if (ch == '"') quoted = !quoted;
                    else if (!quoted && ch == '{') depth++;
                    else if (!quoted && ch == '}') depth--;
                }
                if (idx >= 0 && idx < _cols.Count) ApplyColumnProps(_cols[idx], body.Substring(open + 1, close - open - 2));
                pos = close;
            }
        }

        static IEnumerable<KeyValuePair<string, string>> Props(string s)
        {
            int i = 0;
            while (i < s.Length)
            {
                int c = s.IndexOf(':', i); if (c < 0) yield break;
                string key = s.Substring(i, c - i).Trim();
                int j = c + 1; string val;
                if (j < s.Length && s[j] == '"') { int e = s.IndexOf('"', j + 1); if (e < 0) e = s.Length; val = s.Substring(j + 1, e - j - 1); j = e + 1; }
                else { int e = s.IndexOf(';', j); if (e < 0) e = s.Length; val = s.Substring(j, e - j); j = e; }
                if (j < s.Length && s[j] == ';') j++;
                yield return new KeyValuePair<string, string>(key, val);
                i = j;
            }
        }

        static void ApplyColumnProps(Column col, string props)
        {
            foreach (var kv in Props(props))
            {
                int n; bool b;
                switch (kv.Key)
                {
                    case "Width": if (int.TryParse(kv.Value, out n)) col.Width = n; break;
                    case "Caption": col.Caption = kv.Value; break;
                    case "Name": col.Name = kv.Value; break;
                    case "Visible": if (bool.TryParse(kv.Value, out b)) col.Visible = b; break;
                    case "AllowEditing": if (bool.TryParse(kv.Value, out b)) col.AllowEditing = b; break;
                    case "Style":
                        foreach (var st in Props(kv.Value))
                        {
                            TextAlignEnum ta; ImageAlignEnum ia;
                            if (st.Key == "DataType") col.DataType = Type.GetType(st.Value, false);
                            else if (st.Key == "TextAlign" && Enum.TryParse(st.Value, out ta)) col.TextAlign = ta;
                            else if (st.Key == "ImageAlign" && Enum.TryParse(st.Value, out ia)) col.ImageAlign = ia;
                            else if (st.Key == "Format") col.Format = st.Value;
                        }
                        break;
                }
            }
        }

        // ---------- settings kept and honoured where the painting or editing uses them ----------
        public bool AllowEditing { get; set; } = true;
        public AllowSortingEnum AllowSorting { get; set; } = AllowSortingEnum.SingleColumn;
        /// <summary>
        /// AllowDragging, AllowResizing, AllowMerging, ShowCursor, DropMode, AutoResize, ShowSort
        /// and AllowAddNew are only stored in this stub and nothing reads them. So columns cannot
        /// be dragged or resized with the mouse, equal cells are never merged and no new-row
        /// template appears, all of which C1FlexGrid does when these are set.
        /// </summary>
        public AllowDraggingEnum AllowDragging { get; set; } = AllowDraggingEnum.Columns;
        public AllowResizingEnum AllowResizing { get; set; } = AllowResizingEnum.Columns;
        public AllowMergingEnum AllowMerging { get; set; }
        public bool ExtendLastCol { get { return _extendLastCol; } set { _extendLastCol = value; Invalidate(); } }
        bool _extendLastCol;
        public FocusRectEnum FocusRect { get; set; } = FocusRectEnum.Light;
        public HighLightEnum HighLight { get; set; } = HighLightEnum.Always;
        public KeyActionEnum KeyActionTab { get; set; }
        /// <summary>
        /// KeyActionEnter is an internal field in this stub and nothing assigns it, so it stays
        /// MoveDown; in C1FlexGrid it is a public property that callers can set.
        /// </summary>
        internal KeyActionEnum KeyActionEnter = KeyActionEnum.MoveDown;
        public ShowSortPositionEnum ShowSortPosition { get; set; }
        public bool ShowCursor { get; set; }
        public DropModeEnum DropMode { get; set; }
        public bool AutoResize { get; set; }
        public bool ShowSort { get; set; } = true;
        public bool AllowAddNew { get; set; }
        /// <summary>When true the Delete key removes the current row (from the bound list when bound).</summary>
        public bool AllowDelete { get; set; }
        public SelectionModeEnum SelectionMode { get { return _selMode; } set { _selMode = value; Invalidate(); } }
        internal override void OnScrollBarsChanged() { LayoutChanged(); }

        public void BeginInit() { _initializing = true; }
        public void EndInit() { _initializing = false; LayoutChanged(); }

        // ---------- data ----------
        internal CellInfo Cell(int row, int col, bool create)
        {
            // When the layout is missing and the grid is unbound, reaching a column past the end
            // adds columns in this stub (through LayoutCols); C1FlexGrid does not add columns when
            // a cell is read or written.
            if (create && col >= _cols.Count) LayoutCols(col + 1);
            if (row < 0 || col < 0 || row >= _rows.Count || col >= _cols.Count) { if (create) throw new IndexOutOfRangeException("Cell (" + row + ", " + col + ") is not in the grid."); return null; }
            var r = _rows[row]; var c = _cols[col]; CellInfo ci;
            if (!r.Cells.TryGetValue(c, out ci) && create) { ci = new CellInfo(); r.Cells[c] = ci; }
            return ci;
        }

        PropertyDescriptor Bound(int row, int col, out object item)
        {
            item = null;
            if (row < _rows.Fixed || row >= _rows.Count || col < 0 || col >= _cols.Count) return null;
            item = _rows[row]._item;
            return item == null ? null : _cols[col]._pd;
        }

        public object this[int row, int col] { get { return GetData(row, col); } set { SetData(row, col, value); } }
        public object this[int row, string colName] { get { return GetData(row, colName); } set { SetData(row, colName, value); } }

        public object GetData(int row, int col)
        {
            object item; var pd = Bound(row, col, out item);
            if (pd != null) return pd.GetValue(item);
            return Cell(row, col, false)?.Data;
        }
        public object GetData(int row, string colName) { return GetData(row, ColIndex(colName)); }

        int ColIndex(string colName)
        {
            int i = _cols.IndexOf(colName);
            if (i < 0) throw new ArgumentException("Column '" + colName + "' is not in the grid.");
            return i;
        }

        public bool SetData(int row, int col, object value) { return SetData(row, col, value, true); }
        public bool SetData(int row, string colName, object value) { return SetData(row, ColIndex(colName), value, true); }
        public bool SetData(int row, int col, object value, bool coerce)
        {
            var column = _cols[col];
            if (coerce && row >= _rows.Fixed) value = Coerce(value, column.DataType);
            object item; var pd = Bound(row, col, out item);
            if (pd != null)
            {
                if (pd.IsReadOnly) return false;
                pd.SetValue(item, value ?? DBNull.Value);
                (item as IEditableObject)?.EndEdit();
            }
            else Cell(row, col, true).Data = value;
            if (_updating == 0) Invalidate();
            return true;
        }

        static object Coerce(object value, Type type)
        {
            if (type == null || value == null || value is DBNull || type.IsInstanceOfType(value)) return value;
            var s = value as string;
            if (s != null && s.Length == 0 && type != typeof(string)) return null;
            type = Nullable.GetUnderlyingType(type) ?? type;
            // A number as its column's Format shows it (a currency's symbol and separators) is that number.
            object v = value; decimal d; var code = Type.GetTypeCode(type);
            if (s != null && code >= TypeCode.SByte && code <= TypeCode.Decimal && decimal.TryParse(s, NumberStyles.Any, CultureInfo.CurrentCulture, out d)) v = d;
            try { return Convert.ChangeType(v, type, CultureInfo.CurrentCulture); }
            catch (Exception ex) when (ex is FormatException || ex is InvalidCastException || ex is OverflowException) { return value; }
        }

        /// <summary>The text a cell shows: the DataMap entry, else the value with the column's Format.</summary>
        public string GetDataDisplay(int row, int col)
        {
            var v = GetData(row, col);
            if (v == null || v is DBNull) return "";
            if (row >= _rows.Fixed)
            {
                var map = _cols[col].DataMap;
                if (map != null && map.Contains(v)) return Convert.ToString(map[v]);
                var fmt = (Cell(row, col, false)?.Style ?? _cols[col].Style)?.Format;
                var f = v as IFormattable;
                if (!string.IsNullOrEmpty(fmt) && f != null) return f.ToString(fmt, CultureInfo.CurrentCulture);
            }
            return Convert.ToString(v, CultureInfo.CurrentCulture);
        }

        public object DataSource
        {
            get { return _dataSource; }
            set { _dataSource = value; Bind(); }
        }
        public string DataMember { get { return _dataMember; } set { _dataMember = value ?? ""; Bind(); } }

        void Bind()
        {
            var old = _list as IBindingList;
            if (old != null) old.ListChanged -= OnListChanged;
            _list = _dataSource == null ? null : Binding.List(_dataSource, _dataMember);
            if (_list == null)
            {
                foreach (Column c in _cols) c._pd = null;
                _rows.SetCount(_rows.Fixed);
                return;
            }
            var props = Binding.Properties(_list);
            _updating++;
            _cols.SetCount(_cols.Fixed + props.Count);
            for (int i = 0; i < props.Count; i++)
            {
                var c = _cols[_cols.Fixed + i];
                c._pd = props[i]; c.Name = props[i].Name; c.DataType = props[i].PropertyType;
                c.AllowEditing = !props[i].IsReadOnly;
                if (_rows.Fixed > 0) SetData(0, c.Index, props[i].DisplayName, false);
            }
            _updating--;
            var bl = _list as IBindingList;
            if (bl != null) bl.ListChanged += OnListChanged;
            LoadRows();
            if (_rows.Count > _rows.Fixed) Select(_rows.Fixed, Math.Max(_col, _cols.Fixed), false);
        }

        internal IList BoundList { get { return _list; } }
        internal int DataIndexOf(object item) { return _list == null ? -1 : _list.IndexOf(item); }

        void LoadRows()
        {
            var rows = new List<Row>();
            for (int i = 0; i < _rows.Fixed && i < _rows.Count; i++) rows.Add(_rows[i]);
            foreach (var item in _list) rows.Add(new Row { _item = item });
            _rows.Reset(rows);
            LayoutChanged();
        }

        void OnListChanged(object sender, ListChangedEventArgs e)
        {
            if (e.ListChangedType == ListChangedType.ItemChanged) { Invalidate(); return; }
            if (e.ListChangedType == ListChangedType.PropertyDescriptorAdded || e.ListChangedType == ListChangedType.PropertyDescriptorDeleted) { Bind(); return; }
            LoadRows();
        }

        // ---------- cell extras ----------
        public CellStyle GetCellStyle(int row, int col) { return Cell(row, col, false)?.Style; }
        public void SetCellStyle(int row, int col, CellStyle style) { Cell(row, col, true).Style = style; Invalidate(); }
        public void SetCellStyle(int row, int col, string styleName) { SetCellStyle(row, col, _styles[styleName]); }
        public void SetCellImage(int row, int col, Image image) { Cell(row, col, true).Image = image; Invalidate(); }
        public CheckEnum GetCellCheck(int row, int col)
        {
            var ci = Cell(row, col, false);
            if (ci != null && ci.Check != CheckEnum.None) return ci.Check;
            var v = GetData(row, col);
            // The column's data type, not the value's, makes a check box: a Boolean column shows 1 or 0 (an int column's) ticked or not.
            if (row >= _rows.Fixed && col < _cols.Count && _cols[col].DataType == typeof(bool)) v = Coerce(v is DBNull ? null : v, typeof(bool)) ?? false;
            if (v is bool) return (bool)v ? CheckEnum.Checked : CheckEnum.Unchecked;
            return CheckEnum.None;
        }
        public void SetCellCheck(int row, int col, CheckEnum check)
        {
            var v = GetData(row, col);
            if (v is bool || (_cols[col].DataType == typeof(bool) && row >= _rows.Fixed)) { SetData(row, col, check == CheckEnum.Checked || check == CheckEnum.TSChecked); if (check == CheckEnum.Checked || check == CheckEnum.Unchecked) return; }
            Cell(row, col, true).Check = check; Invalidate();
        }

        public CellRange GetCellRange(int row, int col) { return new CellRange(this, row, col, row, col); }
        public CellRange GetCellRange(int row1, int col1, int row2, int col2) { LayoutCols(Math.Max(col1, col2) + 1); return new CellRange(this, row1, col1, row2, col2); }

        public void Clear() { Clear(ClearFlags.Content); }
        public void Clear(ClearFlags flags) { Clear(flags, GetCellRange(0, 0, _rows.Count - 1, _cols.Count - 1)); }
        public void Clear(ClearFlags flags, int row1, int col1, int row2, int col2) { Clear(flags, GetCellRange(row1, col1, row2, col2)); }
        public void Clear(ClearFlags flags, CellRange rg)
        {
            for (int r = Math.Max(0, rg.TopRow); r <= rg.BottomRow && r < _rows.Count; r++)
                for (int c = Math.Max(0, rg.LeftCol); c <= rg.RightCol && c < _cols.Count; c++)
                {
                    if ((flags & ClearFlags.Content) != 0)
                    {
                        object item; var pd = Bound(r, c, out item);
                        if (pd == null) { var ci = Cell(r, c, false); if (ci != null) { ci.Data = null; ci.Image = null; ci.Check = CheckEnum.None; } }
                    }
                    var cs = Cell(r, c, false);
                    if (cs == null) continue;
                    if ((flags & ClearFlags.Style) != 0) cs.Style = null;
                    if ((flags & ClearFlags.UserData) != 0) cs.UserData = null;
                }
            Invalidate();
        }

        /// <summary>Adds a row whose cells take the tab-separated parts of the text.</summary>
        public Row AddItem(string item) { return AddItem(item, _rows.Count); }
        public Row AddItem(string item, int index)
        {
            var row = _rows.Insert(index);
            var parts = (item ?? "").Split('\t');
            for (int c = 0; c < parts.Length && c < _cols.Count; c++)
                if (parts[c].Length > 0 || parts.Length > 1) SetData(index, c, parts[c]);
            return row;
        }
        public void RemoveItem() { RemoveItem(_rows.Count - 1); }
        public void RemoveItem(int index) { _rows.Remove(index); }

        /// <summary>First row from rowStart whose cell in col holds the text, or -1.</summary>
        public int FindRow(string text, int rowStart, int col, bool caseSensitive, bool fullMatch, bool wrap)
        {
            var cmp = caseSensitive ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase;
            int n = _rows.Count;
            for (int k = 0; k < n; k++)
            {
                int r = rowStart + k;
                if (r >= n) { if (!wrap) break; r -= n; }
                if (r < 0) continue;
                var s = GetDataDisplay(r, col);
                if (fullMatch ? string.Equals(s, text, cmp) : s.StartsWith(text ?? "", cmp)) return r;
            }
            return -1;
        }
        public int FindRow(object key, int rowStart, int col, bool wrap)
        {
            int n = _rows.Count;
            for (int k = 0; k < n; k++)
            {
                int r = rowStart + k;
                if (r >= n) { if (!wrap) break; r -= n; }
                if (r >= 0 && Equals(GetData(r, col), key)) return r;
            }
            return -1;
        }

        // ---------- sorting ----------
        public void Sort(SortFlags order, int col) { Sort(order, col, col); }
        public void Sort(SortFlags order, int col1, int col2)
        {
            bool desc = (order & SortFlags.Descending) != 0;
            var bl = _list as IBindingList;
            if (bl != null && bl.SupportsSorting && _cols[col1]._pd != null)
            {
                var view = _list as System.Data.DataView;
                if (view != null)
                {
                    var keys = new List<string>();
                    for (int c = col1; c <= col2; c++) if (_cols[c]._pd != null) keys.Add("[" + _cols[c]._pd.Name + "]" + (desc ? " DESC" : " ASC"));
                    view.Sort = string.Join(",", keys);
                }
                else bl.ApplySort(_cols[col1]._pd, desc ? ListSortDirection.Descending : ListSortDirection.Ascending);
                _sortCol = col1; _sortDesc = desc;
                return;
            }
            var cur = _row >= 0 && _row < _rows.Count ? _rows[_row] : null;
            var data = _rows._items.GetRange(_rows.Fixed, _rows.Count - _rows.Fixed);
            var keyOf = new Dictionary<Row, object[]>();
            foreach (var r in data)
            {
                var k = new object[col2 - col1 + 1];
                for (int c = col1; c <= col2; c++) k[c - col1] = (order & SortFlags.AsDisplayed) != 0 ? GetDataDisplay(r.Index, c) : GetData(r.Index, c);
                keyOf[r] = k;
            }
            var sorted = new List<KeyValuePair<int, Row>>();
            for (int i = 0; i < data.Count; i++) sorted.Add(new KeyValuePair<int, Row>(i, data[i]));
            sorted.Sort((a, b) =>
            {
                var ka = keyOf[a.Value]; var kb = keyOf[b.Value];
                for (int i = 0; i < ka.Length; i++) { int d = CompareValues(ka[i], kb[i]); if (d != 0) return desc ? -d : d; }
                return a.Key.CompareTo(b.Key);
            });
            for (int i = 0; i < sorted.Count; i++) _rows._items[_rows.Fixed + i] = sorted[i].Value;
            if (cur != null) _row = _rowSel = cur.Index;
            _sortCol = col1; _sortDesc = desc;
            Invalidate();
        }
        int _sortCol = -1; bool _sortDesc;

        static int CompareValues(object a, object b)
        {
            bool na = a == null || a is DBNull, nb = b == null || b is DBNull;
            if (na || nb) return na == nb ? 0 : (na ? -1 : 1);
            if (a.GetType() == b.GetType() && a is IComparable) return ((IComparable)a).CompareTo(b);
            double da, db;
            if (double.TryParse(Convert.ToString(a), out da) && double.TryParse(Convert.ToString(b), out db)) return da.CompareTo(db);
            return string.Compare(Convert.ToString(a), Convert.ToString(b), StringComparison.CurrentCultureIgnoreCase);
        }

        // ---------- cursor and selection ----------
        public int Row { get { return _row; } set { Select(value, _col < 0 ? _cols.Fixed : _col, true); } }
        public int Col { get { return _col; } set { Select(_row, value, true); } }
        public int RowSel { get { return _rowSel; } set { SelectRange(_row, _col, value, _colSel, true); } }
        public int ColSel { get { return _colSel; } set { SelectRange(_row, _col, _rowSel, value, true); } }
        public CellRange Selection { get { return SelRange(_row, _col, _rowSel, _colSel); } }

        CellRange SelRange(int r1, int c1, int r2, int c2)
        {
            var m = _selMode;
            if (m == SelectionModeEnum.Row || m == SelectionModeEnum.RowRange || m == SelectionModeEnum.ListBox)
            { if (m != SelectionModeEnum.RowRange) r2 = r1; c1 = _cols.Fixed; c2 = _cols.Count - 1; }
            else if (m == SelectionModeEnum.Column || m == SelectionModeEnum.ColumnRange)
            { if (m == SelectionModeEnum.Column) c2 = c1; r1 = _rows.Fixed; r2 = _rows.Count - 1; }
            else if (m == SelectionModeEnum.Cell) { r2 = r1; c2 = c1; }
            return new CellRange(this, r1, c1, r2, c2);
        }

        internal bool IsRowSelected(int row)
        {
            if (row < _rows.Fixed || row >= _rows.Count) return false;
            if (_rows[row]._selected) return true;
            if (_selMode == SelectionModeEnum.ListBox) return row == _row;
            var s = Selection;
            return _row >= 0 && row >= s.TopRow && row <= s.BottomRow && s.LeftCol <= _cols.Fixed && s.RightCol >= _cols.Count - 1;
        }

        public void Select(int row, int col) { Select(row, col, true); }
        public void Select(int row, int col, bool show) { SelectRange(row, col, row, col, show); }
        public void Select(int row1, int col1, int row2, int col2) { SelectRange(row1, col1, row2, col2, true); }
        public void Select(int row1, int col1, int row2, int col2, bool show) { SelectRange(row1, col1, row2, col2, show); }
        public void Select(CellRange rg) { SelectRange(rg.r1, rg.c1, rg.r2, rg.c2, true); }
        public void Select(CellRange rg, bool show) { SelectRange(rg.r1, rg.c1, rg.r2, rg.c2, show); }

        void SelectRange(int row, int col, int rowSel, int colSel, bool show)
        {
            if (row >= _rows.Count) row = _rows.Count - 1;
            if (col >= _cols.Count) col = _cols.Count - 1;
            if (rowSel >= _rows.Count) rowSel = _rows.Count - 1;
            if (colSel >= _cols.Count) colSel = _cols.Count - 1;
            if (row == _row && col == _col && rowSel == _rowSel && colSel == _colSel) { if (show) ShowCell(row, col); return; }
            if (_editor != null && !FinishEditing(false)) return;
            var oldR = SelRange(_row, _col, _rowSel, _colSel);
            var newR = SelRange(row, col, rowSel, colSel);
            bool cursorMoves = row != _row || col != _col;
            bool rowLeaves = row != _row && _row >= _rows.Fixed && _row < _rows.Count;
            if (rowLeaves)
            {
                var rv = new RowColEventArgs(_row, _col);
                OnRowValidating(rv);
                if (rv.Cancel) return;
            }
            if (cursorMoves)
            {
                var e = new RangeEventArgs(oldR, newR);
                OnBeforeRowColChange(e);
                if (e.Cancel) return;
            }
            var es = new RangeEventArgs(oldR, newR);
            OnBeforeSelChange(es);
            if (es.Cancel) return;
            int leftRow = _row, leftCol = _col;
            _row = row; _col = col; _rowSel = rowSel; _colSel = colSel;
            if (show) ShowCell(row, col);
            Invalidate();
            if (rowLeaves) OnRowValidated(new RowColEventArgs(leftRow, leftCol));
            if (cursorMoves) { OnAfterRowColChange(new RangeEventArgs(oldR, newR)); OnRowColChange(EventArgs.Empty); OnEnterCell(EventArgs.Empty); }
            OnAfterSelChange(new RangeEventArgs(oldR, newR));
            OnSelChange(EventArgs.Empty);
        }

        // ---------- layout and scrolling ----------
        internal int TopRow { get { return Math.Max(_topRow, _rows.Fixed); } set { _topRow = value; LayoutChanged(); } }
        internal int LeftCol { get { return Math.Max(_leftCol, _cols.Fixed); } set { _leftCol = value; LayoutChanged(); } }
        internal int BottomRow { get { var v = VisibleRows(); return v.Count == 0 ? -1 : v[v.Count - 1].Key; } }
        internal int RightCol { get { var v = VisibleCols(); return v.Count == 0 ? -1 : v[v.Count - 1].Key; } }
        public int MouseRow { get; private set; } = -1;
        public int MouseCol { get; private set; } = -1;

        internal void ShowCell(int row, int col)
        {
            if (row >= _rows.Fixed && row < _rows.Count)
            {
                if (row < TopRow) _topRow = row;
                else
                {
                    int h = DataArea.Height - FixedHeight();
                    int y = 0;
                    for (int r = row; r >= _rows.Fixed; r--) { if (!_rows[r].Visible) continue; y += _rows[r].HeightDisplay; if (y > h) { if (r + 1 > TopRow) _topRow = r + 1; break; } if (r == TopRow) break; }
                }
            }
            if (col >= _cols.Fixed && col < _cols.Count)
            {
                if (col < LeftCol) _leftCol = col;
                else
                {
                    int w = DataArea.Width - FixedWidth();
                    int x = 0;
                    for (int c = col; c >= _cols.Fixed; c--) { if (!_cols[c].Visible) continue; x += _cols[c].WidthDisplay; if (x > w) { if (c + 1 > LeftCol) _leftCol = c + 1; break; } if (c == LeftCol) break; }
                }
            }
            LayoutChanged();
        }

        void ScrollTo(int top, int left, ScrollEventArgs se)
        {
            if (top == _topRow && left == _leftCol) return;
            var e = new RangeEventArgs(GetCellRange(TopRow, LeftCol, BottomRow, RightCol), GetCellRange(top, left, top, left));
            OnBeforeScroll(e);
            if (e.Cancel) { se.NewValue = se.ScrollOrientation == ScrollOrientation.VerticalScroll ? _topRow - _rows.Fixed : _leftCol - _cols.Fixed; return; }
            _topRow = top; _leftCol = left;
            Invalidate();
        }

        int FixedHeight() { int h = 0; for (int r = 0; r < _rows.Fixed && r < _rows.Count; r++) if (_rows[r].Visible) h += _rows[r].HeightDisplay; return h; }
        int FixedWidth() { int w = 0; for (int c = 0; c < _cols.Fixed && c < _cols.Count; c++) if (_cols[c].Visible) w += _cols[c].WidthDisplay; return w; }

        /// <summary>Visible rows with their top (key = index, value = y).</summary>
        List<KeyValuePair<int, int>> VisibleRows()
        {
            var list = new List<KeyValuePair<int, int>>(); int y = 0, h = DataArea.Height;
            for (int r = 0; r < _rows.Fixed && r < _rows.Count; r++) if (_rows[r].Visible) { list.Add(new KeyValuePair<int, int>(r, y)); y += _rows[r].HeightDisplay; }
            for (int r = TopRow; r < _rows.Count && y < h; r++) if (_rows[r].Visible) { list.Add(new KeyValuePair<int, int>(r, y)); y += _rows[r].HeightDisplay; }
            return list;
        }
        List<KeyValuePair<int, int>> VisibleCols()
        {
            var list = new List<KeyValuePair<int, int>>(); int x = 0, w = DataArea.Width;
            for (int c = 0; c < _cols.Fixed && c < _cols.Count; c++) if (_cols[c].Visible) { list.Add(new KeyValuePair<int, int>(c, x)); x += _cols[c].WidthDisplay; }
            for (int c = LeftCol; c < _cols.Count && x < w; c++) if (_cols[c].Visible) { list.Add(new KeyValuePair<int, int>(c, x)); x += _cols[c].WidthDisplay; }
            return list;
        }

        internal void LayoutChanged()
        {
            if (_updating > 0 || _initializing || _rows == null || _cols == null) return;
            if (_row >= _rows.Count) { _row = _rowSel = _rows.Count > _rows.Fixed ? _rows.Count - 1 : -1; }
            if (_col >= _cols.Count) { _col = _colSel = _cols.Count - 1; }
            if (_row < 0 && _rows.Count > _rows.Fixed && _rowsBefore <= _rows.Fixed) { _row = _rowSel = _rows.Fixed; if (_col < _cols.Fixed) _col = _colSel = Math.Min(_cols.Fixed, _cols.Count - 1); }
            _rowsBefore = _rows.Count;
            int dataRows = 0, dataH = 0, dataCols = 0, dataW = 0;
            for (int r = _rows.Fixed; r < _rows.Count; r++) if (_rows[r].Visible) { dataRows++; dataH += _rows[r].HeightDisplay; }
            for (int c = _cols.Fixed; c < _cols.Count; c++) if (_cols[c].Visible) { dataCols++; dataW += _cols[c].WidthDisplay; }
            bool wantV = ScrollBars == ScrollBars.Vertical || ScrollBars == ScrollBars.Both;
            bool wantH = ScrollBars == ScrollBars.Horizontal || ScrollBars == ScrollBars.Both;
            _vBar.Visible = wantV && dataH > ClientSize.Height - FixedHeight() - (wantH ? _hBar.Height : 0);
            _hBar.Visible = wantH && dataW > ClientSize.Width - FixedWidth() - (_vBar.Visible ? _vBar.Width : 0);
            int maxTop = Math.Max(0, _rows.Count - _rows.Fixed - 1), maxLeft = Math.Max(0, _cols.Count - _cols.Fixed - 1);
            _topRow = Math.Min(Math.Max(_topRow, _rows.Fixed), _rows.Fixed + maxTop);
            _leftCol = Math.Min(Math.Max(_leftCol, _cols.Fixed), _cols.Fixed + maxLeft);
            _vBar.Maximum = maxTop + Math.Max(1, dataRows / 4) - 1; _vBar.LargeChange = Math.Max(1, dataRows / 4); _vBar.Value = Math.Min(_topRow - _rows.Fixed, maxTop);
            _hBar.Maximum = maxLeft; _hBar.LargeChange = 1; _hBar.Value = Math.Min(_leftCol - _cols.Fixed, maxLeft);
            Invalidate();
        }
        int _rowsBefore;

        protected override void OnResize(EventArgs e) { base.OnResize(e); LayoutChanged(); }

        public HitTestInfo HitTest(Point pt) { return HitTest(pt.X, pt.Y); }
        public HitTestInfo HitTest(int x, int y)
        {
            int row = -1, col = -1;
            foreach (var kv in VisibleRows()) if (y >= kv.Value && y < kv.Value + _rows[kv.Key].HeightDisplay) row = kv.Key;
            var vc = VisibleCols();
            foreach (var kv in vc) if (x >= kv.Value && x < kv.Value + ColWidthShown(kv.Key, vc)) col = kv.Key;
            var type = row < 0 || col < 0 ? HitTestTypeEnum.None : row < _rows.Fixed ? HitTestTypeEnum.ColumnHeader : col < _cols.Fixed ? HitTestTypeEnum.RowHeader : HitTestTypeEnum.Cell;
            return new HitTestInfo(row, col, type, x, y);
        }

        int ColWidthShown(int col, List<KeyValuePair<int, int>> vc)
        {
            int w = _cols[col].WidthDisplay;
            if (_extendLastCol && vc.Count > 0 && vc[vc.Count - 1].Key == col && col == LastVisibleCol())
                w = Math.Max(w, DataArea.Width - vc[vc.Count - 1].Value);
            return w;
        }
        int LastVisibleCol() { for (int c = _cols.Count - 1; c >= 0; c--) if (_cols[c].Visible) return c; return -1; }

        Rectangle CellBounds(int row, int col)
        {
            var vc = VisibleCols();
            foreach (var kr in VisibleRows())
                if (kr.Key == row)
                    foreach (var kc in vc)
                        if (kc.Key == col) return new Rectangle(kc.Value, kr.Value, ColWidthShown(col, vc), _rows[row].HeightDisplay);
            return Rectangle.Empty;
        }

        // ---------- painting ----------
        CellStyle StyleOf(int row, int col)
        {
            var ci = Cell(row, col, false);
            if (ci?.Style != null) return ci.Style;
            var r = _rows[row]; var c = _cols[col];
            if (row < _rows.Fixed || col < _cols.Fixed) return c._fixedStyle ?? r._style ?? _styles.Fixed;
            return r._style ?? c._style ?? (((row - _rows.Fixed) % 2 == 1) ? _styles.Alternate : _styles.Normal);
        }

        protected override void OnPaint(PaintEventArgs pe)
        {
            var g = pe.Graphics;
            var area = DataArea;
            g.SetClip(area);
            g.Clear(_styles.EmptyArea.BackColor);
            var vr = VisibleRows(); var vc = VisibleCols();
            var sel = Selection;
            bool showSel = HighLight == HighLightEnum.Always || (HighLight == HighLightEnum.WithFocus && ContainsFocus);
            using (var gridPen = new Pen(SystemColors.ControlDark))
                foreach (var kr in vr)
                    foreach (var kc in vc)
                    {
                        int r = kr.Key, c = kc.Key;
                        var rc = new Rectangle(kc.Value, kr.Value, ColWidthShown(c, vc), _rows[r].HeightDisplay);
                        var st = StyleOf(r, c);
                        bool fixedCell = r < _rows.Fixed || c < _cols.Fixed;
                        bool selected = !fixedCell && showSel && _row >= 0 && (IsRowSelected(r) || (sel.Contains(r, c) && _selMode != SelectionModeEnum.ListBox));
                        bool cursor = r == _row && c == _col && !fixedCell;
                        Color back = selected && !(cursor && _selMode != SelectionModeEnum.Row && _selMode != SelectionModeEnum.ListBox && !sel.IsSingleCell) ? _styles.Highlight.BackColor : st.BackColor;
                        Color fore = selected ? _styles.Highlight.ForeColor : st.ForeColor;
                        using (var b = new SolidBrush(back)) g.FillRectangle(b, rc);
                        DrawContent(g, r, c, rc, st, fore, fixedCell);
                        g.DrawRectangle(gridPen, rc.X, rc.Y, rc.Width - 1, rc.Height - 1);
                        if (cursor && FocusRect != FocusRectEnum.None && Focused)
                            using (var fp = new Pen(fore) { Width = FocusRect == FocusRectEnum.Heavy ? 2 : 1 }) g.DrawRectangle(fp, rc.X + 1, rc.Y + 1, rc.Width - 3, rc.Height - 3);
                    }
        }

        void DrawContent(Graphics g, int r, int c, Rectangle rc, CellStyle st, Color fore, bool fixedCell)
        {
            var inner = Rectangle.Inflate(rc, -2, -1);
            var ci = Cell(r, c, false);
            var check = fixedCell ? CheckEnum.None : GetCellCheck(r, c);
            if (ci?.Image != null)
            {
                var img = ci.Image; int w = Math.Min(img.Width, inner.Width), h = Math.Min(img.Height, inner.Height);
                int x = st.ImageAlign <= ImageAlignEnum.LeftBottom ? inner.X : st.ImageAlign <= ImageAlignEnum.CenterBottom ? inner.X + (inner.Width - w) / 2 : inner.Right - w;
                g.DrawImage(img, x, inner.Y + (inner.Height - h) / 2, w, h);
                if (st.ImageAlign <= ImageAlignEnum.LeftBottom) inner = new Rectangle(inner.X + w + 2, inner.Y, Math.Max(0, inner.Width - w - 2), inner.Height);
            }
            if (check != CheckEnum.None)
            {
                int s = Math.Min(13, inner.Height);
                var box = new Rectangle(inner.X + (inner.Width - s) / 2, inner.Y + (inner.Height - s) / 2, s, s);
                var state = check == CheckEnum.Checked || check == CheckEnum.TSChecked ? ButtonState.Checked : check == CheckEnum.TSGrayed ? ButtonState.Inactive | ButtonState.Checked : ButtonState.Normal;
                ControlPaint.DrawCheckBox(g, box, state | ButtonState.Flat);
                if (GetData(r, c) is bool || _cols[c].DataType == typeof(bool)) return;
            }
            var text = GetDataDisplay(r, c);
            if (text.Length == 0) return;
            var align = fixedCell && r < _rows.Fixed && _cols[c]._fixedStyle == null && ci?.Style == null ? (_cols[c]._style != null ? _cols[c].StyleNew.TextAlign : st.TextAlign) : st.TextAlign;
            var flags = TextFormatFlags.NoPrefix | (st.WordWrap ? TextFormatFlags.WordBreak : TextFormatFlags.SingleLine | TextFormatFlags.EndEllipsis);
            int a = (int)align;
            if (align >= TextAlignEnum.GeneralTop)
            {
                var v = GetData(r, c);
                bool numeric = v is decimal || v is double || v is float || v is int || v is long || v is short || v is DateTime;
                a = (numeric ? 6 : 0) + (a - 9);
            }
            flags |= a / 3 == 0 ? TextFormatFlags.Left : a / 3 == 1 ? TextFormatFlags.HorizontalCenter : TextFormatFlags.Right;
            flags |= a % 3 == 0 ? TextFormatFlags.Top : a % 3 == 1 ? TextFormatFlags.VerticalCenter : TextFormatFlags.Bottom;
            TextRenderer.DrawText(g, text, st.Font, inner, fore, flags);
            // The sort position is drawn as the text "v" or "^" at the right of the header cell in
            // this stub, where C1FlexGrid draws a triangle glyph.
            if (r < _rows.Fixed && c == _sortCol && ShowSortPosition != ShowSortPositionEnum.None)
                TextRenderer.DrawText(g, _sortDesc ? "v" : "^", st.Font, inner, fore, TextFormatFlags.Right | TextFormatFlags.VerticalCenter);
        }

        // ---------- mouse and keys ----------
        protected override void OnMouseMove(MouseEventArgs e)
        {
            // Moving the mouse only tracks MouseRow and MouseCol in this stub, even with a button
            // held. C1FlexGrid extends the selection as the mouse drags; here a range is selected
            // only by Shift+click or Shift with the arrow keys.
            var h = HitTest(e.X, e.Y); MouseRow = h.Row; MouseCol = h.Column;
            base.OnMouseMove(e);
        }
        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            if (_editor != null || !_vBar.Visible) return;
            int top = Math.Min(Math.Max(_rows.Fixed, TopRow - Math.Sign(e.Delta) * 3), _rows.Fixed + _vBar.Maximum - _vBar.LargeChange + 1);
            ScrollTo(top, _leftCol, new ScrollEventArgs(ScrollEventType.ThumbPosition, top - _rows.Fixed, ScrollOrientation.VerticalScroll));
            LayoutChanged();
        }

        protected override void OnMouseLeave(EventArgs e) { MouseRow = MouseCol = -1; base.OnMouseLeave(e); }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            if (!Focused) Focus();
            var h = HitTest(e.X, e.Y); MouseRow = h.Row; MouseCol = h.Column;
            if (e.Button == MouseButtons.Left && h.Row >= 0 && h.Column >= 0)
            {
                if (h.Type == HitTestTypeEnum.ColumnHeader && h.Column >= _cols.Fixed && AllowSorting != AllowSortingEnum.None && AllowSorting != AllowSortingEnum.NoneShowArrow && _cols[h.Column].AllowSorting)
                    UserSort(h.Column);
                else if (h.Row >= _rows.Fixed)
                {
                    int col = h.Column < _cols.Fixed ? Math.Max(_col, _cols.Fixed) : h.Column;
                    if (_selMode == SelectionModeEnum.ListBox)
                    {
                        if ((ModifierKeys & Keys.Control) != 0) _rows[h.Row]._selected = !_rows[h.Row]._selected;
                        else foreach (Row r in _rows) r._selected = false;
                    }
                    bool wasCurrent = h.Row == _row && col == _col;
                    if ((ModifierKeys & Keys.Shift) != 0 && _row >= 0) SelectRange(_row, _col, h.Row, col, true);
                    else Select(h.Row, col, true);
                    if (_row == h.Row && _col == col && CanEdit(h.Row, col) && GetCellCheck(h.Row, col) != CheckEnum.None) StartEditing(h.Row, col, null);
                    else if (wasCurrent && CanEdit(h.Row, col) && _editor == null) StartEditing(h.Row, col, null);
                }
            }
            base.OnMouseDown(e);
        }

        void UserSort(int col)
        {
            var order = col == _sortCol && !_sortDesc ? SortFlags.Descending : SortFlags.Ascending;
            var e = new SortColEventArgs(col, order);
            OnBeforeSort(e);
            if (e.Cancel) return;
            if (!e.Handled) { Sort(e.Order, col); _sortCol = col; _sortDesc = (e.Order & SortFlags.Descending) != 0; }
            OnAfterSort(new SortColEventArgs(col, e.Order));
            Invalidate();
        }

        protected override void OnDoubleClick(EventArgs e)
        {
            base.OnDoubleClick(e);
            if (_editor == null && _row >= _rows.Fixed && _col >= _cols.Fixed && MouseRow == _row && CanEdit(_row, _col) && GetCellCheck(_row, _col) == CheckEnum.None) StartEditing(_row, _col, null);
        }

        protected override bool IsInputKey(Keys keyData)
        {
            switch (keyData & Keys.KeyCode) { case Keys.Up: case Keys.Down: case Keys.Left: case Keys.Right: case Keys.Home: case Keys.End: case Keys.PageUp: case Keys.PageDown: case Keys.Enter: return true; }
            if ((keyData & Keys.KeyCode) == Keys.Tab && KeyActionTab != KeyActionEnum.None) return true;
            return base.IsInputKey(keyData);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.Handled || _rows.Count <= _rows.Fixed) return;
            int r = Math.Max(_row, _rows.Fixed), c = Math.Max(_col, _cols.Fixed);
            int page = Math.Max(1, VisibleRows().Count - _rows.Fixed - 1);
            switch (e.KeyCode)
            {
                case Keys.Up: r = NextVisibleRow(r, -1); break;
                case Keys.Down: r = NextVisibleRow(r, 1); break;
                case Keys.Left: c = NextVisibleCol(c, -1); break;
                case Keys.Right: c = NextVisibleCol(c, 1); break;
                case Keys.PageUp: r = Math.Max(_rows.Fixed, r - page); break;
                case Keys.PageDown: r = Math.Min(_rows.Count - 1, r + page); break;
                case Keys.Home: if (e.Control) r = _rows.Fixed; c = NextVisibleCol(_cols.Fixed - 1, 1); break;
                case Keys.End: if (e.Control) r = _rows.Count - 1; c = NextVisibleCol(_cols.Count, -1); break;
                case Keys.Tab:
                    if (KeyActionTab == KeyActionEnum.None) return;
                    if (KeyActionTab == KeyActionEnum.MoveDown) r = NextVisibleRow(r, e.Shift ? -1 : 1);
                    else { int nc = NextVisibleCol(c, e.Shift ? -1 : 1); if (nc == c) { r = NextVisibleRow(r, e.Shift ? -1 : 1); nc = e.Shift ? NextVisibleCol(_cols.Count, -1) : NextVisibleCol(_cols.Fixed - 1, 1); } c = nc; }
                    break;
                case Keys.F2: case Keys.Enter:
                    if (CanEdit(r, c)) { StartEditing(r, c, null); e.Handled = true; return; }
                    if (e.KeyCode == Keys.Enter && KeyActionEnter == KeyActionEnum.MoveDown) r = NextVisibleRow(r, 1); else return;
                    break;
                case Keys.Delete:
                    if (!AllowDelete || _row < _rows.Fixed) return;
                    if (_rows[_row]._item != null) { var bl = _list as IBindingList; if (bl == null || bl.AllowRemove) _list.Remove(_rows[_row]._item); }
                    else _rows.Remove(_row);
                    e.Handled = true;
                    return;
                case Keys.Space:
                    if (GetCellCheck(r, c) != CheckEnum.None && CanEdit(r, c)) { StartEditing(r, c, null); e.Handled = true; }
                    return;
                default: return;
            }
            e.Handled = true;
            if (e.Shift && e.KeyCode != Keys.Tab && (_selMode == SelectionModeEnum.CellRange || _selMode == SelectionModeEnum.RowRange || _selMode == SelectionModeEnum.Default))
                SelectRange(_row, _col, r, c, true);
            else Select(r, c, true);
        }

        int NextVisibleRow(int r, int step) { for (int i = r + step; i >= _rows.Fixed && i < _rows.Count; i += step) if (_rows[i].Visible) return i; return r; }
        int NextVisibleCol(int c, int step) { for (int i = c + step; i >= _cols.Fixed && i < _cols.Count; i += step) if (_cols[i].Visible) return i; return c; }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            if (e.Handled || char.IsControl(e.KeyChar) || e.KeyChar == ' ' && GetCellCheck(_row, _col) != CheckEnum.None) return;
            if (_editor == null && _row >= _rows.Fixed && _col >= _cols.Fixed && CanEdit(_row, _col)) { e.Handled = true; StartEditing(_row, _col, e.KeyChar); }
        }

        protected override void OnEnter(EventArgs e) { base.OnEnter(e); Invalidate(); }
        protected override void OnLeave(EventArgs e) { base.OnLeave(e); Invalidate(); }

        // ---------- editing ----------
        /// <summary>The control that edits the current cell while editing, else null.</summary>
        public Control Editor { get { return _editor; } }

        bool CanEdit(int row, int col)
        {
            if (!AllowEditing || !Enabled || row < _rows.Fixed || col < _cols.Fixed || row >= _rows.Count || col >= _cols.Count) return false;
            return _cols[col].AllowEditing && _rows[row].AllowEditing;
        }

        bool StartEditing(int row, int col, char? first)
        {
            if (!CanEdit(row, col)) return false;
            if (_editor != null && !FinishEditing(false)) return false;
            if (row != _row || col != _col) { Select(row, col, true); if (row != _row || col != _col) return false; }
            var be = new RowColEventArgs(row, col);
            OnBeforeEdit(be);
            if (be.Cancel) return false;
            var check = GetCellCheck(row, col);
            if (check != CheckEnum.None)
            {
                var next = check == CheckEnum.Checked ? CheckEnum.Unchecked : check == CheckEnum.Unchecked ? CheckEnum.Checked : check == CheckEnum.TSChecked ? CheckEnum.TSUnchecked : CheckEnum.TSChecked;
                var ve = new ValidateEditEventArgs(row, col, next);
                OnValidateEdit(ve);
                if (ve.Cancel) return false;
                SetCellCheck(row, col, next);
                OnAfterEdit(new RowColEventArgs(row, col));
                return true;
            }
            // Every column without a DataMap or a ComboList, a DateTime column included, is edited
            // in a plain TextBox in this stub; C1FlexGrid edits DateTime columns with a date
            // picker.
            var col_ = _cols[col];
            Control ed;
            var items = ComboItems(col_);
            if (items != null)
            {
                // A ComboList always gives an editable combo in this stub, and a DataMap gives a
                // drop-down list. C1FlexGrid makes a ComboList a drop-down list unless it starts
                // with "|". Here such a leading "|" only adds an empty first item, since the list
                // is split on every "|".
                var cb = new ComboBox { DropDownStyle = col_.DataMap != null ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown, IntegralHeight = false };
                foreach (var it in items) cb.Items.Add(it);
                ed = cb;
            }
            else ed = new TextBox { BorderStyle = BorderStyle.None, AutoSize = false };
            var st = StyleOf(row, col);
            ed.Font = st.Font;
            ed.Text = GetDataDisplay(row, col);
            var rc = CellBounds(row, col);
            ed.Bounds = new Rectangle(rc.X + 1, rc.Y + 1, Math.Max(10, rc.Width - 2), Math.Max(10, rc.Height - 2));
            _editor = ed; _editRow = row; _editCol = col;
            OnStartEdit(new RowColEventArgs(row, col));
            OnSetupEditor(new RowColEventArgs(row, col));
            if (_editor == null) return false;
            ed.KeyPress += Editor_KeyPress;
            // Tab is a dialog key: the editor takes it (to end the edit and move on) where the grid's Tab moves across.
            ed.PreviewKeyDown += (s, e) => { if (e.KeyCode == Keys.Tab && KeyActionTab != KeyActionEnum.None) e.IsInputKey = true; };
            ed.KeyDown += Editor_KeyDown;
            ed.Leave += (s, e) => { if (_editor == s) FinishEditing(false); };
            Controls.Add(ed);
            ed.BringToFront();
            ed.Focus();
            var tb = ed as TextBox;
            if (tb != null) { if (first.HasValue) { tb.Text = first.Value.ToString(); tb.SelectionStart = 1; } else tb.SelectAll(); }
            var combo = ed as ComboBox;
            if (combo != null && combo.DropDownStyle == ComboBoxStyle.DropDownList) combo.SelectedItem = ed.Text;
            return true;
        }

        static List<string> ComboItems(Column col)
        {
            if (col.DataMap != null) { var l = new List<string>(); foreach (DictionaryEntry de in col.DataMap) l.Add(Convert.ToString(de.Value)); return l; }
            // A ComboList of "..." gives a plain TextBox here, with no ellipsis button and no
            // CellButtonClick event; in C1FlexGrid it shows a button in the cell that raises
            // CellButtonClick.
            if (!string.IsNullOrEmpty(col.ComboList) && col.ComboList != "...") return new List<string>(col.ComboList.Split('|'));
            return null;
        }

        void Editor_KeyPress(object sender, KeyPressEventArgs e)
        {
            var ke = new KeyPressEditEventArgs(_editRow, _editCol, e.KeyChar);
            OnKeyPressEdit(ke);
            if (ke.Handled) { e.Handled = true; return; }
            if (e.KeyChar == '\r' || e.KeyChar == (char)27) e.Handled = true;
        }

        void Editor_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Escape) { e.Handled = true; FinishEditing(true); Focus(); }
            else if (e.KeyCode == Keys.Enter || (e.KeyCode == Keys.Tab && KeyActionTab != KeyActionEnum.None) || ((e.KeyCode == Keys.Up || e.KeyCode == Keys.Down) && !(sender is ComboBox)))
            {
                e.Handled = true;
                if (!FinishEditing(false)) return;
                Focus();
                if (e.KeyCode != Keys.Enter || KeyActionEnter != KeyActionEnum.None) OnKeyDown(new KeyEventArgs(e.KeyCode == Keys.Enter ? Keys.Down : e.KeyData));
            }
        }

        public bool FinishEditing() { return FinishEditing(false); }
        /// <summary>Ends the edit: unless cancelled, ValidateEdit may refuse it; else the value is stored and AfterEdit raised.</summary>
        public bool FinishEditing(bool cancel)
        {
            if (_editor == null || _finishing) return true;
            _finishing = true;
            try
            {
                int row = _editRow, col = _editCol;
                if (!cancel)
                {
                    var ve = new ValidateEditEventArgs(row, col, CheckEnum.None);
                    OnValidateEdit(ve);
                    if (ve.Cancel) { _editor?.Focus(); return false; }
                    object value = _editor.Text;
                    var map = _cols[col].DataMap;
                    if (map != null) foreach (DictionaryEntry de in map) if (Convert.ToString(de.Value) == _editor.Text) { value = de.Key; break; }
                    // A text that does not convert to the column's type stays in its edit (the cell keeps its value).
                    var type = _cols[col].DataType;
                    if (type != null && !type.IsInstanceOfType(value) && Coerce(value, type) == value) { _editor.Focus(); return false; }
                    SetData(row, col, value);
                }
                var ed = _editor; _editor = null;
                bool hadFocus = ed.ContainsFocus;
                Controls.Remove(ed); ed.Dispose();
                if (hadFocus) Focus();
                Invalidate();
                if (!cancel) OnAfterEdit(new RowColEventArgs(row, col));
                return true;
            }
            finally { _finishing = false; }
        }

        // ---------- events ----------
        public event RowColEventHandler BeforeEdit;
        public event RowColEventHandler StartEdit;
        public event RowColEventHandler SetupEditor;
        public event ValidateEditEventHandler ValidateEdit;
        public event RowColEventHandler AfterEdit;
        public event KeyPressEditEventHandler KeyPressEdit;
        public event RangeEventHandler BeforeRowColChange;
        public event RangeEventHandler AfterRowColChange;
        public event EventHandler RowColChange;
        public event RangeEventHandler BeforeSelChange;
        public event RangeEventHandler AfterSelChange;
        public event EventHandler SelChange;
        public event SortColEventHandler BeforeSort;
        public event RowColEventHandler RowValidating;
        public event RowColEventHandler RowValidated;
        public event RangeEventHandler BeforeScroll;
        public event EventHandler EnterCell;
        public event SortColEventHandler AfterSort;

        protected virtual void OnBeforeEdit(RowColEventArgs e) { BeforeEdit?.Invoke(this, e); }
        protected virtual void OnStartEdit(RowColEventArgs e) { StartEdit?.Invoke(this, e); }
        protected virtual void OnSetupEditor(RowColEventArgs e) { SetupEditor?.Invoke(this, e); }
        protected virtual void OnValidateEdit(ValidateEditEventArgs e) { ValidateEdit?.Invoke(this, e); }
        protected virtual void OnAfterEdit(RowColEventArgs e) { AfterEdit?.Invoke(this, e); }
        protected virtual void OnKeyPressEdit(KeyPressEditEventArgs e) { KeyPressEdit?.Invoke(this, e); }
        protected virtual void OnBeforeRowColChange(RangeEventArgs e) { BeforeRowColChange?.Invoke(this, e); }
        protected virtual void OnAfterRowColChange(RangeEventArgs e) { AfterRowColChange?.Invoke(this, e); }
        protected virtual void OnRowColChange(EventArgs e) { RowColChange?.Invoke(this, e); }
        protected virtual void OnBeforeSelChange(RangeEventArgs e) { BeforeSelChange?.Invoke(this, e); }
        protected virtual void OnAfterSelChange(RangeEventArgs e) { AfterSelChange?.Invoke(this, e); }
        protected virtual void OnSelChange(EventArgs e) { SelChange?.Invoke(this, e); }
        protected virtual void OnRowValidating(RowColEventArgs e) { RowValidating?.Invoke(this, e); }
        protected virtual void OnRowValidated(RowColEventArgs e) { RowValidated?.Invoke(this, e); }
        protected virtual void OnBeforeScroll(RangeEventArgs e) { BeforeScroll?.Invoke(this, e); }
        protected virtual void OnEnterCell(EventArgs e) { EnterCell?.Invoke(this, e); }
        protected virtual void OnBeforeSort(SortColEventArgs e) { BeforeSort?.Invoke(this, e); }
        protected virtual void OnAfterSort(SortColEventArgs e) { AfterSort?.Invoke(this, e); }
    }

    /// <summary>
    /// C1FlexGrid defines no conversion to DataView; the explicit operator in this class exists
    /// only in this stub.
    /// </summary>
    public class C1FlexGrid : C1FlexGridBase
    {
        /// <summary>frmFroRes.ActivityDetailsMouseUp assigns the grid to a DataView variable: that gives the bound view (Nothing when unbound).</summary>
        public static explicit operator System.Data.DataView(C1FlexGrid grid) { return grid?.BoundList as System.Data.DataView; }
    }
}
