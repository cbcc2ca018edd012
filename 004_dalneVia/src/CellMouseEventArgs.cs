/*
 * Forwards column and row to ColRowEventArgs; this type adds nothing.
 */
using System.Windows.Forms;

namespace dalneVia {
	public class CellMouseEventArgs : ColRowEventArgs
	{
    public CellMouseEventArgs(int col, int row) : base(col, row) {}
	}
}
