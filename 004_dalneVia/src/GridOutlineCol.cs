/*
 * Keeps an outline (tree) over the grid's columns: each column has a level, and its descendants
 * are the columns right after it whose level is deeper, up to the first column at its own level or
 * shallower. Expanding lowers each descendant's vVisibleCount by one and collapsing raises it by
 * one; the before-events can cancel, and the after-events fire once the change is made. The
 * navigation properties scan the grid's column list from this column forwards or backwards. The
 * outline pictures are stored as private transparent copies, and a replaced copy is disposed.
 */
using System;
using System.Drawing;
using System.ComponentModel;

namespace dalneVia
{
	public class GridOutlineCol
	{
		private GridCol vCol;
		private bool vHasChild;
		private bool vIsOpen;
		private int vLevel;

		private int vOpenCounter;

		private System.Drawing.Bitmap vImageOpen;
		private System.Drawing.Bitmap vImageClose;
		private System.Drawing.Bitmap vImageNone;
		private System.Drawing.Bitmap vImagePlus;
		private System.Drawing.Bitmap vImageMinus;
		private System.Drawing.Bitmap vImageEmpty;

		private object vTag;

		/// <summary>
		/// Only the internal constructor, which takes the owning column, can create an instance;
		/// this one always throws.
		/// </summary>
		private GridOutlineCol()
		{
			throw new NotSupportedException("GridOutline-#ctor-Exception");
		}

		internal GridOutlineCol(GridCol col)
		{
			vCol = col;
		}

		/// <summary>
		/// Disposes the close, none and open picture copies through their reset methods, then drops
		/// the column reference.
		/// </summary>
		internal void Dispose()
		{
			ResetPictureClose();
			ResetPictureNone();
			ResetPictureOpen();

			vCol = null;
		}

		internal int _OpenCounter
		{
			get
			{
				return vOpenCounter;
			}
			set
			{
				vOpenCounter = value;
			}
		}

		/// <summary>
		/// Returns true when at least one descendant is visible after its counter drops; the caller
		/// uses that to decide on a row height update.
		/// </summary>
		internal bool _OpenChild(GridRow row, bool recursiv)
		{
			bool rtn = false, cancel = true;
			Grid grd = vCol._Grid;

			if (HasChild)
			{
				if (!vIsOpen)
				{
					// cancel starts as true, so a column that is already open fires no events and
					// does not change its own state here.
					cancel = grd.FireBeforeExpand(vCol.Index, -1);

					if (!cancel)
					{
						// With levels 0,1,1,0 at indexes 2..5 and this column at index 2, the loop
						// touches columns 3 and 4 and stops at 5.
						for (int i = vCol.Index + 1; i < grd.Cols.Count && grd.Cols[i].Outline.Level > Level; i++)
						{
							grd.Cols[i].vVisibleCount--;

							if (grd.Cols[i].Visible)
							{
								grd.Cols[i].Invalidate();
								rtn = true;
							}
						}
					}
				}

				// Recursion runs even when this column was already open or the expand was
				// cancelled, and it only descends into direct children that have children of their
				// own.
				if (recursiv && LastChild != null)
					for (int rw = FirstChild.Column; rw <= LastChild.Column; rw++)
						if (grd.Cols[rw].Outline.Level == Level + 1 && grd.Cols[rw].Outline.HasChild)
							grd.Cols[rw].Outline._OpenChild(row, recursiv);

				if (!cancel)
				{
					vIsOpen = true;

					if (rtn && row != null)
					{
						if (row.AutoHeight == eHeightType.AutoHeight)
							row.AutoHeightUpdate();
					}

					vCol.Invalidate();
					grd.ColWidthChanged(vCol.Column);
					grd.FireAfterExpand(vCol.Index, -1);
				}
			}

			return rtn;
		}

		/// <summary>
		/// Mirrors _OpenChild: raises each descendant's counter and returns true when at least one
		/// descendant is hidden afterwards.
		/// </summary>
		internal bool _CloseChild(GridRow row, bool recursiv)
		{
			bool rtn = false, cancel = true;
			Grid grd = vCol._Grid;

			if (HasChild)
			{
				if (vIsOpen)
				{
					cancel = grd.FireBeforeCollapse(vCol.Index, -1);

					if (!cancel)
					{
						for (int i = vCol.Index + 1; i < grd.Cols.Count && grd.Cols[i].Outline.Level > Level; i++)
						{
							grd.Cols[i].vVisibleCount++;

							if (!grd.Cols[i].Visible)
							{
								grd.Cols[i].Invalidate();
								rtn = true;
							}
						}
					}
				}

				if (recursiv && LastChild != null)
					for (int rw = FirstChild.Column; rw <= LastChild.Column; rw++)
						if (grd.Cols[rw].Outline.Level == Level + 1 && grd.Cols[rw].Outline.HasChild)
							grd.Cols[rw].Outline._CloseChild(row, recursiv);

				if (!cancel)
				{
					vIsOpen = false;

					if (rtn && row != null)
					{
						if (row.AutoHeight == eHeightType.AutoHeight)
							row.AutoHeightUpdate();
					}

					vCol.Invalidate();
					grd.ColWidthChanged(vCol.Column);
					grd.FireAfterCollapse(vCol.Index, -1);
				}
			}

			return rtn;
		}

