using System;

namespace dalneVia
{
	/// <summary>
	/// Row and Column
	/// </summary>
	public class ColRowEventArgs : EventArgs
	{
		internal int vRow,vCol;
		private ColRowEventArgs(){}
		internal ColRowEventArgs(int col, int row){vCol = col; vRow = row;}
		public int Column{get{return vCol;}}
		public int Row{get{return vRow;}}
	}

	/// <summary>
	/// Column
	/// </summary>
	public class ColCancelEventArgs : EventArgs
	{
		int vCol; 
		bool vCancel = false;
		private ColCancelEventArgs(){}
		internal ColCancelEventArgs(int col){vCol = col;}
		public int Column{get{return vCol;}}
		public bool Cancel{set{vCancel = value;} get{return vCancel;}}
	}

	/// <summary>
	/// Row
	/// </summary>
	public class RowCancelEventArgs : EventArgs
	{
		int vRow; 
		bool vCancel = false;
		private RowCancelEventArgs(){}
		internal RowCancelEventArgs(int row){vRow = row;}
		public int Row{get{return vRow;}}
		public bool Cancel{set{vCancel = value;} get{return vCancel;}}
	}

	/// <summary>
	/// Row and Column
	/// </summary>
	public class ColRowCancelEventArgs : EventArgs
	{
		int vRow, vCol; 
		bool vCancel = false;
		private ColRowCancelEventArgs(){}
		internal ColRowCancelEventArgs(int col, int row){vCol = col; vRow = row; vCancel = false;}
		public int Row{get{return vRow;}}
		public int Column{get{return vCol;}}
		public bool Cancel{set{vCancel = value;} get{return vCancel;}}
	}

	/// <summary>
	/// Event arguments for Grid Click event
	/// </summary>
	public class MouseClickEventArgs : ColRowEventArgs
	{
		private System.Windows.Forms.MouseButtons vButton;
		internal MouseClickEventArgs(System.Windows.Forms.MouseButtons button, int col, int row) : base(col,row){vButton = button;}
		public System.Windows.Forms.MouseButtons Button{get{return vButton;}}
	}

	/// <summary>
	/// Event arguments for Grid Expand event
	/// </summary>
	public class ExpandStartEventArgs : ColRowCancelEventArgs
	{
		internal ExpandStartEventArgs(int col, int row) : base(col,row){}
	}
	/// <summary>
	/// Event arguments for Grid Expand event
	/// </summary>
	public class ExpandEndEventArgs : ColRowEventArgs
	{
		public ExpandEndEventArgs(int col, int row) : base(col,row){}
	}
	/// <summary>
	/// Event arguments for Grid AfterCollapse event
	/// </summary>
	public class AfterCollapseEventArgs : ColRowEventArgs
	{
		public AfterCollapseEventArgs(int col, int row) : base(col,row){}
	}
	/// <summary>
	/// Event arguments for Grid AfterExpand event
	/// </summary>
	public class AfterExpandEventArgs : ColRowEventArgs
	{
		public AfterExpandEventArgs(int col, int row) : base(col,row){}
	}
	/// <summary>
	/// Event arguments for Grid CollapseStart event
	/// </summary>
	public class CollapseStartEventArgs : ColRowCancelEventArgs
	{
		public CollapseStartEventArgs(int col, int row) : base(col,row){}
	}

	/// <summary>
	/// Event arguments for Grid CollapseEnd event
	/// </summary>
	public class CollapseEndEventArgs : ColRowEventArgs
	{
		public CollapseEndEventArgs(int col, int row) : base(col,row){}
	}
	/// <summary>
	/// Event arguments for Grid BeforeCollapse event
	/// </summary>
	public class BeforeCollapseEventArgs : ColRowCancelEventArgs
	{
		public BeforeCollapseEventArgs(int col, int row) : base(col,row){}
	}
	/// <summary>
	/// Event arguments for Grid BeforeExpand event
	/// </summary>
	public class BeforeExpandEventArgs : BeforeCollapseEventArgs
	{
		/// <summary>
		/// Only the grid can set this, since the field is internal. It is false unless the grid
		/// sets it.
		/// </summary>
		internal bool vFirstTime = false;
		public BeforeExpandEventArgs(int col, int row) : base(col,row){}
		public bool FirstTime{get{return vFirstTime;}}
	}

