// Stand-in for the ComponentOne True DBGrid controls (C1.Win.C1TrueDBGrid.C1TrueDBGrid and C1TrueDBDropdown), written from
// the callers in 002_BelroVan. Each hosts a .NET DataGridView that binds to the DataTable/DataView/list set as DataSource,
// shows and edits its rows; the grid turns the DataGridView's events into the ones the forms handle (BeforeColEdit,
// BeforeColUpdate, AfterColUpdate, BeforeUpdate, BeforeDelete, RowColChange, ...). A column with a drop-down or with
// ValueItems shown as a combo box is edited in a ComboBox over the cell.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;

namespace C1.Win.C1TrueDBGrid
{
    public class C1DataColumn
    {
        internal BaseGrid _grid;
        internal PropertyDescriptor _pd;
        internal DataGridViewColumn _dgvCol;
        string _caption;
        public C1DataColumn() { }

        public string Caption
        {
            get { return _caption ?? DataField ?? ""; }
            set { _caption = value; if (_dgvCol != null) _dgvCol.HeaderText = value; }
        }
        /// <summary>The data source's field the column shows; set on a bound grid, the column shows that field from then on.</summary>
        public string DataField
        {
            get { return _dataField; }
            set { _dataField = value; _positional = false; _designed = true; _grid?.DataFieldChanged(this); }
        }
        internal string _dataField;
        /// <summary>A column of the layout rather than one made from a data source's field: it stays when the grid is bound again.</summary>
        internal bool _designed;
        /// <summary>A column of a missing layout known only by its position: it shows the data source's field at that position.</summary>
        internal bool _positional;
        public Type DataType { get; set; }
        public string NumberFormat { get { return _numberFormat; } set { _numberFormat = value; _grid?.Invalidate(true); } }
        string _numberFormat = "";
        public string EditMask { get; set; } = "";
        public bool EditMaskUpdate { get; set; }
        public int DataWidth { get; set; }
        public bool EnableDateTimeEditor { get; set; }
        public object DefaultValue { get; set; }
        public ValueItems ValueItems { get; } = new ValueItems();
        public C1TrueDBDropdown DropDown { get; set; }
        public int Index { get { return _grid == null ? -1 : _grid.Columns.IndexOf(this); } }

        /// <summary>The value in the current row (while the cell is being edited, the edited value).</summary>
        public object Value
        {
            get
            {
                if (_grid == null) return null;
                object pending; if (_grid.Pending(this, out pending)) return pending;
                return CellValue(_grid.CurrentRow);
            }
            set { if (_grid != null) _grid.SetValue(_grid.CurrentRow, this, value); }
        }
        /// <summary>The shown text in the current row (while the cell is being edited, the editor's text).</summary>
        public string Text
        {
            get
            {
                if (_grid == null) return "";
                string pending; if (_grid.PendingText(this, out pending)) return pending;
                return CellText(_grid.CurrentRow);
            }
            set { if (_grid != null) _grid.SetValue(_grid.CurrentRow, this, Parse(value)); }
        }
        public object CellValue(int row) { return _grid == null ? null : _grid.GetValue(row, this); }
        public string CellText(int row) { return Format(CellValue(row)); }

        internal string Format(object v)
        {
            if (v == null || v is DBNull) return "";
            if (ValueItems.Translate) { var vi = ValueItems.ByValue(v); if (vi != null) return Convert.ToString(vi.DisplayValue); }
            if (DropDown != null && DropDown.ValueTranslate) { var t = DropDown.TextOf(v); if (t != null) return t; }
            var f = v as IFormattable;
            var fmt = NumberFormat;
            if (f != null && !string.IsNullOrEmpty(fmt))
            {
                if (fmt == "Currency") fmt = "C"; else if (fmt == "Standard") fmt = "N2"; else if (fmt == "Percent") fmt = "P"; else if (fmt == "Short Date") fmt = "d"; else if (fmt == "Short Time") fmt = "t"; else if (fmt == "General Number") fmt = "G";
                return f.ToString(fmt, CultureInfo.CurrentCulture);
            }
            return Convert.ToString(v, CultureInfo.CurrentCulture);
        }

        internal object Parse(string text)
        {
            if (ValueItems.Translate) { var vi = ValueItems.ByText(text); if (vi != null) return vi.Value; }
            if (DropDown != null) { var v = DropDown.ValueOf(text); if (v != null) return v; }
            var t = DataType ?? _pd?.PropertyType;
            if (t == null || t == typeof(string) || t == typeof(object)) return text;
            if (string.IsNullOrEmpty(text)) return DBNull.Value;
            t = Nullable.GetUnderlyingType(t) ?? t;
            try { return Convert.ChangeType(text, t, CultureInfo.CurrentCulture); }
            catch (Exception ex) when (ex is FormatException || ex is InvalidCastException || ex is OverflowException)
            {
                decimal d;
                if (decimal.TryParse(text, NumberStyles.Any, CultureInfo.CurrentCulture, out d)) return Convert.ChangeType(d, t, CultureInfo.CurrentCulture);
                throw;
            }
        }
    }

    /// <summary>A column the code adds to a bound grid; with no DataField its cells come from UnboundColumnFetch.</summary>
    public class C1DropDataColumn : C1DataColumn
    {
        public C1DropDataColumn() { }
    }

    public class C1DataColumnCollection : CollectionBase
    {
        readonly BaseGrid _grid;
        internal C1DataColumnCollection(BaseGrid grid) { _grid = grid; }
        /// <summary>The column at the index; where the layout is missing, the designed columns up to the index are made.</summary>
        public C1DataColumn this[int index] { get { _grid.LayoutColumns(index + 1); return (C1DataColumn)List[index]; } }
        /// <summary>The column of the field (else of the caption); where the layout is missing, a designed column of that field is made.</summary>
        public C1DataColumn this[string name]
        {
            get
            {
                foreach (C1DataColumn c in List) if (string.Equals(c.DataField, name, StringComparison.OrdinalIgnoreCase)) return c;
                foreach (C1DataColumn c in List) if (string.Equals(c.Caption, name, StringComparison.OrdinalIgnoreCase)) return c;
                if (!_grid._layoutMissing) throw new ArgumentException("Column '" + name + "' is not in the grid.");
                var made = new C1DataColumn { _dataField = name, _designed = true };
                Add(made);
                return made;
            }
        }
        public int Add(C1DataColumn column) { int i = List.Add(column); _grid.ColumnAdded(column, -1); return i; }
        public void Insert(int index, C1DataColumn column) { List.Insert(index, column); _grid.ColumnAdded(column, index); }
        public int IndexOf(C1DataColumn column) { return List.IndexOf(column); }
        internal bool Contains(C1DataColumn column) { return List.Contains(column); }
        public int IndexOf(string name) { for (int i = 0; i < Count; i++) if (string.Equals(((C1DataColumn)List[i]).DataField, name, StringComparison.OrdinalIgnoreCase) || string.Equals(((C1DataColumn)List[i]).Caption, name, StringComparison.OrdinalIgnoreCase)) return i; return -1; }
        internal void AddQuiet(C1DataColumn column) { List.Add(column); }
    }

    public class C1DisplayColumn
    {
        readonly BaseGrid _grid;
        internal C1DisplayColumn(BaseGrid grid, C1DataColumn column)
        {
            _grid = grid; DataColumn = column;
            Style.Changed += (s, e) => _grid.Invalidate(true);
            HeadingStyle.Changed += (s, e) => _grid.ApplyHeading(this);
        }
        public C1DataColumn DataColumn { get; }
        public string Name { get { return DataColumn.Caption; } }
        public int Width
        {
            get { return DataColumn._dgvCol?.Width ?? _width; }
            set { _width = value; var c = DataColumn._dgvCol; if (c != null) { int w = Math.Max(2, value); if (w < c.MinimumWidth) c.MinimumWidth = w; c.Width = w; } }
        }
        int _width = 75;
        public bool Visible
        {
            get { return _visible; }
            set { _visible = value; if (DataColumn._dgvCol != null) DataColumn._dgvCol.Visible = value; }
        }
        bool _visible = true;
        public bool Locked
        {
            get { return _locked; }
            set { _locked = value; if (DataColumn._dgvCol != null) DataColumn._dgvCol.ReadOnly = value; }
        }
        bool _locked;
        public bool AllowSizing { get; set; } = true;
        public bool DropDownList { get; set; }
        public bool FetchStyle { get; set; }
        public Style Style { get; } = new Style();
        public Style HeadingStyle { get; } = new Style();
        public Style EditorStyle { get; } = new Style();
        /// <summary>Lays the set parts of the style over the column's cells.</summary>
        public void AddCellStyle(CellStyleFlag condition, Style style) { Merge(Style, style); }
        internal static void Merge(Style into, Style from)
        {
            if (from._back.HasValue) into.BackColor = from._back.Value;
            if (from._fore.HasValue) into.ForeColor = from._fore.Value;
            if (from._font != null) into.Font = from._font;
            if (from._horz.HasValue) into.HorizontalAlignment = from._horz.Value;
            if (from._vert.HasValue) into.VerticalAlignment = from._vert.Value;
            if (from._wrap.HasValue) into.WrapText = from._wrap.Value;
        }
    }

