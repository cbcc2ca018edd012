using System;
using System.Windows.Forms;
using System.Collections;

namespace dalneVia
{
	/// <summary>
	/// Coolection of GridRows
	/// </summary>
	public class GridRowCollection : CollectionBase
	{
		/* Internals */
		internal SortedList vKeyList;
		internal Grid vGrid;

		/* Constructor - initialises the collection
		 * Params:	Grid	Grid object the collection is attached to
		 */
		internal GridRowCollection(Grid grd)
		{
			vKeyList = new SortedList();
			vGrid = grd;
	    }

		/* Disposes collection */
		public void Dispose()
		{
			if (vKeyList != null)
			{
				vKeyList.Clear();
				vKeyList = null;
			}

			foreach (GridRow row in List)
			{
				row.Dispose();
			}

			Clear();
		}

		/* Returns/Sets the Row at the selected index
		 * Params:	int		index of the row
		 * Return:	GridRow	Selected GridRow object
		 */
		public GridRow this[int idx]
		{
			get { return (GridRow)List[idx]; }
			set { List[idx] = value; }
		}

		/* Returns/Sets the Row with the name defined in key
		 * Params:	string	key of the row
		 * Return:	GridRow	Selected GridRow object
		 */
		public GridRow this[string key]
		{
			get
			{
				if (key == null || key == "")
					throw new ArgumentException();
				
				int idx = vKeyList.IndexOfKey(key);
				
				if (idx == -1)
					throw new ArgumentException();
				
				return (GridRow)vKeyList[key];
			}
			set
			{
				if (key == null || key == "" || value == null)
					throw new ArgumentException();
				if (value.GetType() != typeof(GridRow))
					throw new ArgumentException();

				int idx = vKeyList.IndexOfKey(key);
				if (idx == -1)
					throw new ArgumentException();
				this[List.IndexOf(vKeyList[key])] = value;
			}
		}

		/* Adds the GridRow to the collection
		 * Params:	object	GridRow to be added
		 * Return:	int		iindex of the added row
		 */
		public int Add(object itm)
		{
			if (itm == null)
				throw new ArgumentNullException();
			if (itm.GetType() != typeof(GridRow))
				throw new ArgumentException();
			// A row that already belongs to a grid is refused, so one row object is never held by
			// two collections.
			if (((GridRow)itm)._Grid != null)
				throw new ArgumentException();
			return List.Add(itm);
		}

		/* Adds a range of GridRows to the collection
		 * Params:	itms	Array of GridRow to be added
		 */
		public void AddRange(object[] itms)
		{
			if (itms == null)
				throw new ArgumentNullException();

			// Every item is type-checked before any is added, so a bad item leaves the collection
			// unchanged.
			foreach (object o in itms)
			{
				if (o.GetType() != typeof(GridRow))
					throw new ArgumentException();
			}
			foreach (object o in itms)
			{
				// Rows that already belong to a grid are skipped without error, unlike in Add.
				if (((GridRow)o)._Grid == null)
					List.Add(o);
			}
		}

		/* Gets the index of the row containing yPos
		 * Params:	yPos	YCoordinate to be searched for
		 * Return:	int		index of the row
		 */
		internal int Search(int yPos)
		{
			// Binary search on the raw list compares yPos with the rows themselves, so GridRow
			// must be comparable with an int position. A miss gives the complement of the
			// insertion point; one less is the row that starts at or above yPos.
			int rslt = InnerList.BinarySearch(yPos);

			if (rslt < 0)
				rslt = ~rslt - 1;

			return rslt;
		}

		/* Gets the index of the row with the key
		 * Params:	rowKey	key to be searched for
		 * Return	int		index of the row
		 */
		internal int Search(string rowKey)
		{
			return vKeyList.IndexOfKey(rowKey);
		}

		/* Inserts new GridRow at the defined index
		 * Parmas:	index	index where the row should be inserted
		 *			row		row to be inserted
		 */
		public void Insert(int index, object row)
		{
			if (row == null)
				throw new ArgumentNullException();
			if (row.GetType() != typeof(GridRow))
				throw new ArgumentException();

			List.Insert(index, row);
		}

