// Stand-in for the ComponentOne True DBGrid model (C1.Win.C1TrueDBGrid: Style, C1DataColumn, C1DisplayColumn, Split,
// ValueItems, the enums and the event args), written from the callers in 002_BelroVan. The controls are in C1TrueDBGrid.cs.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;

namespace C1.Win.C1TrueDBGrid
{
    public enum AlignHorzEnum { General, Near, Center, Far, Justify }
    public enum AlignVertEnum { Top, Center, Bottom }
    public enum MarqueeEnum { DottedCellBorder, SolidCellBorder, HighlightCell, HighlightRow, HighlightRowRaiseCell, NoMarquee, FloatingEditor, DottedRowBorder }
    public enum MultiSelectEnum { None, Simple, Extended }
    public enum TabActionEnum { ControlNavigation, ColumnNavigation, GridNavigation }
    public enum LineStyleEnum { None, Single, Double, Raised, Inset }
    public enum RowSizingEnum { None, AllRows, IndividualRows }
    public enum PresentationEnum { Normal, RadioButton, ComboBox, SortedComboBox, CheckBox }
    public enum ScrollBarStyleEnum { None, Always, Automatic }
    public enum DirectionAfterEnterEnum { MoveNone, MoveRight, MoveDown, MoveLeft, MoveUp }
    public enum CellTipEnum { NoCellTips, Anchored, Floating }
    [Flags] public enum CellStyleFlag { NormalCell = 0, CurrentCell = 1, MarqueeRow = 2, UpdatedCell = 4, SelectedRow = 8, AllCells = 15 }
    public enum AddNewModeEnum { NoAddNew, AddNewCurrent, AddNewPending }

    /// <summary>Look of cells; a property not set falls back to the grid's own.</summary>
    public class Style
    {
        internal Color? _back, _fore; internal Font _font; internal AlignHorzEnum? _horz; internal bool? _wrap; internal AlignVertEnum? _vert;
        internal event EventHandler Changed;
        public Style() { }
        public string Name { get; set; }
        public Color BackColor { get { return _back ?? SystemColors.Window; } set { _back = value; OnChanged(); } }
        public Color ForeColor { get { return _fore ?? SystemColors.WindowText; } set { _fore = value; OnChanged(); } }
        public Font Font { get { return _font; } set { _font = value; OnChanged(); } }
        public AlignHorzEnum HorizontalAlignment { get { return _horz ?? AlignHorzEnum.General; } set { _horz = value; OnChanged(); } }
        public AlignVertEnum VerticalAlignment { get { return _vert ?? AlignVertEnum.Center; } set { _vert = value; OnChanged(); } }
        public bool WrapText { get { return _wrap ?? false; } set { _wrap = value; OnChanged(); } }
        public bool Locked { get; set; }
        void OnChanged() { Changed?.Invoke(this, EventArgs.Empty); }
    }

    public class ValueItem
    {
        public ValueItem() { }
        public ValueItem(object value, object displayValue) { Value = value; DisplayValue = displayValue; }
        public object Value { get; set; }
        public object DisplayValue { get; set; }
    }

    public class ValueItemCollection : CollectionBase
    {
        public int Add(ValueItem item) { return List.Add(item); }
        public ValueItem this[int index] { get { return (ValueItem)List[index]; } set { List[index] = value; } }
    }

    /// <summary>Stored values and the texts shown for them; Translate shows the text, Presentation ComboBox edits with a list.</summary>
    public class ValueItems
    {
        public ValueItemCollection Values { get; } = new ValueItemCollection();
        public PresentationEnum Presentation { get; set; }
        public bool Translate { get; set; }
        public bool Validate { get; set; }

        internal ValueItem ByValue(object value)
        {
            foreach (ValueItem vi in Values)
                if (Equals(vi.Value, value) || string.Equals(Convert.ToString(vi.Value), Convert.ToString(value), StringComparison.OrdinalIgnoreCase)) return vi;
            return null;
        }
        internal ValueItem ByText(string text)
        {
            foreach (ValueItem vi in Values) if (string.Equals(Convert.ToString(vi.DisplayValue), text, StringComparison.OrdinalIgnoreCase)) return vi;
            return null;
        }
    }

    public class GridImages : CollectionBase
    {
        public int Add(Image image) { return List.Add(image); }
        public Image this[int index] { get { return (Image)List[index]; } }
    }

    public class PrintInfo
    {
        public System.Drawing.Printing.PageSettings PageSettings { get; set; }
        public bool ShowOptionsDialog { get; set; }
    }

    public class PreviewInfo
    {
        public Point Location { get; set; }
        public Size Size { get; set; }
        public double ZoomFactor { get; set; } = 75;
    }

    public class HScrollBarInfo
    {
        public ScrollBarStyleEnum Style { get; set; } = ScrollBarStyleEnum.Automatic;
    }

    // ----- event args -----
    public class CancelEventArgs : EventArgs
    {
        public CancelEventArgs() { }
        public bool Cancel { get; set; }
    }

    public class ColEventArgs : EventArgs
    {
        public ColEventArgs(int colIndex, C1DisplayColumn column) { ColIndex = colIndex; Column = column; }
        public int ColIndex { get; }
        public C1DisplayColumn Column { get; }
    }

    public class BeforeColUpdateEventArgs : ColEventArgs
    {
        public BeforeColUpdateEventArgs(int colIndex, C1DisplayColumn column, object oldValue) : base(colIndex, column) { OldValue = oldValue; }
        public object OldValue { get; }
        public bool Cancel { get; set; }
    }

    public class BeforeColEditEventArgs : ColEventArgs
    {
        public BeforeColEditEventArgs(int colIndex, C1DisplayColumn column, char keyChar) : base(colIndex, column) { KeyChar = keyChar; }
        public char KeyChar { get; }
        public bool Cancel { get; set; }
    }

    public class RowColChangeEventArgs : EventArgs
    {
        public RowColChangeEventArgs(int lastRow) { LastRow = lastRow; }
        public int LastRow { get; }
    }

    public class FetchCellStyleEventArgs : EventArgs
    {
        public FetchCellStyleEventArgs(int row, int col, C1DisplayColumn column, Style cellStyle) { Row = row; Col = col; Column = column; CellStyle = cellStyle; }
        public int Row { get; }
        public int Col { get; }
        public C1DisplayColumn Column { get; }
        public Style CellStyle { get; }
    }

    public class UnboundColumnFetchEventArgs : EventArgs
    {
        public UnboundColumnFetchEventArgs(int row, int col, C1DataColumn column) { Row = row; Col = col; Column = column; }
        public int Row { get; }
        public int Col { get; }
        public C1DataColumn Column { get; }
        public object Value { get; set; }
    }

    public delegate void CancelEventHandler(object sender, CancelEventArgs e);
    public delegate void ColEventHandler(object sender, ColEventArgs e);
    public delegate void BeforeColUpdateEventHandler(object sender, BeforeColUpdateEventArgs e);
    public delegate void BeforeColEditEventHandler(object sender, BeforeColEditEventArgs e);
    public delegate void RowColChangeEventHandler(object sender, RowColChangeEventArgs e);
    public delegate void FetchCellStyleEventHandler(object sender, FetchCellStyleEventArgs e);
    public delegate void UnboundColumnFetchEventHandler(object sender, UnboundColumnFetchEventArgs e);
}

namespace C1.Win.C1TrueDBGrid.Util
{
    public class GridLines
    {
        public GridLines() { }
        public System.Drawing.Color Color { get; set; } = System.Drawing.Color.DarkGray;
        public LineStyleEnum Style { get; set; } = LineStyleEnum.Single;
    }
}
