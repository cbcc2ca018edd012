/*
 * Holds hit test results and the grid's selection state. GridSelection keeps a bounding rectangle
 * in column and row coordinates, together with collection views over it; the row view stores
 * nothing and reads each row's Selected flag inside that rectangle. The rectangle only grows
 * through AddSelection, and CheckValid fits it back into the grid.
 */
using System;
using System.Collections;
using System.Drawing;

namespace dalneVia
{
  #region GridHitTestInfo
	public class GridHitTestInfo
	{
		internal int vRow;
		internal int vCol;
		internal eHitTestType vType;

		/// <summary>
		/// A value of -1 in Row or Column and the None type mean that nothing was hit.
		/// </summary>
		internal GridHitTestInfo() 
		{
			vRow = vCol = -1;
			vType = eHitTestType.None;
		}

		public int Row
		{
			get
			{
				return vRow;
			}
		}

		public int Column
		{
			get
			{
				return vCol;
			}
		}

		public eHitTestType Type
		{
			get
			{
				return vType;
			}
		}
	}
  #endregion

  #region GridSelection
    public class GridSelection
	{
      internal Grid vGrid;
      internal Rectangle vSelection;
      private GridSelCellCollection vCells;
      private GridSelRowCollection vRows;
      private GridSelColCollection vCols;

      internal GridSelection(Grid grd)
      {
        vGrid = grd;

        vCells = new GridSelCellCollection(this);
        vRows = new GridSelRowCollection(this);
        vCols = new GridSelColCollection(this);
        Clear();
      }

		public GridSelCellCollection Cells
		{
			get { return vCells; }
		}

    public GridSelRowCollection Rows
    {
			get { return vRows; }
    }

		public GridSelColCollection Cols
		{
			get { return vCols; }
		}

    /// <summary>
    /// The collections are cleared before the rectangle, because they find the selected rows by
    /// walking its current bounds.
    /// </summary>
    public void Clear()
    {
      vRows.Clear();
			vCols.Clear();
			vCells.Clear();
      vSelection = Rectangle.Empty;
    }

		/// <summary>
		/// The rectangle is the union of every added cell; starting empty, adding (2,3) and then
		/// (4,1) gives left 2, top 1, right 5, bottom 4.
		/// </summary>
		internal void AddSelection(int col, int row)
		{
			Rectangle rct = Rectangle.FromLTRB(col, row, col + 1, row + 1);

			if (vSelection.IsEmpty)
				vSelection = rct;
			else
				vSelection = Rectangle.Union(vSelection, rct);
		}

		/// <summary>
		/// Moves the left and top edges past the fixed columns and rows, cuts width and height to
		/// the grid size, and clears the whole selection if either size goes negative.
		/// </summary>
		internal void CheckValid()
		{
			if (vGrid != null && vGrid.Cols != null && vGrid.Rows != null)
			{
				if (vSelection.X < vGrid.FixedColCount)
					vSelection = Rectangle.FromLTRB(vGrid.FixedColCount, vSelection.Top, vSelection.Right, vSelection.Bottom);

				if (vSelection.Y < vGrid.FixedRowCount)
					vSelection = Rectangle.FromLTRB(vSelection.Left, vGrid.FixedRowCount, vSelection.Right, vSelection.Bottom);

				if (vSelection.Width >= vGrid.Cols.Count - vSelection.X)
					vSelection.Width = vGrid.Cols.Count - vSelection.X;

				if (vSelection.Height >= vGrid.Rows.Count - vSelection.Y)
					vSelection.Height = vGrid.Rows.Count - vSelection.Y;

				if (vSelection.Width < 0 || vSelection.Height < 0)
					Clear();
			}
		}
	} 
  #endregion

  #region GridSelRowCollection
    /// <summary>
    /// This is a live view: membership is each row's Selected flag within the selection bounds, and
    /// nothing is stored. Each enumeration gets a fresh view of its own as its enumerator, so nested
    /// enumerations do not share a cursor.
    /// </summary>
    public class GridSelRowCollection : IList, ICollection, IEnumerable, IEnumerator
    {
      private GridSelection vSel;

      internal GridSelRowCollection(GridSelection sel) 
      { 
        vSel = sel;
				vCurr = -1;
      }

      public int Count
      {
        get
        {
          return ((ICollection)this).Count;
        }
      }

      public int Add(GridRow row)
      {
        return ((IList)this).Add(row);
      }

      public void Clear()
      {
        ((IList)this).Clear();
      }

      public bool Contains(GridRow row)
      {
        return ((IList)this).Contains(row);
      }

      public int IndexOf(GridRow row)
      {
        return ((IList)this).IndexOf(row);
      }

      public void Remove(GridRow row)
      {
        ((IList)this).Remove(row);
      }

      public void RemoveAt(int rowIndex)
      {
        ((IList)this).RemoveAt(rowIndex);
      }

      public GridRow this[int index]
      {
        get
        {
          return ((IList)this)[index] as GridRow;
        }
      }

      #region ICollection Members

