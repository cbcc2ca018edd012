/*
 * Passes column and row to ColRowEventArgs, adding no members.
 */
using System.Windows.Forms;

namespace dalneVia {
	public class CellAfterEditEventArgs : ColRowEventArgs
	{
		public CellAfterEditEventArgs(int col, int row) : base(col, row) {
		}
	}
}
