// Stand-in for the enums of the ComponentOne FlexGrid (C1.Win.C1FlexGrid), written from the callers in 002_BelroVan.
namespace C1.Win.C1FlexGrid
{
    public enum TextAlignEnum { LeftTop, LeftCenter, LeftBottom, CenterTop, CenterCenter, CenterBottom, RightTop, RightCenter, RightBottom, GeneralTop, GeneralCenter, GeneralBottom }
    public enum ImageAlignEnum { LeftTop, LeftCenter, LeftBottom, CenterTop, CenterCenter, CenterBottom, RightTop, RightCenter, RightBottom, Scale, Stretch, Tile, Hide }
    public enum SelectionModeEnum { Default, Cell, CellRange, Row, RowRange, Column, ColumnRange, ListBox }
    public enum KeyActionEnum { None, MoveDown, MoveAcross }
    public enum FocusRectEnum { None, Light, Heavy, Solid, Raised, Inset }
    public enum HighLightEnum { Never, Always, WithFocus }
    public enum AllowSortingEnum { None, SingleColumn, MultiColumn, Free, NoneShowArrow }
    public enum AllowDraggingEnum { None, Columns, Rows, Both }
    public enum AllowResizingEnum { None, Columns, Rows, Both }
    public enum AllowMergingEnum { None, Free, RestrictRows, RestrictCols, RestrictAll, FixedOnly, Spill, Nodes }
    public enum DropModeEnum { None, Manual, Automatic }
    public enum TextEffectEnum { Flat, Raised, Inset }
    public enum CheckEnum { None, Checked, Unchecked, TSChecked, TSUnchecked, TSGrayed }
    [System.Flags] public enum ClearFlags { Content = 1, Style = 2, UserData = 4, All = 7 }
    [System.Flags] public enum SortFlags { None = 0, Ascending = 1, Descending = 2, AsDisplayed = 4 }
    // every name the callers set on ShowSortPosition
    public enum ShowSortPositionEnum
    {
        None, Auto, Both, BothLeft, Bottom, Alignment, AllColumns, Always, CellStyle, ColorHeader, Corner, Far, FlatNoImages,
        Flexed, Flexible, Focus, Header, HeaderText, Middle, Near, Off, Right, RightAlways, RightOrTop, RightSide, Span, Subtle,
        Superscript, TextAndGlyph, TextAndSymbol, TextInHeaderLeft, TextOnly, is3d
    }
    /// <summary>
    /// This enum has fewer members than the real one, which also names resize zones and outline
    /// parts, so these numeric values need not match it.
    /// </summary>
    public enum HitTestTypeEnum { None, Cell, ColumnHeader, RowHeader, EditButton, Checkbox }
}