		/* Moves a Row from one index to another
		 * Params:	moveFrom	source row index
		 *			moveTo		target row index
		 */
		public void MoveTo(int moveFrom, int moveTo)
		{
			Move(moveFrom, moveTo);
		}

		/* Moves a Row from one index to another
		 * Params:	moveFrom	source row index
		 *			moveTo		target row index
		 */
		internal void Move(int moveFrom, int moveTo)
		{
			// Rows are taken out together with every following row of deeper outline level, so a
			// parent always moves with its children.
			GridRow row = this[moveFrom];
			int lvl = row.Outline.Level;
			int adl = 0;
			ArrayList rows = new ArrayList();

			// adl shifts every moved row's level so the moved block takes the level of the row it
			// lands before; at the end of the list it is lifted to level 0. Example: level 2 moved
			// before a level 1 row gives adl = -1.
			if (moveTo < Count)
				adl = this[moveTo].Outline.Level - lvl;
			else
				adl = -lvl;
			// InnerList is used instead of List so the insert and remove hooks do not fire; the
			// cells are kept and no row is disposed during the move.
			InnerList.RemoveAt(moveFrom);
			rows.Add(row);

			// Each row removed ahead of the target shifts the target one place up, so moveTo is
			// lowered to keep it pointing at the same row.
			if (moveTo > moveFrom) 
				moveTo--;

			while (moveFrom < Count && this[moveFrom].Outline.Level > lvl)
			{
				row = this[moveFrom];
				InnerList.RemoveAt(moveFrom);
				rows.Add(row);
				if (moveTo > moveFrom) 
					moveTo--;
			}
	
			// Rows are reinserted last first at the same index, which puts the block back in its
			// original order.
			while (rows.Count > 0)
			{
				row = (GridRow)rows[rows.Count - 1];
				row.Outline._Level += adl;
				rows.RemoveAt(rows.Count - 1);
				InnerList.Insert(moveTo, row);
			}

			// Row positions change from the lower of the two indexes onwards, so heights are
			// recalculated from there.
			vGrid.RowHeightChanged(Math.Min(moveFrom, moveTo));
		}
	
		/// <summary>
		/// The name index must follow renames; a new name that is already present makes
		/// SortedList.Add throw.
		/// </summary>
		internal void NameChanged(GridRow row, string oldName, string newName)
		{
			if (oldName != null && oldName != "")
				vKeyList.Remove(oldName);
			if (newName != null && newName != "")
				vKeyList.Add(newName, row);
		}

		/* Removes a row from the collection
		 * Params:	row		row to be removed
		 */
		public new void Remove(object row)
		{
			if (row == null)
				throw new ArgumentException();
			List.Remove(row);
		}

		/* Removes a row from the collection
		 * Params:	key	key which should be removed
		 */
		public new void Remove(string key)
		{
			int idx = vKeyList.IndexOfKey(key);
			if (idx == -1)
				throw new ArgumentException();
			Remove(vKeyList[key]);
		}

		/* Removes a range of rows from the collection
		 * Params:	indexFrom	start row index to be removed
		 *			indexTo		last row index to be removed
		 */
		public void RemoveRange(int indexFrom, int indexTo)
		{
			// Removing from the end backwards keeps the lower indexes valid while the loop runs.
			for (int i = indexTo; i >= indexFrom; i--)
				RemoveAt(i);
		}

		/* Removes all non fixed rows from the collection
		 */
		public void RemoveNoneFixed()
		{
			if (vGrid != null)
			{
				vGrid.BeginUpdate();
				// Only the trailing non-fixed rows are removed; removal stops at the first fixed
				// row met from the end. Updating is suspended so the grid redraws once.
				while (Count > 0 && !this[Count - 1].Fixed)
					RemoveAt(Count - 1);
				vGrid.EndUpdate();
			}
		}

