/*
 * Passes column and row to ColRowCancelEventArgs, adding no members.
 */
using System.Windows.Forms;

namespace dalneVia {
	public class CellBeforeEditEventArgs : ColRowCancelEventArgs
	{
		public CellBeforeEditEventArgs(int col, int row) : base(col, row) {
    }
	}
}
