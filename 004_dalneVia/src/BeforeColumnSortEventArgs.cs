/*
 * Adds a read-only sort direction to ColCancelEventArgs, which receives the column index through
 * the base constructor.
 */
using System.Windows.Forms;

namespace dalneVia {
  public class BeforeColumnSortEventArgs : ColCancelEventArgs
  {
    private eSortDirection vDirection;

    public BeforeColumnSortEventArgs(int col, eSortDirection dir) : base(col)
    {
      this.vDirection = dir;
    }

    public eSortDirection Direction {
      get {
        return this.vDirection;
      }
    }
  }
}