		/* Called whenever a row is inserted */
		protected override void OnInsert(int index, object value)
		{
			GridRow vl = value as GridRow;

			base.OnInsert(index, value);
			// Init ties the row to the grid and its index before it is stored; the cells are
			// cleared here and built again per column once the insert has completed.
			vl.Init(vGrid, index);
			vl.Cells.Clear();
		}

		/* Called whenever a row is removed */
		protected override void OnRemove(int index, object value)
		{
			GridRow row = value as GridRow;

			int ri = row.Row;
			int cnt = List.Count;
			int fix = vGrid.FixedRowCount;
			
			// An open editor is cancelled first so it does not write into a row that is being
			// removed.
			if (vGrid.vCurrFocusControl != null)
				vGrid.CancelEdit();
			row.Height = 0;
			row.Selected = false;
			row.Visible = false;
			for (int i = 0; i < row.Cells.Count; i++)
			{
				row.Cells[i].Dispose();
			}
			row.Cells.Clear();
			
			base.OnRemove(index, value);
		}

		/* Called whenever a row has been inserted
		 * Params:	index	index where the row was inserted
		 *			vl		row that was inserted
		 */
		protected override void OnInsertComplete(int index, object vl)
		{
			if (vl != null)
			{
				GridRow row = vl as GridRow;

				base.OnInsertComplete(index, vl);
				if (row.Name != null && row.Name != "")
					vKeyList.Add(row.Name, row);
				// One new cell per column, so a row's cell count always matches the grid's column
				// count.
				for (int i = 0; i < vGrid.Cols.Count; i++)
				{
					GridCell c = new GridCell(vGrid.Cols[i], row);
					row.Cells.Add(c);
				}
				vGrid.RowHeightChanged(index);
				row.Invalidate();

			}
		}

		/* Called whenever a row has been removed
		 * Params:	index	index where the row was removed
		 *			value	row which was removed
		 */
		protected override void OnRemoveComplete(int index, object value)
		{
			if (value != null)
			{
				GridRow row = (GridRow)value;

				int cl = vGrid.FocusCell.X;
				int rw = row.Index;

				if (row.Name != null && row.Name != "")
					vKeyList.Remove(row.Name);
				base.OnRemoveComplete(index, value);
				vGrid.RowHeightChanged(index);
				// Checks run after the row is gone so selection and focus are clamped to the
				// smaller grid.
				vGrid.CheckCells();
				vGrid.Selection.CheckValid();
				vGrid.SetFocusCell(vGrid.FocusCell, true);
				vGrid.Invalidate();
			}
		}

		/* Called when the collection should be cleared */
		protected override void OnClearComplete()
		{


			// The clear has already emptied the list by this point, so the loop below has no rows
			// to dispose.
			if (vKeyList != null)
				vKeyList.Clear();
			for (int i = 0; i < List.Count; i++)
			{
				GridRow row = this[i];
				for (int j = 0; j < row.Cells.Count; j++)
				{
					row.Cells[j].Dispose();
				}
				row.Dispose();
			}
			base.OnClearComplete();
			vGrid.RowHeightChanged(0);
			vGrid.Selection.CheckValid();
			vGrid.Invalidate();
		}

		/* Called when a row should be set
		 * Params:	index		index of the row
		 *			oldValue	row that will be replaced
		 *			newValue	row with which will should be replaced
		 */
		protected override void OnSetComplete(int index, object oldValue, object newValue)
		{
			GridRow vl;
			int ho = 0;
			
			if (newValue == null)
				throw new ArgumentNullException("newValue");
			if (newValue.GetType() != typeof(GridRow))
				throw new ArgumentException();

			if (oldValue != null)
			{
				vl = oldValue as GridRow;
				ho = vl.Height;
				if (vl.Name != null && vl.Name != "")
					vKeyList.Remove(vl.Name);
			}
			vl = newValue as GridRow;
			vl.Init(vGrid, index);
			if (vl.Name != null && vl.Name != "")
				vKeyList.Add(vl.Name, vl);
			base.OnSetComplete(index, oldValue, newValue);
			
			// Row heights are recalculated only when the new row's height differs from the one it
			// replaced.
			if (vl.Height != ho)
				vGrid.RowHeightChanged(index);
		}
	}

