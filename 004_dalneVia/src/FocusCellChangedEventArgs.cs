/*
 * Records a column and row together with an earlier cell held as a Point, all read-only once
 * constructed.
 */
using System;
using System.Drawing;

namespace dalneVia {
	public class FocusCellChangedEventArgs : EventArgs
	{
    private int vCol;
    private int vRow;
    /// <summary>
    /// Nothing here ties X and Y to column and row; the caller fills both.
    /// </summary>
    private Point vOldFocusCell;

    public FocusCellChangedEventArgs(int col, int row, Point oldFocusCell) {
      this.vCol = col;
      this.vRow = row;
      this.vOldFocusCell = oldFocusCell;
    }
    
    public int Column {
      get {
        return this.vCol;
      }
    }
    public int Row {
      get {
        return this.vRow;
      }
    }
    public Point OldFocusCell {
      get {
        return this.vOldFocusCell;
      }
    }
	}
}