		/// <summary>
		/// Counts direct children only; with the levels 1,2,1,0 following a level-0 column, the
		/// result is 2, because the scan stops at the 0.
		/// </summary>
		public int Count
		{
			get
			{
				Grid grd = vCol._Grid;
				int count = 0;

				int cols = grd.Cols.Count, i;
				GridCol col;

				for (i = vCol.Column + 1; i < cols; i++)
				{
					col = grd.Cols[i];
					if (col.Outline.Level == vCol.Outline.Level + 1)
						count++;
					else if (col.Outline.Level <= vCol.Outline.Level)
						break;
				}
				return count;
			}
		}

		public bool HasChild
		{
			// A flag set through the setter wins; otherwise the column has children only when the
			// next column is deeper.
			get
			{
				if (vHasChild == true) return true;

				int count = vCol._Grid.Cols.Count;
				int i = vCol.Index + 1;
				if (i >= count) return false;

				return vCol._Grid.Cols[i].Outline.Level > vLevel;
			}
			set
			{
				if (vHasChild != value)
				{
					vHasChild = value;
					vCol.Invalidate();
				}
			}
		}

		/// <summary>
		/// Derived from the first child's visibility, not from vIsOpen; a column marked HasChild
		/// with no deeper column after it reads as closed.
		/// </summary>
		public bool IsOpen
		{
			get
			{
				if (HasChild && FirstChild != null && FirstChild.Visible)
					return true;

				return false;
			}
		}

		public int Level
		{
			get
			{
				return vLevel;
			}
		}

		internal int _Level
		{
			get
			{
				return vLevel;
			}
			set
			{
				vLevel = value;
			}
		}

		internal Bitmap OutlinePicture
		{
			get
			{
				if (HasChild)
				{
					if (IsOpen)
						return PictureMinus;
					else
						return PicturePlus;
				}
				else
					return PictureEmpty;
			}
		}

		[Browsable(false)]
		public GridCol NextVisibleColumn
		{
			// Finds the next visible sibling, skipping deeper columns and giving up at the first
			// shallower one.
			get
			{
				int i = vCol.Index + 1;
				GridColCollection cols = vCol._Grid.Cols;

				for (; i < cols.Count; i++)
				{
					if (cols[i].Outline.Level == vLevel && cols[i].Visible)
						return cols[i];
					else if (cols[i].Outline.Level < vLevel)
						break;
				}

				return null;
			}
		}

		[Browsable(false)]
		public GridCol PrevVisibleColumn
		{
			get
			{
				GridColCollection cols = vCol._Grid.Cols;
				int i = cols.Count;
				int lvl;

				for (i = vCol.Index - 1; i >= 0; i--)
				{
					lvl = cols[i].Outline.Level;


					if (lvl == vLevel && cols[i].Visible)
						return cols[i];
					else if (lvl < vLevel)
						break;
				}

				return null;
			}
		}

		[Browsable(false)]
		public GridCol Parent
		{
			get
			{
				// The loop includes index 0, so a column at index 0 can be returned as a
				// parent.
				if (vLevel > 0)
					for (int i = vCol.Index - 1; i >= 0; i--)
						if (vCol._Grid.Cols[i].Outline.Level < vLevel)
							return vCol._Grid.Cols[i];

				return null;
			}
		}

		[Browsable(false)]
		public GridCol FirstChild
		{
			get
			{
				if (vCol.Index < vCol._Grid.Cols.Count - 1 &&
					vCol._Grid.Cols[vCol.Index + 1].Outline.Level > vLevel)
					return vCol._Grid.Cols[vCol.Index + 1];

				return null;
			}
		}

		[Browsable(false)]
		public GridCol LastChild
		{
			// Deeper grandchildren are skipped, so the result is the last column exactly one level
			// down inside the subtree, or null.
			get
			{
				GridColCollection cols = vCol._Grid.Cols;

				int i;
				int count = cols.Count;
				int lvl;
				GridCol rtn = null;

				for (i = vCol.Index + 1; i < count; i++)
				{
					lvl = cols[i].Outline.Level;
					if (lvl <= vLevel)
						break;
					else if (lvl == vLevel + 1)
						rtn = cols[i];
				}

				return rtn;
			}
		}

