// Stand-in for the ComponentOne FlexGrid "classic" control (C1.Win.C1FlexGrid.Classic.C1FlexGridClassic), written from the
// callers in 002_BelroVan: the same grid, with row/column counts as integers and the indexed properties of the older API.
using System;
using System.Drawing;

namespace C1.Win.C1FlexGrid.Classic
{
    public enum EditableSettings { flexEDNone, flexEDKbd, flexEDKbdMouse }
    /// <summary>Same order as TextAlignEnum, so 4 is centre-centre.</summary>
    public enum AlignmentSettings
    {
        flexAlignLeftTop, flexAlignLeftCenter, flexAlignLeftBottom, flexAlignCenterTop, flexAlignCenterCenter, flexAlignCenterBottom,
        flexAlignRightTop, flexAlignRightCenter, flexAlignRightBottom, flexAlignGeneral
    }
    public enum MergeSettings { flexMergeNever, flexMergeFree, flexMergeRestrictRows, flexMergeRestrictColumns, flexMergeRestrictAll, flexMergeFixedOnly, flexMergeSpill }

    /// <summary>A property with arguments: <c>grid.TextMatrix(r, c) = "x"</c> reaches the indexer.</summary>
    public class CellAccessor<T>
    {
        readonly Func<int, int, T> _get; readonly Action<int, int, T> _set;
        internal CellAccessor(Func<int, int, T> get, Action<int, int, T> set) { _get = get; _set = set; }
        public T this[int row, int col] { get { return _get(row, col); } set { _set(row, col, value); } }
    }
    public class IndexAccessor<T>
    {
        readonly Func<int, T> _get; readonly Action<int, T> _set;
        internal IndexAccessor(Func<int, T> get, Action<int, T> set) { _get = get; _set = set; }
        public T this[int index] { get { return _get(index); } set { _set(index, value); } }
    }

    public class C1FlexGridClassic : C1FlexGridBase
    {
        public C1FlexGridClassic()
        {
            TextMatrix = new CellAccessor<string>((r, c) => GetDataDisplay(r, c), (r, c, v) => SetData(r, c, v));
            ColAlignment = new IndexAccessor<AlignmentSettings>(c => (AlignmentSettings)base.Cols[c].TextAlign, (c, v) => base.Cols[c].TextAlign = ToAlign(v));
            FixedAlignment = new IndexAccessor<AlignmentSettings>(c => (AlignmentSettings)base.Cols[c].TextAlignFixed, (c, v) => base.Cols[c].TextAlignFixed = ToAlign(v));
            ColWidth = new IndexAccessor<int>(c => base.Cols[c].WidthDisplay, (c, v) => base.Cols[c].Width = v);
            RowHeight = new IndexAccessor<int>(r => base.Rows[r].HeightDisplay, (r, v) => base.Rows[r].Height = v);
            MergeRow = new IndexAccessor<bool>(r => base.Rows[r].AllowMerging, (r, v) => base.Rows[r].AllowMerging = v);
        }
        static TextAlignEnum ToAlign(AlignmentSettings a) { return a == AlignmentSettings.flexAlignGeneral ? TextAlignEnum.GeneralCenter : (TextAlignEnum)a; }

        public new int Rows { get { return base.Rows.Count; } set { base.Rows.Count = value; } }
        public new int Cols { get { return base.Cols.Count; } set { base.Cols.Count = value; } }
        public int FixedRows { get { return base.Rows.Fixed; } set { base.Rows.Fixed = value; } }
        public int FixedCols { get { return base.Cols.Fixed; } set { base.Cols.Fixed = value; } }
        public CellAccessor<string> TextMatrix { get; }
        public IndexAccessor<AlignmentSettings> ColAlignment { get; }
        public IndexAccessor<AlignmentSettings> FixedAlignment { get; }
        public IndexAccessor<int> ColWidth { get; }
        public IndexAccessor<int> RowHeight { get; }
        public IndexAccessor<bool> MergeRow { get; }
        /// <summary>
        /// Only stored here: nothing in this class or the base reads it, whereas the real control
        /// maps MergeCells onto the grid's merging mode.
        /// </summary>
        public MergeSettings MergeCells { get; set; }
        public EditableSettings Editable { get { return AllowEditing ? EditableSettings.flexEDKbdMouse : EditableSettings.flexEDNone; } set { AllowEditing = value != EditableSettings.flexEDNone; } }
        public Color BackColorAlternate { get { return Styles.Alternate.BackColor; } set { Styles.Alternate.BackColor = value; } }
        public Color BackColorBkg { get { return Styles.EmptyArea.BackColor; } set { Styles.EmptyArea.BackColor = value; } }
        public Color BackColorSel { get { return Styles.Highlight.BackColor; } set { Styles.Highlight.BackColor = value; } }
        /// <summary>
        /// GridColorFixed and SheetBorder are plain stored colours in this stub and change nothing
        /// that is drawn, unlike the real control, where they colour the grid lines of the fixed
        /// cells and the border around the sheet.
        /// </summary>
        public Color GridColorFixed { get; set; } = SystemColors.ControlDark;
        public Color SheetBorder { get; set; } = SystemColors.WindowText;
        public Color TreeColor { get { return Tree.LineColor; } set { Tree.LineColor = value; } }
        public Image NodeOpenPicture { get { return Tree.NodeImageExpanded; } set { Tree.NodeImageExpanded = value; } }
        public Image NodeClosedPicture { get { return Tree.NodeImageCollapsed; } set { Tree.NodeImageCollapsed = value; } }
        public int OutlineCol { get { return Tree.Column; } set { Tree.Column = value; } }
    }
}