    public class C1DisplayColumnCollection : IEnumerable
    {
        readonly BaseGrid _grid;
        internal C1DisplayColumnCollection(BaseGrid grid) { _grid = grid; }
        public int Count { get { return _grid._order.Count; } }
        /// <summary>Columns in the order they are shown.</summary>
        public C1DisplayColumn this[int index] { get { _grid.LayoutColumns(index + 1); return _grid.Display(_grid._order[index]); } }
        public C1DisplayColumn this[string name] { get { return _grid.Display(_grid.Columns[name]); } }
        public C1DisplayColumn this[C1DataColumn column] { get { return _grid.Display(column); } }
        public int IndexOf(C1DisplayColumn column) { return _grid._order.IndexOf(column.DataColumn); }
        public void RemoveAt(int index) { _grid._order.RemoveAt(index); _grid.ApplyOrder(); }
        public void Insert(int index, C1DisplayColumn column) { _grid._order.Remove(column.DataColumn); _grid._order.Insert(index, column.DataColumn); _grid.ApplyOrder(); }
        public IEnumerator GetEnumerator() { foreach (C1DataColumn c in _grid._order) yield return _grid.Display(c); }
    }

    /// <summary>The row indexes of the split, the add-new row included (hidden while a row is typed into it, it follows that row).</summary>
    public class SplitRowCollection : CollectionBase
    {
        internal SplitRowCollection(BaseGrid grid)
        {
            foreach (DataGridViewRow r in grid._dgv.Rows) InnerList.Add(r.Index);
            if ((grid as C1TrueDBGrid)?._newRow >= 0) InnerList.Add(grid._dgv.Rows.Count);
        }
        public int this[int index] { get { return (int)InnerList[index]; } }
    }

    public class Split
    {
        readonly BaseGrid _grid;
        internal Split(BaseGrid grid) { _grid = grid; DisplayColumns = new C1DisplayColumnCollection(grid); }
        public SplitRowCollection Rows { get { return new SplitRowCollection(_grid); } }
        public void AddCellStyle(CellStyleFlag condition, Style style) { C1DisplayColumn.Merge(_grid.Style, style); }
        public C1DisplayColumnCollection DisplayColumns { get; }
        public int ColumnCaptionHeight { get; set; } = 17;
        public Style HeadingStyle { get; } = new Style();
    }

    public class SplitCollection
    {
        readonly Split _split;
        internal SplitCollection(BaseGrid grid) { _split = new Split(grid); }
        public int Count { get { return 1; } }
        /// <summary>The grid has one split.</summary>
        public Split this[int index] { get { if (index != 0) throw new ArgumentOutOfRangeException(nameof(index)); return _split; } }
        public Split this[int row, int col] { get { return this[col]; } }
    }

    public class SelectedRowCollection : IEnumerable
    {
        readonly BaseGrid _grid;
        internal SelectedRowCollection(BaseGrid grid) { _grid = grid; }
        public int Count { get { return _grid._dgv.SelectedRows.Count; } }
        public int this[int index] { get { return _grid._dgv.SelectedRows[index].Index; } }
        public int Add(int row) { if (row >= 0 && row < _grid._dgv.Rows.Count) _grid._dgv.Rows[row].Selected = true; return row; }
        public void Clear() { _grid._dgv.ClearSelection(); }
        public bool Contains(int row) { return row >= 0 && row < _grid._dgv.Rows.Count && _grid._dgv.Rows[row].Selected; }
        public IEnumerator GetEnumerator() { foreach (DataGridViewRow r in _grid._dgv.SelectedRows) yield return r.Index; }
    }

    /// <summary>
    /// The hosted DataGridView. Bound to a list, it adds no item of its own when the cursor enters its new row: Mono's adds one
    /// there, takes it for the new row again when its first cell is committed and moves on, so what is typed scatters over rows.
    /// The grid adds the item itself when typing begins there (C1TrueDBGrid.BeginNewRow).
    /// </summary>
    internal class GridView : DataGridView
    {
        protected override void OnUserAddedRow(DataGridViewRowEventArgs e) { if (DataSource == null) base.OnUserAddedRow(e); }

        /// <summary>
        /// Mono's looks for the cell under the mouse after raising DoubleClick, through its window: where the screen's handler
        /// closed the screen (a listing that opens the row double-clicked on another screen), the grid is gone by then.
        /// </summary>
        protected override void OnDoubleClick(EventArgs e) { try { base.OnDoubleClick(e); } catch (ObjectDisposedException) when (IsDisposed) { } }

        /// <summary>
        /// Mono's begins the cell's edit as the current cell is clicked (setting it current again), and on a key's down,
        /// character and up alike: a check box is toggled once, by the click (CellClick) or the key's down.
        /// </summary>
        protected override bool ProcessKeyEventArgs(ref Message m) { int k = _msg; _msg = m.Msg; try { return base.ProcessKeyEventArgs(ref m); } finally { _msg = k; } }
        int _msg;
        internal bool Toggles { get { return _msg == 0 || _msg == 0x100; } }

        /// <summary>
        /// When its list deletes or resets rows (a screen saves and accepts its table's changes), Mono's keeps as current a cell of a
        /// row it removed: leaving that cell raises no CellLeave or RowLeave (Mono fails on the removed row), and when the focus
        /// leaves, the cell at the same place becomes current (Mono fails repainting the removed one).
        /// </summary>
        protected override void OnCellLeave(DataGridViewCellEventArgs e) { if (!RemovedCell) base.OnCellLeave(e); }
        protected override void OnRowLeave(DataGridViewCellEventArgs e) { if (!RemovedCell) base.OnRowLeave(e); }
        bool RemovedCell { get { return CurrentCell != null && CurrentCell.DataGridView != this; } }
        protected override void OnLostFocus(EventArgs e)
        {
            if (RemovedCell) ToCellAddress();
            base.OnLostFocus(e);
        }

        /// <summary>
        /// Enter or Tab commits the cell before the cursor moves on; where the screen saves its table then, Mono's moves on to a
        /// row it has just removed and fails: the cursor goes to the cell at the place it was moving to.
        /// </summary>
        protected override bool ProcessDataGridViewKey(KeyEventArgs e)
        {
            // The Delete key on a row picked by its selector deletes it as the grid's Delete does (Mono's removes it from the list
            // with no BeforeDelete or AfterDelete); the focus comes back after the screen's questions (Mono's leaves it with them).
            if ((e.KeyData & Keys.KeyCode) == Keys.Delete && DeleteKey != null && AllowUserToDeleteRows && SelectedRows.Count > 0 && !IsCurrentCellInEditMode)
            {
                DeleteKey(SelectedRows[0].Index);
                Focus();
                return true;
            }
            bool last = e.KeyData == Keys.Enter && CurrentCellAddress.Y == Rows.Count - 1;
            bool done = true;
            try { done = base.ProcessDataGridViewKey(e); }
            catch (ArgumentException) when (RemovedCell) { ToCellAddress(); }
            if (last) EnterOnLastRow?.Invoke();
            return done;
        }
        /// <summary>Enter on the last row, which stays current (the grid commits the row typed into its new row then).</summary>
        internal Action EnterOnLastRow;
        internal Action<int> DeleteKey;

        /// <summary>
        /// Every move of the cursor asks the grid first (the row left is committed before Mono's DataGridView moves on, so
        /// that BeforeUpdate can keep the cursor on it); false keeps the cursor where it is. Moving to the new row, Mono's sets
        /// its list's position past the last item, which the list takes as the last one and moves the cursor back there: the
        /// cursor stays on the new row.
        /// </summary>
        protected override bool SetCurrentCellAddressCore(int columnIndex, int rowIndex, bool setAnchorCellAddress, bool validateCurrentCell, bool throughMouseClick)
        {
            if (_toNewRow >= 0 && rowIndex >= 0 && rowIndex != _toNewRow) return false;
            if (Moving != null && !Moving(columnIndex, rowIndex)) return false;
            int k = _msg, n = _toNewRow; _msg = -1;
            if (DataSource != null && rowIndex >= 0 && rowIndex == NewRowIndex) _toNewRow = rowIndex;
            try { return base.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick); }
            finally { _msg = k; _toNewRow = n; }
        }
        internal Func<int, int, bool> Moving;
        int _toNewRow = -1;

        /// <summary>
        /// Leaving the grid ends the cell's edit (Mono's DataGridView does so on Leave); a cell the grid refuses stays in its
        /// edit and the focus goes on (Mono would take it back, and a screen's own Leave handler would then ask again, in a loop).
        /// </summary>
        protected override void OnLeave(EventArgs e)
        {
            if (Leaving != null && !Leaving()) return;
            base.OnLeave(e);
        }
        internal Func<bool> Leaving;

