/*
 * Holds a cell's column and row and the value it had before, all fixed at construction.
 */
using System;

namespace dalneVia
{	
	public class ValueChangedEventArgs : EventArgs
	{
    private int vCol;
    private int vRow;
    /// <summary>
    /// Typed as object, so any value, null included, passes through uncast.
    /// </summary>
    private object vOldValue;

    public ValueChangedEventArgs(int col, int row, object oldValue) {
      this.vCol = col;
      this.vRow = row;
      this.vOldValue = oldValue;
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
    public object OldValue {
      get {
        return this.vOldValue;
      }
    }
	}
}