      void ICollection.CopyTo(Array array, int index)
      {
        int size = ((ICollection)this).Count;

        if (array == null)
          throw new ArgumentNullException();

        if (index < 0)
          throw new ArgumentOutOfRangeException();

        if (array.Rank != 1 || index >= array.Length)
          throw new ArgumentException();

        if (index + size > array.Length)
          throw new ArgumentException();

        // The copy walks only the rows within the bounds, the same rows that Count looks at.
        Rectangle sel = vSel.vSelection;
        for (int i = sel.Top; i < sel.Bottom; i++)
        {
          if (vSel.vGrid.Rows[i].Selected == true)
          {
            array.SetValue(vSel.vGrid.Rows[i], index++);
          }
        }
      }

      int ICollection.Count
      {
        get
        {
          int rtn = 0;

          Rectangle sel = vSel.vSelection;

          for (int i = sel.Top; i < sel.Bottom; i++)
          {
            if (vSel.vGrid.Rows[i].Selected)
              rtn++;
          }

          return rtn;
        }
      }

      bool ICollection.IsSynchronized
      {
        get
        {
          return false;
        }
      }

      object ICollection.SyncRoot
      {
        get
        {
          throw new NotSupportedException();
        }
      }

      #endregion

      #region IList Members

      /// <summary>
      /// Only objects whose exact type is GridRow are accepted; the return value is -1 when the row
      /// lies outside the selection bounds.
      /// </summary>
      int IList.Add(object obj)
      {
        if (obj.GetType() != typeof(GridRow))
          throw new ArgumentException();

        GridRow row = obj as GridRow;
        if (row.Selected == false)
          row.Selected = true;

        return ((IList)this).IndexOf(obj);
      }

      void IList.Clear()
      {
        Rectangle sel = vSel.vSelection;

        for (int i = sel.Top; i < sel.Bottom; i++)
        {
          if (vSel.vGrid.Rows[i].Selected)
            vSel.vGrid.Rows[i].Selected = false;
        }
      }

			bool IList.Contains(object obj)
			{
				Rectangle sel = vSel.vSelection;

				for (int i = sel.Top; i < sel.Bottom; i++)
				{
					if (vSel.vGrid.Rows[i].Selected)
						if (vSel.vGrid.Rows[i] == obj)
							return true;
				}

				return false;
			}

			int IList.IndexOf(object obj)
			{
				Rectangle sel = vSel.vSelection;

				int inx = 0;

				for (int i = sel.Top; i < sel.Bottom; i++)
				{
					if (vSel.vGrid.Rows[i].Selected)
					{
						if (vSel.vGrid.Rows[i] == obj)
							return inx;
						inx++;
					}
				}

				return -1;
			}

      void IList.Insert(int index, object obj)
      {
        throw new NotSupportedException();
      }

      bool IList.IsFixedSize
			{
				get
				{
					return false;
				}
      }

      bool IList.IsReadOnly
      {
        get
        {
          return false;
        }
      }

      void IList.Remove(object obj)
      {
        if (obj.GetType() != typeof(GridRow))
          throw new ArgumentException();

				GridRow row = obj as GridRow;
        if (row.Selected == true)
          row.Selected = false;
      }

      void IList.RemoveAt(int index)
      {
        // The index counts selected rows within the bounds, not grid rows.
        if (index < 0 || index >= vSel.Rows.Count)
          throw new ArgumentOutOfRangeException();

        if (vSel.Rows[index].Selected == true)
          vSel.Rows[index].Selected = false;
      }

      object IList.this[int index]
      {
        get
        {
          Rectangle sel = vSel.vSelection;

          if (index < 0 || index >= vSel.Rows.Count)
            throw new ArgumentOutOfRangeException();

          for (int i = sel.Top; i < sel.Bottom; i++)
          {
            if (vSel.vGrid.Rows[i].Selected)
            {
              // Counts down over the selected rows only; with rows 2 and 5 selected, index 1
              // returns row 5.
              if (index-- == 0)
              {
                return vSel.vGrid.Rows[i];
              }
            }
          }

          return null;
        }
        set
        {
          throw new NotSupportedException();
        }
      }

      #endregion

			#region IEnumerable and IEnumerator Members

			private int vCurr;

			/// <summary>
			/// A fresh instance starts with vCurr at -1, so each enumeration begins at the top of
			/// the bounds.
			/// </summary>
			System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator()
			{
				return new GridSelRowCollection(vSel);
			}

			void IEnumerator.Reset()
			{
				vCurr = -1;
			}

			object IEnumerator.Current
			{
				get
				{
					// Reading Current before the first MoveNext, or after the end has been
					// reached, throws.
					if (vCurr == -1)
						throw new InvalidOperationException();
					return vSel.vGrid.Rows[vCurr];
				}
			}

			bool IEnumerator.MoveNext()
			{
				Rectangle sel = vSel.vSelection;

				do
				{
					if (vCurr == -1)
						vCurr = sel.Top - 1;
					vCurr++;

					// At the bottom edge the cursor goes back to -1, so the next MoveNext starts
					// again from the top.
					if (vCurr == sel.Bottom)
					{
						vCurr = -1;
						return false;
					}
				} while (vSel.vGrid.Rows[vCurr].Selected == false);

				return true;
			}

			#endregion
		}
  #endregion
}