		[Browsable(false)]
		public GridCol PrevColumn
		{
			get
			{
				GridColCollection cols = vCol._Grid.Cols;
				int i = cols.Count;
				int lvl;

				// Like PrevVisibleColumn, the scan also checks index 0.
				for (i = vCol.Index - 1; i >= 0; i--)
				{
					lvl = cols[i].Outline.Level;

					if (lvl == vLevel)
						return cols[i];
					else if (lvl < vLevel)
						break;
				}

				return null;
			}
		}

		[Browsable(false)]
		public GridCol NextColumn
		{
			get
			{
				GridColCollection cols = vCol._Grid.Cols;
				int i = cols.Count;
				int lvl;

				for (i = vCol.Index + 1; i < cols.Count; i++)
				{
					lvl = cols[i].Outline.Level;

					if (lvl == vLevel)
						return cols[i];
					else if (lvl < vLevel)
						break;
				}

				return null;
			}
		}

		[Browsable(false)]
		public string FullPath(int rowIndex)
		{
			return FullPath(rowIndex, "/");
		}

		[Browsable(false)]
		public string FullPath(int rowIndex, string pathSeparator)
		{
			string rtn;
			rtn = "";
			int col = vCol.Index;
			string s;
			Grid grd = vCol._Grid;
			GridCol gridCol = vCol;

			if (pathSeparator == null)
				pathSeparator = "";

			do
			{
				// A null cell value appears as "<null>" instead of its Text.
				if (grd[gridCol.Index, rowIndex].Value == null)
					s = "<null>";
				else
					s = grd[gridCol.Index, rowIndex].Text;

				rtn = s + pathSeparator + rtn;
				gridCol = gridCol.Outline.Parent;
			} while (gridCol != null) ;
			if (rtn.Length > 0)
				rtn = rtn.Remove(rtn.Length - pathSeparator.Length, pathSeparator.Length);

			return rtn;
		}

		public Bitmap PictureClose
		{
			get { return vImageClose; }
			// The stored bitmap is a copy, so assigning back the value from the getter is a no-op,
			// and assigning any other bitmap disposes the previous copy first.
			set
			{
				if (vImageClose != value)
				{
					if (vImageClose != null) vImageClose.Dispose();
					vImageClose = value != null ? new Bitmap(value) : null;
					if (vImageClose != null) vImageClose.MakeTransparent();
					vCol.Invalidate();
				}
			}
		}

		public void ResetPictureClose()
		{
			PictureClose = null;
		}

		public Bitmap PictureOpen
		{
			get { return vImageOpen; }
			set
			{
				if (vImageOpen != value)
				{
					if (vImageOpen != null) vImageOpen.Dispose();
					vImageOpen = value != null ? new Bitmap(value) : null;
					if (vImageOpen != null) vImageOpen.MakeTransparent();
					vCol.Invalidate();
				}
			}
		}

		public void ResetPictureOpen()
		{
			PictureOpen = null;
		}

		public Bitmap PictureNone
		{
			get { return vImageNone; }
			set
			{
				if (vImageNone != value)
				{
					if (vImageNone != null) vImageNone.Dispose();
					vImageNone = value != null ? new Bitmap(value) : null;
					if (vImageNone != null) vImageNone.MakeTransparent();
					vCol.Invalidate();
				}
			}
		}

		public void ResetPictureNone()
		{
			PictureNone = null;
		}

		public Bitmap PicturePlus
		{
			get { return vImagePlus; }
			set
			{
				if (vImagePlus != value)
				{
					if (vImagePlus != null) vImagePlus.Dispose();
					vImagePlus = value != null ? new Bitmap(value) : null;
					if (vImagePlus != null) vImagePlus.MakeTransparent();
					vCol.Invalidate();
				}
			}
		}

		public void ResetPicturePlus()
		{
			PicturePlus = null;
		}

		public Bitmap PictureMinus
		{
			get { return vImageMinus; }
			set
			{
				if (vImageMinus != value)
				{
					if (vImageMinus != null) vImageMinus.Dispose();
					vImageMinus = value != null ? new Bitmap(value) : null;
					if (vImageMinus != null) vImageMinus.MakeTransparent();
					vCol.Invalidate();
				}
			}
		}

		public void ResetPictureMinus()
		{
			PictureMinus = null;
		}