        /// <summary>Turns the text typed into a cell (of the column at the index) into the cell's value.</summary>
        internal Func<int, object, object> ParseCell;

        internal void TabKey(bool back) { ProcessTabKey(back ? Keys.Shift | Keys.Tab : Keys.Tab); }

        internal void ToCellAddress()
        {
            var a = CurrentCellAddress;
            try { CurrentCell = a.Y >= 0 && a.Y < Rows.Count && a.X >= 0 && a.X < ColumnCount ? Rows[a.Y].Cells[a.X] : null; }
            catch (InvalidOperationException) { CurrentCell = null; }
        }
    }

    /// <summary>A cell whose typed text the grid turns into its value (Mono's cell converts it itself and raises no CellParsing).</summary>
    internal class GridCell : DataGridViewTextBoxCell
    {
        public override object ParseFormattedValue(object formattedValue, DataGridViewCellStyle cellStyle, TypeConverter formattedValueTypeConverter, TypeConverter valueTypeConverter)
        {
            var parse = (DataGridView as GridView)?.ParseCell;
            return parse != null ? parse(ColumnIndex, formattedValue) : base.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter);
        }
    }

    /// <summary>What the grid and the drop-down share: the hosted DataGridView, the columns, the binding and the look.</summary>
    public class BaseGrid : Control, ISupportInitialize
    {
        internal readonly DataGridView _dgv;
        readonly Dictionary<C1DataColumn, C1DisplayColumn> _display = new Dictionary<C1DataColumn, C1DisplayColumn>();
        internal readonly List<C1DataColumn> _order = new List<C1DataColumn>();
        object _dataSource; string _dataMember = "";
        internal IList _list;
        /// <summary>The list the DataGridView is bound to: the data source's list as the grid hands it on (see GridList).</summary>
        internal GridList _view;
        /// <summary>How many times the grid was bound; true while it is.</summary>
        internal int _binds; internal bool _inBind;

        public BaseGrid()
        {
            _dgv = new GridView
            {
                Dock = DockStyle.Fill, AutoGenerateColumns = false, AllowUserToAddRows = false, AllowUserToDeleteRows = false,
                RowHeadersWidth = 20, BackgroundColor = SystemColors.AppWorkspace, EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2,
                SelectionMode = DataGridViewSelectionMode.CellSelect, MultiSelect = false,
            };
            Controls.Add(_dgv);
            Columns = new C1DataColumnCollection(this);
            Splits = new SplitCollection(this);
            _dgv.CellFormatting += Dgv_CellFormatting;
            _dgv.CellPainting += Dgv_CellPainting;
            _dgv.DataError += (s, e) => { e.ThrowException = false; };
            _dgv.Click += (s, e) => OnClick(e);
            _dgv.DoubleClick += (s, e) => OnDoubleClick(e);
            _dgv.MouseDown += (s, e) => OnMouseDown(e);
            _dgv.MouseUp += (s, e) => OnMouseUp(e);
            _dgv.MouseMove += (s, e) => OnMouseMove(e);
            _dgv.KeyDown += (s, e) => OnKeyDown(e);
            _dgv.KeyUp += (s, e) => OnKeyUp(e);
            _dgv.KeyPress += (s, e) => OnKeyPress(e);
            foreach (var st in new[] { Style, EvenRowStyle, OddRowStyle, HeadingStyle, HighLightRowStyle, SelectedStyle })
                st.Changed += (s, e) => ApplyLook();
        }

        /// <summary>The grid's focus is its DataGridView's (its editor's while a cell is edited), where the keys typed are handled.</summary>
        protected override void OnGotFocus(EventArgs e)
        {
            base.OnGotFocus(e);
            var ec = _dgv.EditingControl;
            if (ec != null && ec.Visible) ec.Focus(); else _dgv.Focus();
        }

        // ----- columns and binding -----
        public C1DataColumnCollection Columns { get; }
        public SplitCollection Splits { get; }
        public C1DisplayColumnCollection DisplayColumns { get { return Splits[0].DisplayColumns; } }

        internal C1DisplayColumn Display(C1DataColumn c)
        {
            C1DisplayColumn d;
            if (!_display.TryGetValue(c, out d)) { d = new C1DisplayColumn(this, c); _display[c] = d; }
            return d;
        }

        public object DataSource { get { return _dataSource; } set { _dataSource = value; Bind(); } }
        public string DataMember { get { return _dataMember; } set { _dataMember = value ?? ""; if (_dataSource != null) Bind(); } }

        void Bind() { Bind(false); }
        /// <summary>Binds the columns to the data source's fields. Unless holdFields, the columns become the data source's fields in its
        /// order: the field at position j is shown by the designed column at index j that stands for a missing layout's position, else
        /// by a column of that DataField, else by a new column; designed columns left over follow, unbound.</summary>
        void Bind(bool holdFields)
        {
            _inBind = true;
            try { BindList(holdFields); } finally { _inBind = false; }
            _binds++;
            OnBound();
        }

        void BindList(bool holdFields)
        {
            // A row typed into the new row and not yet committed is dropped with the list it was typed into.
            if (_view != null) { _view.EndNew(false); _view.Detach(); _view = null; }
            _list = _dataSource == null ? null : Binding.List(_dataSource, _dataMember);
            var props = Binding.Properties(_list);
            _dgv.DataSource = null;
            _dgv.Columns.Clear();
            var old = new List<C1DataColumn>(); foreach (C1DataColumn c in Columns) old.Add(c);
            Columns.Clear();
            if (holdFields && old.Count > 0)
                foreach (var c in old) { c._pd = props.Find(c.DataField ?? "", true); Columns.AddQuiet(c); }
            else
            {
                var used = new HashSet<C1DataColumn>();
                for (int j = 0; j < props.Count; j++)
                {
                    var pd = props[j];
                    C1DataColumn c = j < old.Count && old[j]._positional ? old[j] : null;
                    if (c == null) c = old.Find(x => !x._positional && !used.Contains(x) && string.Equals(x.DataField, pd.Name, StringComparison.OrdinalIgnoreCase));
                    if (c == null) c = new C1DataColumn { _dataField = pd.Name };
                    if (c._positional) c._dataField = pd.Name;
                    if (c._positional || !c._designed || c.DataType == null) c.DataType = pd.PropertyType;
                    c._pd = pd;
                    used.Add(c);
                    Columns.AddQuiet(c);
                }
                foreach (var c in old)
                    if (c._designed && !used.Contains(c))
                    {
                        var same = c._positional ? null : props.Find(c.DataField ?? "", true);
                        c._pd = same; if (c._positional) c._dataField = null;
                        Columns.AddQuiet(c);
                    }
            }
            _order.Clear();
            foreach (C1DataColumn c in Columns) { MakeDgvColumn(c); _order.Add(c); }
            if (_list != null) _dgv.DataSource = _view = new GridList(_list);
            ApplyLook();
        }
        internal virtual void OnBound() { }

        internal void ColumnAdded(C1DataColumn c, int index)
        {
            if (_list != null) c._pd = Binding.Properties(_list).Find(c.DataField ?? "", true);
            MakeDgvColumn(c);
            if (index < 0 || index > _order.Count) _order.Add(c); else _order.Insert(index, c);
            ApplyOrder();
        }

        /// <summary>A bound column set to another DataField shows that field.</summary>
        internal void DataFieldChanged(C1DataColumn c)
        {
            if (_list == null || !Columns.Contains(c)) return;
            c._pd = Binding.Properties(_list).Find(c.DataField ?? "", true);
            if (c._pd != null) c.DataType = c._pd.PropertyType;
            var dc = c._dgvCol;
            if (dc == null || dc.DataGridView == null) return;
            dc.DataPropertyName = c._pd?.Name ?? "";
            dc.Name = c.DataField ?? c.Caption;
            dc.HeaderText = c.Caption;
            // The DataGridView reads the fields when it is bound, so it is bound again (on the same row and cell).
            var cell = _dgv.CurrentCell;
            int row = cell?.RowIndex ?? -1, col = cell?.ColumnIndex ?? -1;
            _dgv.DataSource = null;
            _dgv.DataSource = _view;
            if (row >= 0 && row < _dgv.Rows.Count && _dgv.Columns[col].Visible)
                try { _dgv.CurrentCell = _dgv.Rows[row].Cells[col]; } catch (InvalidOperationException) { }
        }

        internal void ApplyOrder()
        {
            int i = 0;
            foreach (var c in _order) if (c._dgvCol != null && c._dgvCol.DataGridView != null) c._dgvCol.DisplayIndex = i++;
        }

        /// <summary>The current row, 0-based; -1 for none.</summary>
        public int Row
        {
            get { return CurrentRow; }
            set
            {
                if (value < 0 || value >= _dgv.Rows.Count) { if (value < 0) try { _dgv.CurrentCell = null; } catch (InvalidOperationException) { } return; }
                int col = _dgv.CurrentCell?.ColumnIndex ?? -1;
                if (col < 0 || !_dgv.Columns[col].Visible) { col = -1; foreach (DataGridViewColumn dc in _dgv.Columns) if (dc.Visible) { col = dc.Index; break; } }
                if (col >= 0) _dgv.CurrentCell = _dgv.Rows[value].Cells[col];
            }
        }

        /// <summary>Takes back the styles laid over the cells.</summary>
        public void ClearCellStyle(CellStyleFlag condition)
        {
            foreach (var d in _display.Values) { var s = d.Style; s._back = null; s._fore = null; s._font = null; s._horz = null; s._vert = null; s._wrap = null; }
            Invalidate(true);
        }

        void MakeDgvColumn(C1DataColumn c)
        {
            c._grid = this;
            var d = Display(c);
            var dc = new DataGridViewTextBoxColumn
            {
                CellTemplate = new GridCell(), MinimumWidth = 2, HeaderText = c.Caption, Name = c.DataField ?? c.Caption, DataPropertyName = c._pd?.Name ?? "",
                Width = Math.Max(2, d.Width), Visible = d.Visible, ReadOnly = d.Locked || (c._pd != null && c._pd.IsReadOnly),
                SortMode = AllowSort ? DataGridViewColumnSortMode.Automatic : DataGridViewColumnSortMode.NotSortable,
            };
            c._dgvCol = dc;
            _dgv.Columns.Add(dc);
            ApplyHeading(d);
        }

        internal C1DataColumn ColumnOf(int dgvIndex)
        {
            foreach (C1DataColumn c in Columns) if (c._dgvCol != null && c._dgvCol.Index == dgvIndex) return c;
            return null;
        }

        internal int CurrentRow { get { return _dgv.CurrentCell?.RowIndex ?? -1; } }

        internal object GetValue(int row, C1DataColumn c)
        {
            var item = Item(row);
            if (item != null && c._pd != null) return c._pd.GetValue(item);
            if (row >= 0 && row < _dgv.Rows.Count && c._dgvCol != null) return _dgv.Rows[row].Cells[c._dgvCol.Index].Value;
            return null;
        }

        internal virtual void SetValue(int row, C1DataColumn c, object value)
        {
            var item = Item(row);
            if (item != null && c._pd != null) c._pd.SetValue(item, value ?? DBNull.Value);
            else if (row >= 0 && row < _dgv.Rows.Count && c._dgvCol != null) _dgv.Rows[row].Cells[c._dgvCol.Index].Value = value;
            else throw new InvalidOperationException("The grid has no current row.");
            _dgv.InvalidateRow(row);
        }

        internal object Item(int row)
        {
            if (row < 0 || row >= _dgv.Rows.Count || _dgv.Rows[row].IsNewRow) return null;
            return GridList.Unwrap(_dgv.Rows[row].DataBoundItem);
        }

        internal virtual bool Pending(C1DataColumn c, out object value) { value = null; return false; }
        internal virtual bool PendingText(C1DataColumn c, out string text) { text = null; return false; }

        public void ClearFields() { _dgv.Columns.Clear(); Columns.Clear(); _display.Clear(); _order.Clear(); }
        public void Rebind() { Bind(true); }
        public void Rebind(bool holdFields) { Bind(holdFields); }

        // ----- look -----
        public Style Style { get; set; } = new Style();
        public Style CaptionStyle { get; set; } = new Style();
        public Style EvenRowStyle { get; set; } = new Style();
        public Style OddRowStyle { get; set; } = new Style();
        public Style FooterStyle { get; set; } = new Style();
        public Style HeadingStyle { get; set; } = new Style();
        public Style HighLightRowStyle { get; set; } = new Style();
        public Style RecordSelectorStyle { get; set; } = new Style();
        public Style SelectedStyle { get; set; } = new Style();
        public Style EditorStyle { get; set; } = new Style();
        public Style FilterBarStyle { get; set; } = new Style();
        public Style GroupStyle { get; set; } = new Style();
        public Style InactiveStyle { get; set; } = new Style();
        public Util.GridLines RowDivider { get; set; } = new Util.GridLines();
        public Color RowSubDividerColor { get; set; } = Color.DarkGray;
        public GridImages Images { get; } = new GridImages();
        /// <summary>
        /// The layout string the designer kept; any string (also "") is accepted and kept. Its column definitions
        /// (&lt;C1DataColumn Caption="..." DataField="..."&gt;) become the grid's columns, which is all an unbound grid has;
        /// a data source's columns replace them. The rest of the layout is not applied. A layout without column
        /// definitions is a missing layout: its designed columns are then made as the code names them (see LayoutColumns
        /// and Bind).
        /// </summary>
        public string PropBag
        {
            get { return _propBag; }
            set
            {
                _propBag = value ?? "";
                var found = System.Text.RegularExpressions.Regex.Matches(_propBag, "<C1DataColumn\\b([^>]*)>");
                foreach (System.Text.RegularExpressions.Match c in found)
                    Columns.Add(new C1DataColumn { Caption = PropBagAttr(c.Groups[1].Value, "Caption"), DataField = PropBagAttr(c.Groups[1].Value, "DataField") });
                _layoutMissing = found.Count == 0;
            }
        }
        string _propBag = "";
        internal bool _layoutMissing;
        static string PropBagAttr(string attrs, string name)
        {
            var m = System.Text.RegularExpressions.Regex.Match(attrs, "\\b" + name + "=\"([^\"]*)\"");
            return m.Success ? m.Groups[1].Value : "";
        }

        /// <summary>Where the layout is missing, makes its designed columns up to count: the code indexes them, so the layout held them.</summary>
        internal void LayoutColumns(int count)
        {
            if (!_layoutMissing) return;
            while (Columns.Count < count) Columns.Add(new C1DataColumn { _designed = true, _positional = true });
        }
        public bool AlternatingRows { get { return _alt; } set { _alt = value; ApplyLook(); } }
        bool _alt;
        public int CaptionHeight { get; set; } = 17;
        public int ColumnCaptionHeight { get { return Splits[0].ColumnCaptionHeight; } set { Splits[0].ColumnCaptionHeight = value; if (value > 4) _dgv.ColumnHeadersHeight = value + 4; } }
        public int ColumnFooterHeight { get; set; } = 17;
        public int RowHeight { get { return _dgv.RowTemplate.Height; } set { _dgv.RowTemplate.Height = Math.Max(value + 4, 4); } }
        public bool ColumnHeaders { get { return _dgv.ColumnHeadersVisible; } set { _dgv.ColumnHeadersVisible = value; } }
        public bool AllowColMove { get { return _dgv.AllowUserToOrderColumns; } set { _dgv.AllowUserToOrderColumns = value; } }
        public bool AllowColSelect { get; set; } = true;
        public RowSizingEnum AllowRowSizing { get { return _dgv.AllowUserToResizeRows ? RowSizingEnum.AllRows : RowSizingEnum.None; } set { _dgv.AllowUserToResizeRows = value != RowSizingEnum.None; } }
        public bool AllowSort
        {
            get { return _allowSort; }
            set { _allowSort = value; foreach (DataGridViewColumn c in _dgv.Columns) c.SortMode = value ? DataGridViewColumnSortMode.Automatic : DataGridViewColumnSortMode.NotSortable; }
        }
        bool _allowSort = true;
        public bool ScrollTips { get; set; }
        public bool FetchRowStyles { get; set; }
        public bool ExtendRightColumn { get; set; }
        public PrintInfo PrintInfo { get; } = new PrintInfo();
        public PreviewInfo PreviewInfo { get; } = new PreviewInfo();
        public HScrollBarInfo HScrollBar { get; } = new HScrollBarInfo();

        internal void ApplyLook()
        {
            var d = _dgv.DefaultCellStyle;
            if (Style._back.HasValue) d.BackColor = Style._back.Value;
            if (Style._fore.HasValue) d.ForeColor = Style._fore.Value;
            if (Style._font != null) d.Font = Style._font;
            if (HighLightRowStyle._back.HasValue) d.SelectionBackColor = HighLightRowStyle._back.Value;
            if (HighLightRowStyle._fore.HasValue) d.SelectionForeColor = HighLightRowStyle._fore.Value;
            if (_alt && OddRowStyle._back.HasValue) _dgv.AlternatingRowsDefaultCellStyle.BackColor = OddRowStyle._back.Value;
            if (HeadingStyle._font != null) _dgv.ColumnHeadersDefaultCellStyle.Font = HeadingStyle._font;
            Invalidate(true);
        }

        internal void ApplyHeading(C1DisplayColumn d)
        {
            var col = d.DataColumn._dgvCol;
            if (col == null) return;
            var h = d.HeadingStyle;
            if (h._horz.HasValue) col.HeaderCell.Style.Alignment = Align(h.HorizontalAlignment, AlignVertEnum.Center);
            if (h._back.HasValue) col.HeaderCell.Style.BackColor = h.BackColor;
            if (h._fore.HasValue) col.HeaderCell.Style.ForeColor = h.ForeColor;
        }

        internal static DataGridViewContentAlignment Align(AlignHorzEnum h, AlignVertEnum v)
        {
            int baseV = v == AlignVertEnum.Top ? 1 : v == AlignVertEnum.Bottom ? 256 : 16;
            int mul = h == AlignHorzEnum.Center ? 2 : h == AlignHorzEnum.Far ? 4 : 1;
            return (DataGridViewContentAlignment)(baseV * mul);
        }

        internal virtual Style DoFetchCellStyle(int row, int col, C1DisplayColumn d, Style s) { return s; }

        void Dgv_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            if (e.RowIndex < 0) return;
            var c = ColumnOf(e.ColumnIndex);
            if (c == null) return;
            var d = Display(c);
            var s = d.Style;
            if (d.FetchStyle) s = DoFetchCellStyle(e.RowIndex, e.ColumnIndex, d, new Style { _back = s._back, _fore = s._fore, _font = s._font, _horz = s._horz, _wrap = s._wrap });
            if (s._back.HasValue) e.CellStyle.BackColor = s.BackColor;
            if (s._fore.HasValue) e.CellStyle.ForeColor = s.ForeColor;
            if (s._font != null) e.CellStyle.Font = s._font;
            if (s._wrap.HasValue) e.CellStyle.WrapMode = s._wrap.Value ? DataGridViewTriState.True : DataGridViewTriState.False;
            if (s._horz.HasValue || s._vert.HasValue) e.CellStyle.Alignment = Align(s.HorizontalAlignment, s.VerticalAlignment);
            if (e.Value != null && !(e.Value is DBNull) && (c.ValueItems.Translate || !string.IsNullOrEmpty(c.NumberFormat) || c.DropDown != null && c.DropDown.ValueTranslate))
            {
                e.Value = c.Format(e.Value);
                e.FormattingApplied = true;
            }
        }

        /// <summary>A column presented as check boxes shows a box, ticked for a true value.</summary>
        void Dgv_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            var c = e.RowIndex < 0 ? null : ColumnOf(e.ColumnIndex);
            if (c == null || c.ValueItems.Presentation != PresentationEnum.CheckBox) return;
            e.PaintBackground(e.ClipBounds, (e.State & DataGridViewElementStates.Selected) != 0);
            int size = Math.Min(13, Math.Min(e.CellBounds.Width, e.CellBounds.Height) - 2);
            if (size > 2) ControlPaint.DrawCheckBox(e.Graphics, e.CellBounds.X + (e.CellBounds.Width - size) / 2, e.CellBounds.Y + (e.CellBounds.Height - size) / 2, size, size, IsChecked(e.Value) ? ButtonState.Checked : ButtonState.Normal);
            e.Handled = true;
        }

        internal static bool IsChecked(object v)
        {
            if (v is bool) return (bool)v;
            var t = Convert.ToString(v, CultureInfo.InvariantCulture);
            return string.Equals(t, "True", StringComparison.OrdinalIgnoreCase) || t == "1" || t == "-1";
        }

        public void BeginInit() { }
        public void EndInit() { }
    }

    public class C1TrueDBGrid : BaseGrid
    {
        C1DataColumn _editCol; string _editText; bool _inValidate;
        ComboBox _combo; int _comboRow = -1; C1DataColumn _comboCol;
        int _lastRow = -1, _lastCol = -1;

        public C1TrueDBGrid()
        {
            _dgv.CellBeginEdit += Dgv_CellBeginEdit;
            _dgv.CellValidating += Dgv_CellValidating;
            _dgv.CellEndEdit += Dgv_CellEndEdit;
            ((GridView)_dgv).ParseCell = ParseCell;
            ((GridView)_dgv).Moving = Dgv_Moving;
            ((GridView)_dgv).Leaving = Dgv_Leaving;
            _dgv.Enter += (s, e) => _refusedText = null;
            ((GridView)_dgv).DeleteKey = r => { if (r != CurrentRow) Row = r; if (r == CurrentRow) Delete(); };
            _dgv.UserAddedRow += (s, e) => { _newRow = e.Row.Index - 1; _rowDirty = true; OnAddNew?.Invoke(this, EventArgs.Empty); };
            _dgv.CurrentCellChanged += Dgv_CurrentCellChanged;
            ((GridView)_dgv).EnterOnLastRow = () => { if (_newRow >= 0 && CurrentRow == _newRow) UpdateData(); };
            _dgv.SelectionChanged += (s, e) => OnSelChange(new CancelEventArgs());
            _dgv.Scroll += (s, e) => EndCombo(true);
            _dgv.CellMouseDown += (s, e) => { _destRow = e.RowIndex; _keyChar = (char)0; };
            // A click on a check box ticks or clears it.
            _dgv.CellClick += (s, e) => { var c = e.RowIndex < 0 ? null : ColumnOf(e.ColumnIndex); if (c != null && c.ValueItems.Presentation == PresentationEnum.CheckBox && CurrentRow == e.RowIndex) _dgv.BeginEdit(false); };
            _dgv.KeyDown += (s, e) => { _destRow = e.KeyCode == Keys.Up ? CurrentRow - 1 : e.KeyCode == Keys.Down ? CurrentRow + 1 : CurrentRow; };
            _dgv.CellFormatting += (s, e) =>
            {
                var c = e.RowIndex < 0 ? null : ColumnOf(e.ColumnIndex);
                if (c == null || c._pd != null || UnboundColumnFetch == null) return;
                var u = new UnboundColumnFetchEventArgs(e.RowIndex, Columns.IndexOf(c), c);
                UnboundColumnFetch(this, u);
                e.Value = c.Format(u.Value); e.FormattingApplied = true;
            };
        }

        // ----- settings -----
        public bool AllowAddNew { get { return _allowAddNew; } set { _allowAddNew = value; _dgv.AllowUserToAddRows = value; } }
        bool _allowAddNew;
        public bool AllowDelete { get { return _dgv.AllowUserToDeleteRows; } set { _dgv.AllowUserToDeleteRows = value; } }
        public bool AllowUpdate { get { return !_dgv.ReadOnly; } set { _dgv.ReadOnly = !value; } }
        public bool AllowFilter { get; set; }
        public bool AllowRowSelect { get { return _dgv.RowHeadersVisible; } set { _dgv.RowHeadersVisible = value; } }
        public bool AllowUpdateOnBlur { get; set; } = true;
        public bool EditDropDown { get; set; }
        public bool TabAcrossSplits { get; set; }
        public bool WrapCellPointer { get; set; }
        public TabActionEnum TabAction { get { return _tabAction; } set { _tabAction = value; _dgv.StandardTab = value == TabActionEnum.ControlNavigation; } }
        TabActionEnum _tabAction;
        public DirectionAfterEnterEnum DirectionAfterEnter { get; set; } = DirectionAfterEnterEnum.MoveRight;
        /// <summary>
        /// AddNewCurrent while the cursor is on the new row, AddNewPending while a row typed there (or given a value by the
        /// code) is not yet committed, else NoAddNew.
        /// </summary>
        public AddNewModeEnum AddNewMode
        {
            get
            {
                int r = CurrentRow;
                if (r >= 0 && r == _newRow) return AddNewModeEnum.AddNewPending;
                return r >= 0 && r < _dgv.Rows.Count && _dgv.Rows[r].IsNewRow ? AddNewModeEnum.AddNewCurrent : AddNewModeEnum.NoAddNew;
            }
        }
        public CellTipEnum CellTips { get; set; }
        public string GroupByCaption { get; set; } = "";
        public Color ExpandColor { get; set; } = Color.Black;
        public Color CollapseColor { get; set; } = Color.Black;
        public bool RecordSelectors { get { return _dgv.RowHeadersVisible; } set { _dgv.RowHeadersVisible = value; } }
        public int RecordSelectorWidth { get { return _dgv.RowHeadersWidth; } set { _dgv.RowHeadersWidth = Math.Max(4, value); } }
        public MarqueeEnum MarqueeStyle
        {
            get { return _marquee; }
            set { _marquee = value; _dgv.SelectionMode = value == MarqueeEnum.HighlightRow || value == MarqueeEnum.HighlightRowRaiseCell ? DataGridViewSelectionMode.FullRowSelect : DataGridViewSelectionMode.CellSelect; }
        }
        MarqueeEnum _marquee = MarqueeEnum.DottedCellBorder;
        public MultiSelectEnum MultiSelect { get { return _multi; } set { _multi = value; _dgv.MultiSelect = value != MultiSelectEnum.None; } }
        MultiSelectEnum _multi = MultiSelectEnum.Simple;
        public SelectedRowCollection SelectedRows { get { return new SelectedRowCollection(this); } }
        public int VisibleRows { get { return _dgv.DisplayedRowCount(false); } }

        // ----- cursor -----
        /// <summary>The row the cursor goes to (in BeforeRowColChange) or is on.</summary>
        public int DestinationRow { get { return _destRow >= 0 ? _destRow : CurrentRow; } }
        int _destRow = -1;
        /// <summary>The current column, its index in Columns.</summary>
        public int Col
        {
            get { var c = _dgv.CurrentCell == null ? null : ColumnOf(_dgv.CurrentCell.ColumnIndex); return c == null ? -1 : Columns.IndexOf(c); }
            set { var c = Columns[value]; MoveTo(Math.Max(0, CurrentRow), c._dgvCol.Index); }
        }
        int FirstVisibleCol() { foreach (DataGridViewColumn c in _dgv.Columns) if (c.Visible) return c.Index; return 0; }

        void MoveTo(int row, int dgvCol)
        {
            if (row < 0 || row >= _dgv.Rows.Count || dgvCol < 0 || dgvCol >= _dgv.Columns.Count) return;
            if (!_dgv.Columns[dgvCol].Visible) dgvCol = FirstVisibleCol();
            _dgv.CurrentCell = _dgv.Rows[row].Cells[dgvCol];
        }
        public void MoveFirst() { Row = 0; }
        public void MoveNext() { Row = Row + 1; }
        public void MoveRelative(int offset) { Row = Row + offset; }
        public void MoveRelative(int offset, int row) { Row = row + offset; }
        public int RowCount { get { return _dgv.Rows.Count - (_dgv.AllowUserToAddRows ? 1 : 0); } }

        public bool EditActive
        {
            get { return _dgv.IsCurrentCellInEditMode || _combo != null; }
            set { if (value) _dgv.BeginEdit(true); else { EndCombo(false); _dgv.EndEdit(); } }
        }
        /// <summary>True while the current row has changes not yet written to the data source.</summary>
        public bool DataChanged
        {
            get { return _rowDirty || _dgv.IsCurrentCellDirty; }
            set
            {
                if (value) return;
                _dgv.CancelEdit();
                if (CurrentRow >= 0 && CurrentRow == _newRow) DropNewRow(); else (Item(CurrentRow) as IEditableObject)?.CancelEdit();
                _rowDirty = false;
            }
        }
        bool _rowDirty;

        /// <summary>Ends the edit and writes the current row to the data source (BeforeUpdate may refuse it).</summary>
        public void UpdateData()
        {
            EndCombo(false);
            if (_combo != null) return;
            if (_dgv.IsCurrentCellInEditMode && _editCol != null)
            {
                // A refused cell stays in its edit; the focus stays where it is going (a screen updates its grid as it is left).
                var text = _dgv.EditingControl?.Text;
                if (!CheckEdit(CurrentRow, _editCol, text)) return;
                _checkedText = _dgv.EditingControl?.Text;
                try { if (!_dgv.EndEdit()) return; } finally { _checkedText = null; }
            }
            else if (_dgv.IsCurrentCellInEditMode && !_dgv.EndEdit()) return;
            if (CurrentRow >= 0 && CurrentRow == _newRow && !_newRowTyped) return;
            if (!CommitRow(CurrentRow)) return;
            if (CurrentRow != _newRow) (Item(CurrentRow) as IEditableObject)?.EndEdit();
        }

        /// <summary>
        /// Deletes the current row (BeforeDelete may refuse it) from the data source. The row typed into the new row and not
        /// yet committed is no row of the data source: it is dropped, with no BeforeDelete (as a screen's BeforeUpdate drops an
        /// empty new row).
        /// </summary>
        public void Delete()
        {
            int r = CurrentRow;
            if (r < 0 || _dgv.Rows[r].IsNewRow) return;
            if (r == _newRow)
            {
                EndCombo(true); _dgv.CancelEdit(); DropNewRow();
                return;
            }
            var e = new CancelEventArgs(); OnBeforeDelete(e);
            if (e.Cancel) return;
            EndCombo(true);
            _dgv.CancelEdit();
            _rowDirty = false;
            if (_view != null) _view.RemoveAt(r); else _dgv.Rows.RemoveAt(r);
            OnAfterDelete(EventArgs.Empty);
        }

        /// <summary>The data source's item behind the row (a DataRowView for a table).</summary>
        public object this[int row] { get { return Item(row); } }
        public object this[int row, int col] { get { return Columns[col].CellValue(row); } set { SetValue(row, Columns[col], value); } }
        public object this[int row, string colName] { get { return Columns[colName].CellValue(row); } set { SetValue(row, Columns[colName], value); } }

        internal override void SetValue(int row, C1DataColumn c, object value)
        {
            // A value set on the new row (as typing there does) makes it a new item of the list first; the cursor stays in its column.
            if (_list != null && row >= 0 && row < _dgv.Rows.Count && _dgv.Rows[row].IsNewRow && c._dgvCol != null)
            {
                if (!BeginNewRow(_dgv.CurrentCell?.RowIndex == row ? _dgv.CurrentCell.ColumnIndex : c._dgvCol.Index)) return;
                row = CurrentRow;
            }
            // While BeforeColUpdate runs, a value given to the cell being updated is what the cell is updated to (and the
            // editor shows it, should the update be refused).
            if (row == CurrentRow && _combo != null && c == _comboCol)
            {
                var t = c.Format(value);
                if (_combo.DropDownStyle == ComboBoxStyle.DropDownList) _combo.SelectedItem = t; else _combo.Text = t;
                return;
            }
            if (row == CurrentRow && _inValidate && c == _editCol)
            {
                _editText = c.Format(value);
                if (_dgv.EditingControl != null) _dgv.EditingControl.Text = _editText;
                _replaceCol = c; _replaceValue = value;
                return;
            }
            base.SetValue(row, c, value);
            if (row == CurrentRow)
            {
                _rowDirty = true;
                if (!_inRowColChange) _newRowTyped = true;
            }
        }
        C1DataColumn _replaceCol; object _replaceValue;

        internal override void OnBound() { _lastRow = CurrentRow; _lastCol = Col; _rowDirty = false; EndNewRow(); }

        /// <summary>
        /// A row begins in the new row of a bound grid (typing there, or the code giving it a value): BeforeInsert may refuse
        /// it; else the row becomes a new item of the list, which is written to the list only when the row is committed, and
        /// takes the columns' default values. The new row is hidden until the row is committed or dropped.
        /// </summary>
        bool BeginNewRow(int dgvCol)
        {
            var ce = new CancelEventArgs();
            BeforeInsert?.Invoke(this, ce);
            if (ce.Cancel || _view == null || !_view.AllowNew) return false;
            _dgv.AllowUserToAddRows = false;
            var item = _view.BeginNew();
            int row = _dgv.Rows.Count - 1;
            _lastRow = row; _newRow = row; _rowDirty = true; _newRowTyped = false;
            foreach (C1DataColumn c in Columns)
            {
                if (c._pd == null || c._pd.IsReadOnly) continue;
                object d = c.DefaultValue;
                // A check box column's new cell is an unticked box.
                if (d == null && c.ValueItems.Presentation == PresentationEnum.CheckBox && Convert.IsDBNull(c._pd.GetValue(item))) d = false;
                if (d != null) c._pd.SetValue(item, d);
            }
            _moving = true;
            try { _dgv.CurrentCell = _dgv.Rows[row].Cells[dgvCol]; } finally { _moving = false; }
            OnAddNew?.Invoke(this, EventArgs.Empty);
            return true;
        }

        /// <summary>The new row shows again once the row typed there is committed or dropped.</summary>
        void EndNewRow()
        {
            _newRow = -1;
            if (_dgv.AllowUserToAddRows != _allowAddNew) _dgv.AllowUserToAddRows = _allowAddNew;
        }

        /// <summary>Drops the row typed into the new row (its item is taken out of the list) and shows the new row again.</summary>
        void DropNewRow()
        {
            if (_newRow < 0) return;
            _view?.EndNew(false);
            _rowDirty = false;
            EndNewRow();
            if (!_moving) ((GridView)_dgv).ToCellAddress();
        }

        internal override bool Pending(C1DataColumn c, out object value)
        {
            string t; value = null;
            if (c == _checkCol) { value = _checkValue; return true; }
            if (!PendingText(c, out t)) return false;
            // The cell's value while it is edited is the text typed (a drop-down's or value item's translated value).
            value = t;
            if (c.ValueItems.Translate || c.DropDown != null) try { value = c.Parse(t); } catch (FormatException) { }
            return true;
        }
        internal override bool PendingText(C1DataColumn c, out string text)
        {
            text = null;
            if (c == _checkCol) { text = c.Format(_checkValue); return true; }
            if (_combo != null && c == _comboCol) { text = _combo.Text; return true; }
            if (c != _editCol) return false;
            if (_inValidate) { text = _editText; return true; }
            var ec = _dgv.EditingControl;
            if (ec == null) return false;
            text = ec.Text; return true;
        }

        // ----- DataGridView events -> grid events -----
        char _keyChar;

        void Dgv_CellBeginEdit(object sender, DataGridViewCellCancelEventArgs e)
        {
            var c = ColumnOf(e.ColumnIndex);
            if (c == null) return;
            if (e.RowIndex < 0) { e.Cancel = true; return; }
            if (_list != null && _dgv.Rows[e.RowIndex].IsNewRow)
            {
                // The edit starts again on the list's new item; the key typed goes on to its editor.
                e.Cancel = true;
                if (BeginNewRow(e.ColumnIndex)) _dgv.BeginEdit(false);
                return;
            }
            var be = new BeforeColEditEventArgs(Columns.IndexOf(c), Display(c), _keyChar);
            _keyChar = (char)0;
            OnBeforeColEdit(be);
            if (be.Cancel) { e.Cancel = true; return; }
            if (c.DropDown != null || c.ValueItems.Presentation == PresentationEnum.ComboBox || c.ValueItems.Presentation == PresentationEnum.SortedComboBox)
            {
                e.Cancel = true;
                BeginInvoke((Action)(() => StartCombo(e.RowIndex, c)));
                return;
            }
            if (c.ValueItems.Presentation == PresentationEnum.CheckBox)
            {
                e.Cancel = true;
                if (((GridView)_dgv).Toggles) ToggleCheck(e.RowIndex, c);
                return;
            }
            _editCol = c;
            _beginText = Convert.ToString(_dgv.Rows[e.RowIndex].Cells[e.ColumnIndex].FormattedValue);
        }
        string _beginText;

        /// <summary>
        /// The cell's edit ends: BeforeColUpdate sees the text typed as the cell's Text and Value; refused, the cell stays in
        /// its edit (Mono's DataGridView keeps it so) until the text is corrected or the edit is undone (Escape).
        /// </summary>
        void Dgv_CellValidating(object sender, DataGridViewCellValidatingEventArgs e)
        {
            var c = ColumnOf(e.ColumnIndex);
            if (c == null || c != _editCol || !_dgv.IsCurrentCellInEditMode) return;
            var text = _dgv.EditingControl?.Text ?? Convert.ToString(e.FormattedValue);
            if (_checkedText != null && text == _checkedText) { _checkedText = null; return; }
            if (!CheckEdit(e.RowIndex, c, text)) e.Cancel = true;
        }

        bool Dgv_Leaving()
        {
            if (!_dgv.IsCurrentCellInEditMode || _editCol == null) return true;
            var text = _dgv.EditingControl?.Text;
            if (!CheckEdit(CurrentRow, _editCol, text)) { _refusedText = text; return false; }
            _checkedText = _dgv.EditingControl?.Text;
            return true;
        }
        /// <summary>The text refused as the grid was left: until the grid is entered again it is refused without asking again.</summary>
        string _refusedText;
        C1DataColumn _updatedCol;
        /// <summary>The text of the cell being edited that UpdateData has had checked already.</summary>
        string _checkedText;

        bool CheckEdit(int row, C1DataColumn c, string text)
        {
            if (!_dgv.IsCurrentCellDirty && text == _beginText) return true;
            if (_refusedText != null && text == _refusedText) return false;
            _inValidate = true; _editText = text; _replaceCol = null;
            try
            {
                var bu = new BeforeColUpdateEventArgs(Columns.IndexOf(c), Display(c), c.CellValue(row));
                OnBeforeColUpdate(bu);
                if (bu.Cancel) { _replaceCol = null; return false; }
                _updatedCol = c; _rowDirty = true; _newRowTyped = true;
                return true;
            }
            finally { _inValidate = false; }
        }

        /// <summary>A check box cell edited (clicked, or a key typed on it) is ticked or cleared: BeforeColUpdate sees the new value.</summary>
        void ToggleCheck(int row, C1DataColumn c)
        {
            int idx = Columns.IndexOf(c);
            _checkCol = c; _checkValue = !IsChecked(c.CellValue(row));
            try
            {
                var bu = new BeforeColUpdateEventArgs(idx, Display(c), c.CellValue(row));
                OnBeforeColUpdate(bu);
                if (bu.Cancel) return;
            }
            finally { _checkCol = null; }
            SetValue(row, c, _checkValue);
            OnAfterColUpdate(new ColEventArgs(idx, Display(c)));
            OnAfterColEdit(new ColEventArgs(idx, Display(c)));
        }
        C1DataColumn _checkCol; bool _checkValue;

        /// <summary>The text typed is stored as the column's type; text that does not fit it goes on as typed to BeforeColUpdate.</summary>
        object ParseCell(int dgvCol, object typed)
        {
            var c = ColumnOf(dgvCol);
            var text = Convert.ToString(typed);
            if (c == null) return text;
            try { return c.Parse(text); }
            catch (Exception ex) when (ex is FormatException || ex is InvalidCastException || ex is OverflowException) { return text; }
        }

        void Dgv_CellEndEdit(object sender, DataGridViewCellEventArgs e)
        {
            var c = ColumnOf(e.ColumnIndex);
            _editCol = null;
            if (c == null) return;
            if (_replaceCol == c) { _replaceCol = null; base.SetValue(e.RowIndex, c, _replaceValue); }
            int idx = Columns.IndexOf(c);
            if (_updatedCol == c) { _updatedCol = null; OnAfterColUpdate(new ColEventArgs(idx, Display(c))); }
            OnAfterColEdit(new ColEventArgs(idx, Display(c)));
        }

        /// <summary>
        /// The cursor is to move (by the user or the code): BeforeRowColChange may keep it where it is; leaving a row ends the
        /// cell's edit and commits the row first (BeforeUpdate may refuse it, and the cursor stays). A row typed into the new row
        /// that the user left untouched (only the screen's defaults in it) is dropped, not added.
        /// </summary>
        bool Dgv_Moving(int col, int row)
        {
            var cur = _dgv.CurrentCell;
            if (_moving || _inBind || row < 0 || col < 0 || cur == null || cur.DataGridView != _dgv || cur.RowIndex < 0) return true;
            if (row == cur.RowIndex && col == cur.ColumnIndex) return true;
            if (_dgv.ContainsFocus && !_committing)
            {
                var rc = new CancelEventArgs(); OnBeforeRowColChange(rc);
                if (rc.Cancel) { _destRow = -1; return false; }
            }
            if (row == cur.RowIndex) return true;
            EndCombo(false);
            if (_combo != null || _dgv.IsCurrentCellInEditMode && !_dgv.EndEdit()) return false;
            int from = cur.RowIndex, binds = _binds, rows = RowCount;
            if (from == _newRow && !_newRowTyped) { _moving = true; try { DropNewRow(); } finally { _moving = false; } }
            else if (!CommitRow(from)) return false;
            // The screen bound the grid again while the row was committed: the cursor stays where that put it.
            if (binds != _binds) return false;
            // A row above the one moved to went (BeforeUpdate deleted it): the cursor stays at its place.
            if (RowCount < rows && row > from) { ((GridView)_dgv).ToCellAddress(); return false; }
            return true;
        }
        bool _moving, _committing, _inRowColChange, _newRowTyped;

        /// <summary>
        /// Writes a changed row to the data source once BeforeUpdate lets it; false when refused. A row typed into the new row is
        /// then added to the list, and AfterUpdate is followed by AfterInsert.
        /// </summary>
        bool CommitRow(int row)
        {
            if (!_rowDirty) return true;
            bool insert = row == _newRow;
            var ce = new CancelEventArgs();
            _committing = true;
            try
            {
                OnBeforeUpdate(ce);
                if (ce.Cancel) return false;
                // BeforeUpdate deleted the row (or dropped the new one): nothing is left to write.
                if (!_rowDirty) return true;
                _rowDirty = false;
                if (insert) { _view?.EndNew(true); EndNewRow(); }
                else (Item(row) as IEditableObject)?.EndEdit();
            }
            finally { _committing = false; }
            OnAfterUpdate(EventArgs.Empty);
            if (insert) AfterInsert?.Invoke(this, EventArgs.Empty);
            return true;
        }
        internal int _newRow = -1;

        void Dgv_CurrentCellChanged(object sender, EventArgs e)
        {
            EndCombo(false);
            var cur = _dgv.CurrentCell;
            if (cur == null || cur.DataGridView != _dgv) return;
            int row = CurrentRow, col = Col;
            if (row == _lastRow && col == _lastCol) return;
            var args = new RowColChangeEventArgs(_lastRow);
            _lastRow = row; _lastCol = col;
            _inRowColChange = true;
            try { OnRowColChange(args); } finally { _inRowColChange = false; }
            _destRow = -1;
        }

        protected override void OnKeyPress(KeyPressEventArgs e) { _keyChar = e.KeyChar; base.OnKeyPress(e); }

        // ----- combo editing for drop-down and value-item columns -----
        void StartCombo(int row, C1DataColumn c)
        {
            if (row < 0 || row >= _dgv.Rows.Count) return;
            // Mono's begins the edit again as the key that opened the list is released: the list open on the cell stays.
            if (_combo != null && _comboRow == row && _comboCol == c) return;
            EndCombo(false);
            var cb = new ComboBox { DropDownStyle = c.DropDown != null && !EditDropDown ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList, IntegralHeight = false };
            if (c.DropDown != null) foreach (var t in c.DropDown.Texts()) cb.Items.Add(t);
            else
            {
                var items = new List<string>(); foreach (ValueItem vi in c.ValueItems.Values) items.Add(Convert.ToString(c.ValueItems.Translate ? vi.DisplayValue : vi.Value));
                if (c.ValueItems.Presentation == PresentationEnum.SortedComboBox) items.Sort(StringComparer.CurrentCultureIgnoreCase);
                foreach (var t in items) cb.Items.Add(t);
            }
            var rc = _dgv.GetCellDisplayRectangle(c._dgvCol.Index, row, false);
            cb.Bounds = new Rectangle(rc.X, rc.Y, Math.Max(40, rc.Width), rc.Height);
            var text = c.CellText(row);
            // A letter typed to open the list picks its first entry of that letter.
            char key = _keyChar; _keyChar = (char)0; string letter = null;
            if (key > ' ') foreach (string t in cb.Items) if (t.StartsWith(key.ToString(), StringComparison.CurrentCultureIgnoreCase)) { text = letter = t; break; }
            if (cb.DropDownStyle == ComboBoxStyle.DropDownList) cb.SelectedItem = text; else cb.Text = text;
            _combo = cb; _comboRow = row; _comboCol = c;
            // An entry picked (by the letter too) is the drop-down's current row as ComboSelect runs.
            Action<int> picked = i => { if (c.DropDown != null && i >= 0) c.DropDown.Row = i; OnComboSelect(new ColEventArgs(Columns.IndexOf(c), Display(c))); };
            cb.SelectedIndexChanged += (s, e) => { if (_combo == s && cb.Focused) picked(cb.SelectedIndex); };
            // A letter typed next goes on with the code (the letters before the selected rest of the entry): its entry is picked.
            cb.KeyPress += (s, e) =>
            {
                var typed = cb.Text.Substring(0, cb.SelectionStart) + e.KeyChar;
                if (e.KeyChar > ' ' && cb.DropDownStyle == ComboBoxStyle.DropDown)
                    foreach (string t in cb.Items) if (t.StartsWith(typed, StringComparison.CurrentCultureIgnoreCase)) { e.Handled = true; cb.Text = t; cb.Select(typed.Length, t.Length - typed.Length); return; }
            };
            // Tab (as Enter) ends the list's edit and, as in a cell, moves on to the next one.
            cb.PreviewKeyDown += (s, e) => { if (e.KeyCode == Keys.Tab) e.IsInputKey = true; };
            cb.KeyDown += (s, e) =>
            {
                if (e.KeyCode == Keys.Escape) { e.Handled = true; EndCombo(true); }
                else if (e.KeyCode == Keys.Enter) { e.Handled = true; EndCombo(false); }
                else if (e.KeyCode == Keys.Tab) { e.Handled = true; EndCombo(false); if (_combo == null) ((GridView)_dgv).TabKey(e.Shift); }
            };
            cb.Leave += (s, e) => { if (_combo == s) EndCombo(false); };
            _dgv.Controls.Add(cb);
            cb.BringToFront(); cb.Focus();
            if (letter != null && cb.DropDownStyle == ComboBoxStyle.DropDown) cb.Select(1, letter.Length - 1);
            if (letter != null) picked(cb.Items.IndexOf(letter));
        }

        void EndCombo(bool cancel)
        {
            var cb = _combo;
            if (cb == null) return;
            var c = _comboCol; int row = _comboRow;
            if (!cancel && cb.Text != c.CellText(row))
            {
                var bu = new BeforeColUpdateEventArgs(Columns.IndexOf(c), Display(c), c.CellValue(row));
                OnBeforeColUpdate(bu);
                if (bu.Cancel) { cb.Focus(); return; }
                object v;
                try { v = c.Parse(cb.Text); } catch (FormatException) { v = cb.Text; }
                _combo = null;
                SetValue(row, c, v);
                OnAfterColUpdate(new ColEventArgs(Columns.IndexOf(c), Display(c)));
            }
            _combo = null;
            // The focus goes back to the grid before the list goes (Mono keeps the keys for a focused control removed).
            if (cb.ContainsFocus) _dgv.Focus();
            _dgv.Controls.Remove(cb); cb.Dispose();
            OnAfterColEdit(new ColEventArgs(Columns.IndexOf(c), Display(c)));
        }

        internal override Style DoFetchCellStyle(int row, int col, C1DisplayColumn d, Style s)
        {
            var e = new FetchCellStyleEventArgs(row, Columns.IndexOf(d.DataColumn), d, s);
            FetchCellStyle?.Invoke(this, e);
            return e.CellStyle;
        }

        // ----- events -----
        public event BeforeColEditEventHandler BeforeColEdit;
        public event ColEventHandler AfterColEdit;
        public event BeforeColUpdateEventHandler BeforeColUpdate;
        public event ColEventHandler AfterColUpdate;
        public event CancelEventHandler BeforeUpdate;
        public event EventHandler AfterUpdate;
        public event CancelEventHandler BeforeDelete;
        public event EventHandler AfterDelete;
        public event CancelEventHandler BeforeInsert;
        public event EventHandler AfterInsert;
        public event EventHandler OnAddNew;
        public event RowColChangeEventHandler RowColChange;
        public event CancelEventHandler BeforeRowColChange;
        public event CancelEventHandler SelChange;
        public event ColEventHandler ComboSelect;
        public event UnboundColumnFetchEventHandler UnboundColumnFetch;
        public event FetchCellStyleEventHandler FetchCellStyle;

        protected virtual void OnBeforeColEdit(BeforeColEditEventArgs e) { BeforeColEdit?.Invoke(this, e); }
        protected virtual void OnAfterColEdit(ColEventArgs e) { AfterColEdit?.Invoke(this, e); }
        protected virtual void OnBeforeColUpdate(BeforeColUpdateEventArgs e) { BeforeColUpdate?.Invoke(this, e); }
        protected virtual void OnAfterColUpdate(ColEventArgs e) { AfterColUpdate?.Invoke(this, e); }
        protected virtual void OnBeforeUpdate(CancelEventArgs e) { BeforeUpdate?.Invoke(this, e); }
        protected virtual void OnAfterUpdate(EventArgs e) { AfterUpdate?.Invoke(this, e); }
        protected virtual void OnBeforeDelete(CancelEventArgs e) { BeforeDelete?.Invoke(this, e); }
        protected virtual void OnAfterDelete(EventArgs e) { AfterDelete?.Invoke(this, e); }
        protected virtual void OnBeforeRowColChange(CancelEventArgs e) { BeforeRowColChange?.Invoke(this, e); }
        protected virtual void OnRowColChange(RowColChangeEventArgs e) { RowColChange?.Invoke(this, e); }
        protected virtual void OnSelChange(CancelEventArgs e) { SelChange?.Invoke(this, e); }
        protected virtual void OnComboSelect(ColEventArgs e) { ComboSelect?.Invoke(this, e); }
    }

    /// <summary>A list of rows that a grid column opens to pick a value; hidden until used.</summary>
    public class C1TrueDBDropdown : BaseGrid
    {
        public C1TrueDBDropdown() { Visible = false; _dgv.ReadOnly = true; _dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect; }
        public string ValueMember { get; set; } = "";
        public string DisplayMember { get; set; } = "";
        /// <summary>When true, a grid column that uses this drop-down shows the DisplayMember for the stored ValueMember.</summary>
        public bool ValueTranslate { get; set; }

        PropertyDescriptor Prop(string name)
        {
            if (_dataSource() == null || string.IsNullOrEmpty(name)) return null;
            return Binding.Properties(_list).Find(name, true);
        }
        object _dataSource() { return DataSource; }

        internal IEnumerable<string> Texts()
        {
            var pd = Prop(DisplayMember) ?? Prop(ValueMember);
            if (_list == null) yield break;
            foreach (var item in _list) yield return pd == null ? Convert.ToString(item) : Convert.ToString(pd.GetValue(item));
        }
        internal string TextOf(object value)
        {
            var vp = Prop(ValueMember); var dp = Prop(DisplayMember);
            if (_list == null || vp == null || dp == null) return null;
            foreach (var item in _list) if (string.Equals(Convert.ToString(vp.GetValue(item)), Convert.ToString(value), StringComparison.OrdinalIgnoreCase)) return Convert.ToString(dp.GetValue(item));
            return null;
        }
        internal object ValueOf(string text)
        {
            var vp = Prop(ValueMember); var dp = Prop(DisplayMember) ?? vp;
            if (_list == null || vp == null) return null;
            foreach (var item in _list) if (string.Equals(Convert.ToString(dp.GetValue(item)), text, StringComparison.OrdinalIgnoreCase)) return vp.GetValue(item);
            return null;
        }
    }
}