	/* Collection of GridCells
	 */
	internal class GridRowCellCollection : CollectionBase
	{
		/* Internals */
		private GridRow vRow;

		/* Constructor - initialises the collection
		 * Params:	GridRow	GridRow object the collection is attached to
		 */
		internal GridRowCellCollection(GridRow row)
		{
			vRow = row;
		}

		/* Constructor - initialises the collection without a row
		 */
		internal GridRowCellCollection()
		{
			vRow = null;
		}

		/* Disposes collection */
		public void Dispose()
		{
			Clear();
			vRow = null;
		}

		/* Inernal accessor for InnerList */
		internal ArrayList InnerList
		{
			get	{return base.InnerList;}
		}

		/* Returns/Sets the GridCell at the selected index
		 * Params:	int			index of the GridCell
		 * Return:	GridColl	Selected GridCell object
		 */
		public GridCell this[int idx]
		{
			get {return (GridCell)List[idx];}
			set
			{
				if (value == null)
					throw new ArgumentException();
				if (value.GetType() != typeof(GridCell))
					throw new ArgumentException();
				List[idx] = value;
			}
		}

		/* Returns/Sets the GridCell with the name defined in key
		 * Params:	string		key of the GridCell
		 * Return:	GridCell	Selected GridCell object
		 */
		public GridCell this[string colKey]
		{
			get
			{
				if (colKey == null || colKey == "")
					throw new ArgumentException();
				// The column is looked up in the columns' name index; an unknown name gives null
				// and throws here, not an ArgumentException.
				int idx = ((GridCol)vRow._Grid.Cols.vKeyList[colKey]).Column;
				if (idx == -1)
					throw new ArgumentException();
				return (GridCell)List[idx];
			}
			set
			{
				if (colKey == null || colKey == "" || value == null)
					throw new ArgumentException();
				if (value.GetType() != typeof(GridCell))
					throw new ArgumentException();
				int idx = vRow._Grid.Cols.Search(colKey);
				if (idx == -1)
					throw new ArgumentException();
				List[idx] = value;
			}
		}

		/* Adds the GridCell to the collection
		 * Params:	object	GridCell to be added
		 * Return:	int		iindex of the added cell
		 */
		public int Add(object itm)
		{
			if (itm == null)
				throw new ArgumentException();
			if (itm.GetType() != typeof(GridCell))
				throw new ArgumentException();
			return List.Add(itm);
		}

		/* Gets the index of the Cell containing xPos
		 * Params:	xPos	XCoordinate to be searched for
		 * Return:	int		index of the cell
		 */
		internal int Search(int xPos)
		{
			// Same search as for rows: the index of the cell that starts at or before xPos.
			int rslt = InnerList.BinarySearch(xPos);

			if (rslt < 0)
				rslt = ~rslt - 1;
			
			return rslt;
		}

		/* Gets the index of the cell with the key
		 * Params:	rowKey	key to be searched for
		 * Return	int		index of the cell
		 */
		public int Search(string colKey)
		{
			return vRow._Grid.Cols.Search(colKey);
		}

		/* Inserts new GridCell at the defined index
		 * Parmas:	index	index where the cell should be inserted
		 *			itm		cell to be inserted
		 */
		public void Insert(int startCol, object itm)
		{
			if (itm == null)
				throw new ArgumentException();
			if (itm.GetType() != typeof(GridCell))
				throw new ArgumentException();
			List.Insert(startCol, itm);
		}

		/* Moves a cell from one index to another
		 * Params:	moveFrom	source cell index
		 *			moveTo		target cell index
		 */
		internal void Move(int moveFrom, int moveTo)
		{
			if (moveFrom != moveTo)
			{
				GridCell cell = this[moveFrom];
				// Moving down the list removes first; moving up inserts first, then removes the
				// old copy, which is still at moveFrom because the insert was made after it.
				if (moveFrom > moveTo)
				{
					InnerList.RemoveAt(moveFrom);
					InnerList.Insert(moveTo, cell);
				}
				else
				{
					InnerList.Insert(moveTo, cell);
					InnerList.RemoveAt(moveFrom);
				}
			}
	    }

