/*
 * Carries a column index and a sort direction, both set in the constructor and exposed only
 * through read-only properties.
 */
using System;

namespace dalneVia {
	public class AfterColumnSortEventArgs : EventArgs
	{
		private int vCol;
		private eSortDirection vDirection;

		public AfterColumnSortEventArgs(int col, eSortDirection dir) {
			this.vCol = col;
			this.vDirection = dir;
		}

		public int Column {
      get {
        return this.vCol;
      }
    }
		public eSortDirection Direction {
      get {
        return this.vDirection;
      }
    }
	}
}