		public Bitmap PictureEmpty
		{
			get { return vImageEmpty; }
			set
			{
				if (vImageEmpty != value)
				{
					if (vImageEmpty != null) vImageEmpty.Dispose();
					vImageEmpty = value != null ? new Bitmap(value) : null;
					if (vImageEmpty != null) vImageEmpty.MakeTransparent();
					vCol.Invalidate();
				}
			}
		}

		public void ResetPictureEmpty()
		{
			PictureEmpty = null;
		}

		[DefaultValue(null), Description("Benutzerdefinierte Daten")]
		public object Tag
		{
			get
			{
				return vTag;
			}
			set
			{
				vTag = value;
			}
		}

		/// <summary>
		/// New children are appended after the last existing descendant, one level deeper. Under a
		/// collapsed parent each gets a visible count one above this column's, so they start hidden
		/// the same way existing children are; under an open parent they get a count of 0.
		/// </summary>
		public void AddChilds(int count)
		{
			Grid grd = vCol._Grid;

			try
			{
				grd.BeginUpdate();

				GridCol col;

				int i = vCol.Index + 1;
				for (; i < grd.Cols.Count; i++)
				{
					if (grd.Cols[i].Outline.Level <= vCol.Outline.Level)
						break;
				}

				// Read before AddCols, because once the new columns are inserted FirstChild may be
				// one of them.
				bool isOpen = IsOpen;

				grd.AddCols(count, i, false);

				for (int q = 0; q < count; q++)
				{
					col = grd.Cols[i + q];
					col.Outline._Level = Level + 1;
					col.vVisibleCount = isOpen ? 0 : vCol.vVisibleCount + 1;
				}
			}
			finally
			{
				grd.EndUpdate();
			}
		}

		/// <summary>
		/// Inserts before the direct child at position startCol (0 to Count), or after the whole
		/// subtree when startCol equals Count, and returns the grid index of the first new column.
		/// </summary>
		public int AddChilds(int count, int startCol)
		{
			Grid grd = vCol._Grid;

			GridCol col = FirstChild;
			int pos, childCount = Count;

			bool isOpen = IsOpen;

			try
			{
				// startCol equal to Count is valid and means appending after the last child.
				if (startCol < 0 || startCol > childCount)
					throw new ArgumentOutOfRangeException("StartColumn", startCol, "Index von 0 bis ChildCount");

				while (startCol > 0 && col != null)
				{
					col = col.Outline.NextColumn;
					startCol--;
				}

				if (col == null)
				{
					if (NextColumn != null)
						pos = NextColumn.Index;
					else
					{
						pos = vCol.Index;
						for (; pos < grd.Cols.Count; pos++)
						{
							if (grd.Cols[pos].Outline.Level < vLevel)
								break;
						}
					}
				}
				else
					pos = col.Index;

				grd.BeginUpdate();

				// A column without children is marked closed, so a later expand passes the vIsOpen
				// check and fires its events.
				if (!HasChild)
					vIsOpen = false;

				while (startCol > 0)
				{
					col = col.Outline.NextColumn;
					startCol--;
				}

				// When no child was reached, every deeper column is skipped to insert right after
				// the last descendant; otherwise the new columns go in front of the reached child.
				if (col == null)
				{
					pos = vCol.Column + 1;
					while (pos < grd.Cols.Count && grd.Cols[pos].Outline.Level > vLevel) pos++;
				}
				else
					pos = col.Column;

				grd.AddCols(count, pos, false);

				for (int q = 0; q < count; q++)
				{
					col = grd.Cols[pos + q];
					col.Outline._Level = (Level) + 1;
					col.vVisibleCount = isOpen ? 0 : vCol.vVisibleCount + 1;
				}
			}
			finally
			{
				grd.EndUpdate();
			}

			return pos;
		}

		/// <summary>
		/// The row passed on is the one holding the focus cell, so that row's auto height can be
		/// updated; nothing happens while the grid has no columns.
		/// </summary>
		public void CloseChild()
		{
			if (vCol._Grid.Cols.Count > 0)
				_CloseChild(vCol._Grid.Rows[vCol._Grid.FocusCell.Y], false);
		}

		public void CloseChildAll()
		{
			if (vCol._Grid.Cols.Count > 0)
				_CloseChild(vCol._Grid.Rows[vCol._Grid.FocusCell.Y], true);
		}

		public void OpenChild()
		{
			if (vCol._Grid.Cols.Count > 0)
				_OpenChild(vCol._Grid.Rows[vCol._Grid.FocusCell.Y], false);
		}

		public void OpenChildAll()
		{
			if (vCol._Grid.Cols.Count > 0)
				_OpenChild(vCol._Grid.Rows[vCol._Grid.FocusCell.Y], true);
		}

		public void ResetOpenCounter()
		{
			vOpenCounter = 0;
		}
	}
}
