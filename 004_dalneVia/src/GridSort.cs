/*
 * Sorts grid rows while keeping outline groups together, and compares rows by several columns.
 * GridSortEntry builds a tree that mirrors the row levels, sorts the entries of each level with
 * the comparer, and DrawSort then moves the rows into that order depth-first. GridSortComparer
 * compares rows column by column, in order of sort priority.
 */
using System;
using System.Collections;

namespace dalneVia
{
  #region GridSortParam
	public class GridSortParam
	{
		private GridCol vCol;
		private eSortDirection vDir;

		public GridSortParam(GridCol col)
		{
			if (col == null)
				throw new ArgumentNullException();

			vCol = col;
			vDir = eSortDirection.Ascending;
		}

		public GridSortParam(GridCol col, eSortDirection dir)
		{
			if (col == null)
				throw new ArgumentNullException();

			vCol = col;
			vDir = dir;
		}

		public GridCol Col
		{
			get
			{
				return vCol;
			}
		}

		public eSortDirection Direction
		{
			get
			{
				return vDir;
			}
		}
	}
    #endregion

  #region GridSortEntry
	internal class GridSortEntry
	{
		private GridRow vRow;
		private object[] vObjList;
		private GridSortEntry[] vSortList;

		internal GridSortEntry(GridRow row)
		{
			vRow = row;
		}

		internal void Dispose()
		{
			vRow = null;
			vSortList = null;
			vObjList = null;
		}

		/// <summary>
		/// Collects one entry per row at this level until a shallower row, recursing into deeper
		/// rows under the latest entry, and returns the index where it stopped.
		/// </summary>
		internal int SortByColumn(Grid grd, int colIdx, int firstRow, int level, IComparer cmparer, bool singleRow)
		{
			int noneRows = grd.FixedRowCount;

			int pos = 0, i;
			int rtn;

			int cnt = 0;

			i = firstRow;
			// With singleRow the range ends right after firstRow; otherwise it runs to the last
			// row.
			rtn = singleRow ? firstRow + 1 : grd.Rows.Count;

			int lvl;
			GridRow row;
			GridSortEntry sub = null;
			object obj;

			System.Type testType = null;
			bool blnDirectSort = false;

			for (i = firstRow; i < rtn; i++)
			{
				lvl = grd.Rows[i].Outline.Level;
				if (lvl == level)
				{
					cnt++;
					obj = grd[colIdx, i].Value;
					if (obj != null)
					{
						if (testType == null)
							testType = obj.GetType();

						if (obj.GetType() != testType)
							blnDirectSort = false;
					}
				}
				else if (lvl < level)
					break;
			}

			vSortList = new GridSortEntry[cnt];
			vObjList = new object[cnt];

			for (i = firstRow; i < rtn; i++)
			{
				row = grd.Rows[i];
				lvl = row.Outline.Level;

				if (lvl == level)
				{
					// The sort key is the GridRow itself, which is what GridSortComparer expects
					// to cast.
					obj = row;
					if (blnDirectSort)
						vObjList[pos] = obj != null ? obj.ToString() : "";
					else
						vObjList[pos] = obj;
					vSortList[pos] = sub = new GridSortEntry(row);
					pos++;
				}
				else if (lvl > level)
				{
					if (sub != null)
						i = sub.SortByColumn(grd, colIdx, i, lvl, cmparer, false);
				}
				else if (lvl < level)
				{
					// Stepping back one row means that the caller's loop increment lands on this
					// shallower row again.
					i--;
					break;
				}
			}

			if (pos > 1)
				Array.Sort(vObjList, vSortList, cmparer);

			return i;
		}

		/// <summary>
		/// Each entry moves its row to rw and advances rw before placing its children, so every
		/// subtree stays directly below its parent.
		/// </summary>
		internal void DrawSort(Grid grd, ref int rw, eSortDirection dir)
		{
			if (vRow != null)
			{
				grd.Rows.Move(vRow.Index, rw);
				rw++;
			}

			if (vSortList != null)
				for (int i = 0; i < vSortList.Length; i++)
					vSortList[i].DrawSort(grd, ref rw, dir);
		}
	}

	internal class GridSortComparer : IComparer
	{
		/// <summary>
		/// The first column in priority order whose two values are both non-null and unequal
		/// decides the result; skipped slots hold -1, and values of different types are compared by
		/// their Text.
		/// </summary>
		internal int PerformCompare(object x, object y, int[] sortPriorityList)
		{
			GridRow r1 = (GridRow)x;
			GridRow r2 = (GridRow)y;
			Grid grd = r1.vGrid;

			for (int i = 0; i < sortPriorityList.Length; i++)
			{
				int colIdx = sortPriorityList[i];

				if (colIdx > -1)
				{
					object r1Value = r1[colIdx].Value;
					object r2Value = r2[colIdx].Value;

					if (r1Value != null && r2Value != null)
					{
						if (r1Value.GetType() != r2Value.GetType())
						{
							r1Value = r1[colIdx].Text;
							r2Value = r2[colIdx].Text;
						}

						bool isEqual = r1Value.Equals(r2Value);

						if (isEqual == false)
						{
							if (grd.Cols[colIdx].SortDirection == eSortDirection.Ascending)
								return Comparer.Default.Compare(r1Value, r2Value);
							else if (grd.Cols[colIdx].SortDirection == eSortDirection.Descending)
								return Comparer.Default.Compare(r2Value, r1Value);
						}
					}
				}
			}
			return 0;
		}

		#region IComparer Members

		int IComparer.Compare(object x, object y)
		{
			GridRow r1 = (GridRow)x;
			GridRow r2 = (GridRow)y;
			Grid grd = r1.vGrid;

			// Slot p gets the index of the column whose SortPriority is p.
			int[] sortPriorityList = new int[grd.Cols.Count];

			foreach (GridCol col in grd.Cols)
			{
				if (col.SortPriority > -1)
				{
					sortPriorityList[col.SortPriority] = col.Index;
				}
			}

			return PerformCompare(x, y, sortPriorityList);
		}

		#endregion
	}
  #endregion

}