	// Selection Change
	/// <summary>
	/// Event arguments for Grid AfterSelectionChange event
	/// </summary>
	public class AfterSelectionChangeEventArgs : ColRowEventArgs
	{
		public AfterSelectionChangeEventArgs(int col, int row) : base(col,row){}
	}
	/// <summary>
	/// Event arguments for Grid BeforeSelectionChange event
	/// </summary>
	public class BeforeSelectionChangeEventArgs : AfterSelectionChangeEventArgs
	{
		internal bool vCancel = false;
		public BeforeSelectionChangeEventArgs(int col, int row) : base(col,row){}
		public bool Cancel{get{return vCancel;} set{vCancel = value;}}
	}
	/// <summary>
	/// Event arguments for Grid SelectionEnd event
	/// </summary>
	public class SelectionEndEventArgs : ColRowEventArgs
	{
		public SelectionEndEventArgs(int col, int row) : base(col,row){}
	}
	/// <summary>
	/// Event arguments for Grid SelectionStart event
	/// </summary>
	public class SelectionStartEventArgs : SelectionEndEventArgs
	{
		internal bool vCancel = false;
		public SelectionStartEventArgs(int col, int row) : base(col,row){}
		public bool Cancel{get{return vCancel;} set{vCancel = value;}}
	}

	// Column Move
	/// <summary>
	/// Event arguments for Grid BeforeColumnMove event
	/// </summary>
	public class BeforeColumnMoveEventArgs : ColCancelEventArgs
	{
		public BeforeColumnMoveEventArgs(int col) : base(col){}
	}
	/// <summary>
	/// Event arguments for Grid AfterColumnMove event
	/// </summary>
	public class AfterColumnMoveEventArgs : EventArgs
	{
		int vColBefore, vColAfter;
		public AfterColumnMoveEventArgs(int colBefore, int colAfter){vColBefore = colBefore; vColAfter = colAfter;}
		public int ColBefore{get{return vColBefore;}}
		public int ColAfter{get{return vColAfter;}}
	}

	// Row Move
	/// <summary>
	/// Event arguments for Grid BeforeRowMove event
	/// </summary>
	public class BeforeRowMoveEventArgs : RowCancelEventArgs
	{
		public BeforeRowMoveEventArgs(int row) : base(row){}
	}
	/// <summary>
	/// Event arguments for Grid AfterRowMove event
	/// </summary>
	public class AfterRowMoveEventArgs : EventArgs
	{
		int vRowBefore, vRowAfter;
		public AfterRowMoveEventArgs(int rowBefore, int rowAfter){vRowBefore = rowBefore; vRowAfter = rowAfter;}
		public int RowBefore{get{return vRowBefore;}}
		public int RowAfter{get{return vRowAfter;}}
	}

	// Column Size
	/// <summary>
	/// Event arguments for Grid ColumnSizeStart event
	/// </summary>
	public class ColumnSizeStartEventArgs : System.ComponentModel.CancelEventArgs
	{
		public ColumnSizeStartEventArgs():base(){}
	}
	/// <summary>
	/// Event arguments for Grid ColumnSizeEnd event
	/// </summary>
	public class ColumnSizeEndEventArgs : EventArgs
	{
		public ColumnSizeEndEventArgs(): base(){}
	}
	/// <summary>
	/// Event arguments for Grid BeforeColumnSize event
	/// </summary>
	public class BeforeColumnSizeEventArgs : ColCancelEventArgs
	{
		public BeforeColumnSizeEventArgs(int col) : base(col){}
	}
	/// <summary>
	/// Event arguments for Grid AfterColumnSize event
	/// </summary>
	public class AfterColumnSizeEventArgs : EventArgs
	{
		int vCol, vOldWidth;
		public AfterColumnSizeEventArgs(int col, int oldWidth){vCol = col; vOldWidth = oldWidth;}
		public int Column{get{return vCol;}}
		public int OldWidth{get{return vOldWidth;}}
	}

	// Row Size
	/// <summary>
	/// Event arguments for Grid RowSizeStart event
	/// </summary>
	public class RowSizeStartEventArgs : System.ComponentModel.CancelEventArgs
	{
		public RowSizeStartEventArgs():base(){}
	}
	/// <summary>
	/// Event arguments for Grid RowSizeEnd event
	/// </summary>
	public class RowSizeEndEventArgs : EventArgs
	{
		public RowSizeEndEventArgs(): base(){}
	}
	/// <summary>
	/// Event arguments for Grid BeforeRowSize event
	/// </summary>
	public class BeforeRowSizeEventArgs : RowCancelEventArgs
	{
		public BeforeRowSizeEventArgs(int row) : base(row){}
	}
}
