/*
 * Forwards button, column and row unchanged to MouseClickEventArgs, adding nothing.
 */
using System.Windows.Forms;

namespace dalneVia {
	public class CellClickEventArgs : MouseClickEventArgs
	{
    public CellClickEventArgs(MouseButtons button, int col, int row) : 
      base(button, col, row) {
    }
	}
}
