using System.Windows.Forms;


namespace dalneVia
{
	/// <summary>
	///  Event argument of OnAfterCollapse
	/// </summary>
	public delegate void OnAfterCollapse(object sender, AfterCollapseEventArgs e);

	/// <summary>
	///  Event argument of OnAfterColumnMove
	/// </summary>
	public delegate void OnAfterColumnMove(object sender, AfterColumnMoveEventArgs e);

	/// <summary>
	///  Event argument of OnAfterColumnSize
	/// </summary>
	public delegate void OnAfterColumnSize(object sender, AfterColumnSizeEventArgs e);

	/// <summary>
	///  Event argument of OnAfterColumnSort
	/// </summary>
	public delegate void OnAfterColumnSort(object sender, AfterColumnSortEventArgs e);

	/// <summary>
	///  Event argument of OnAfterExpand
	/// </summary>
	public delegate void OnAfterExpand(object sender, AfterExpandEventArgs e);

	/// <summary>
	///  Event argument of OnAfterRowMove
	/// </summary>
	public delegate void OnAfterRowMove(object sender, AfterRowMoveEventArgs e);

	/// <summary>
	///  Event argument of OnAfterRowSize
	/// </summary>
	public delegate void OnAfterRowSize(object sender, AfterRowSizeEventArgs e);

	/// <summary>
	///  Event argument of OnAfterSelectionChange
	/// </summary>
	public delegate void OnAfterSelectionChange(object sender, AfterSelectionChangeEventArgs e);

	/// <summary>
	///  Event argument of OnBeforeCollapse
	/// </summary>
	public delegate void OnBeforeCollapse(object sender, BeforeCollapseEventArgs e);

	/// <summary>
	///  Event argument of OnBeforeColumnMove
	/// </summary>
	public delegate void OnBeforeColumnMove(object sender, BeforeColumnMoveEventArgs e);

	/// <summary>
	///  Event argument of OnBeforeColumnSize
	/// </summary>
	public delegate void OnBeforeColumnSize(object sender, BeforeColumnSizeEventArgs e);

	/// <summary>
	///  Event argument of OnBeforeColumnSort
	/// </summary>
	public delegate void OnBeforeColumnSort(object sender, BeforeColumnSortEventArgs e);

	/// <summary>
	///  Event argument of OnBeforeExpand
	/// </summary>
	public delegate void OnBeforeExpand(object sender, BeforeExpandEventArgs e);

	/// <summary>
	///  Event argument of OnBeforeRowMove
	/// </summary>
	public delegate void OnBeforeRowMove(object sender, BeforeRowMoveEventArgs e);

	/// <summary>
	///  Event argument of OnBeforeRowSize
	/// </summary>
	public delegate void OnBeforeRowSize(object sender, BeforeRowSizeEventArgs e);

    /// <summary>
    /// Event argument of OnBeforeSelectionChange
    /// </summary>
    public delegate void OnBeforeSelectionChange(object sender, BeforeSelectionChangeEventArgs e);

    /// <summary>
	///  Event argument of OnCellAfterEdit
	/// </summary>
	public delegate void OnCellAfterEdit(object sender, CellAfterEditEventArgs e);

	/// <summary>
	///  Event argument of OnCellBeforeEdit
	/// </summary>
	public delegate void OnCellBeforeEdit(object sender, CellBeforeEditEventArgs e);

	/// <summary>
	///  Event argument of OnCellClick
	/// </summary>
	public delegate void OnCellClick(object sender, CellClickEventArgs e);

	/// <summary>
	///  Event argument of OnCellDoubleClick
	/// </summary>
	public delegate void OnCellDoubleClick(object sender, CellClickEventArgs e);

	/// <summary>
	///  Event argument of OnCellMouseEnter
	/// </summary>
	public delegate void OnCellMouseEnter(object sender, CellMouseEventArgs e);

	/// <summary>
	///  Event argument of OnCellMouseHover
	/// </summary>
	public delegate void OnCellMouseHover(object sender, CellMouseEventArgs e);

	/// <summary>
	///  Event argument of OnCellMouseLeave
	/// </summary>
	public delegate void OnCellMouseLeave(object sender, CellMouseEventArgs e);

	/// <summary>
	///  Event argument of OnCollapseEnd
	/// </summary>
	public delegate void OnCollapseEnd(object sender, CollapseEndEventArgs e);

	/// <summary>
	///  Event argument of OnCollapseStart
	/// </summary>
	public delegate void OnCollapseStart(object sender, CollapseStartEventArgs e);

	/// <summary>
	///  Event argument of OnColumnSizeEnd
	/// </summary>
	public delegate void OnColumnSizeEnd(object sender, ColumnSizeEndEventArgs e);

	/// <summary>
	///  Event argument of OnColumnSizeStart
	/// </summary>
	public delegate void OnColumnSizeStart(object sender, ColumnSizeStartEventArgs e);

	/// <summary>
	///  Event argument of OnExpandEnd
	/// </summary>
	public delegate void OnExpandEnd(object sender, ExpandEndEventArgs e);

	/// <summary>
	///  Event argument of OnExpandStart
	/// </summary>
	public delegate void OnExpandStart(object sender, ExpandStartEventArgs e);   

    /// <summary>
    /// Event argument of OnFocusCellChanged
    /// </summary>
    public delegate void OnFocusCellChanged(object sender, FocusCellChangedEventArgs e);  

    /// <summary>
	///  Event argument of OnSelectionEnd
	/// </summary>
	public delegate void OnSelectionEnd(object sender, SelectionEndEventArgs e);

	/// <summary>
	///  Event argument of OnSelectionStart
	/// </summary>
	public delegate void OnSelectionStart(object sender, SelectionStartEventArgs e);

	/// <summary>
	///  Event argument of OnValueChanged
	/// </summary>
	public delegate void OnValueChanged(object sender, ValueChangedEventArgs e);  

	/// <summary>
	///  Event argument of OnRowSizeEnd
	/// </summary>
	public delegate void OnRowSizeEnd(object sender, RowSizeEndEventArgs e);

    /// <summary>
    ///  Event argument of OnRowSizeStart
    /// </summary>
    public delegate void OnRowSizeStart(object sender, RowSizeStartEventArgs e);
}