		/* Removes a cell from the collection
		 * Params:	row		cell to be removed
		 */
		public new void Remove(object itm)
		{
			if (itm == null)
				throw new ArgumentException();
			List.Remove(itm);
		}

		/* Removes a cell from the collection
		 * Params:	key	key which should be removed
		 */
		public new void Remove(string colKey)
		{
			int idx = vRow._Grid.Cols.Search(colKey);
			if (idx == -1)
				throw new ArgumentException();
			List.RemoveAt(idx);
		}

		/* Called whenever a cell is inserted */
		protected override void OnInsert(int index, object value)
		{
			GridCell vl = value as GridCell;

			base.OnInsert(index, value);
			// A cell takes the column at its own index, so the cells must be inserted in column
			// order.
			vl.Init(vRow._Grid.Cols[index], vRow);
		}

		/* Called whenever a cell has been inserted
		 * Params:	index	index where the cell was inserted
		 *			vl		cell that was inserted
		 */
		protected override void OnInsertComplete(int index, object vl)
		{
			if (vl != null)
			{
				GridCell cell = vl as GridCell;

				if (cell.Name != null && cell.Name != "")
					vRow._Grid.Cells.vKeyList.Add(cell.Name, cell);
				base.OnInsertComplete(index, vl);
			}
		}

		/* Called whenever a cell has been removed
		 * Params:	index	index where the cell was removed
		 *			value	cell which was removed
		 */
		protected override void OnRemoveComplete(int index, object value)
		{
			if (value != null)
			{
				GridCell cell = value as GridCell;

				if (cell.Name != null && cell.Name != "")
					vRow._Grid.Cells.vKeyList.Remove(cell.Name);
				base.OnRemoveComplete(index, value);
			}
		}

		/* Called when the collection should be cleared */
		protected override void OnClear()
		{
			// Clearing one row's cells drops only the names of this row's cells from the grid-wide
			// cell name index.
			foreach (GridCell cell in InnerList)
			{
				if (cell.Name != null && cell.Name != "")
					vRow._Grid.Cells.vKeyList.Remove(cell.Name);
			}
			base.OnClear();
		}

		protected override void OnClearComplete()
		{
			base.OnClearComplete();
		}

		/* Called when a cell should be set
		 * Params:	index		index of the cell
		 *			oldValue	cell that will be replaced
		 *			newValue	cell with which will should be replaced
		 */
		protected override void OnSetComplete(int index, object oldValue, object newValue)
		{
			GridCell cell;
			SortedList lst = vRow._Grid.Cells.vKeyList;

			if (oldValue != null)
			{
				cell = oldValue as GridCell;
				if (cell.Name != null && cell.Name != "")
					lst.Remove(cell.Name);
			}
		
			if (newValue != null)
			{
				cell = newValue as GridCell;
				cell.Init(vRow._Grid.Cols[index], vRow);
				if (cell.Name != null && cell.Name != "")
					lst.Add(cell.Name, cell);
				base.OnSetComplete(index, oldValue, newValue);
			}
		}
	}

		public class StringList : System.Windows.Forms.BaseCollection
	{
		private ArrayList vList = new ArrayList();

		protected override ArrayList List
		{
			get { return vList; }
		}

		internal void Dispose()
		{
		}

		public string this[int idx]
		{
			get { return List[idx] as string; }
			set { List[idx] = value; }
		}
		public int Add(object obj)
		{
			if (obj == null)
				throw new ArgumentException();
			if (obj.GetType() != typeof(string))
				throw new ArgumentException();
			return List.Add(obj);
		}

		public void AddRange(object[] itms)
		{
			if (itms == null)
				throw new ArgumentNullException();

			foreach (object o in itms)
			{
				// All items are checked before any is added; a null item throws on GetType.
				if (o.GetType() != typeof(string))
					throw new ArgumentException();
			}
			foreach (object o in itms)
				List.Add(o);

		}
	}
}
