/*
 * Handles the grid's column and row layout, turns mouse pixels into cell indexes, expands and
 * collapses outlines, fits columns and rows to their content, adds columns and rows, and
 * dispatches mouse-down clicks. Each column and row stores a cumulative PixelPos, which
 * ColWidthChanged and RowHeightChanged rebuild from a given index onward; Search on the lists maps
 * a pixel back to an index. Leading fixed columns and rows never scroll, so only coordinates past
 * them get the scroll offsets vPosX and vPosY added. MouseDownEvent picks a vCurrMouseMode from
 * the cursor shape and the hit position, then hands off to the selection, outline or sizing
 * helpers. The sizing helpers leave their start state in vTmpRowCol, vTmpTopLeft and
 * vTmpHeightWidth.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.ComponentModel.Design.Serialization;
using System.Windows.Forms;

namespace dalneVia
{
	public partial class Grid : System.Windows.Forms.UserControl, iGridParent
	{
		#region Internal functions

		/// <summary>
		/// Acts on the outline of the clicked cell on up to two axes: in an outline column it folds
		/// the row, and in an outline row it folds the column. Both can apply to a single click.
		/// Turn resolves to Close when the next entry is visible and one level deeper, and to Open
		/// otherwise. Close has an effect only when such a child exists. Cancellable start events
		/// guard each action, and the finally block closes the BeginUpdate bracket even if a
		/// handler throws.
		/// </summary>
		internal void HandleOutlineClick(GridCol col, GridRow row, eOutlineClickMode mode)
		{
			bool goNext= false;
			bool changed = false;

			try
			{
				BeginUpdate();

				if (col.OutlineMode)
				{
					// Alle Zeilen von unten nach oben durchgehen
					GridRow tmpRow = null;
					int idx = row.Index;

					// The last row has no successor, so goNext stays false and Turn resolves to
					// Open.
					if (row.Index < this.Rows.Count - 1)
					{
						tmpRow = this.vRowList[row.Index + 1];
						// Example: a clicked row at level 1 followed by a visible row at level 2
						// gives goNext true, so Turn becomes Close.
						goNext = (tmpRow.Visible && tmpRow.Outline.Level > row.Outline.Level);
					}

					if (mode == eOutlineClickMode.Turn)
						if (goNext)
							mode = eOutlineClickMode.Close;
						else
							mode = eOutlineClickMode.Open;

					if (goNext && mode == eOutlineClickMode.Close)
					{
						// A true return from the start event cancels the action. The -1 column
						// argument marks this as a row fold.
						if (!FireCollapseStart(-1,idx))
						{
							changed = row._HandleOutlineClick(mode);
							FireCollapseEnd(-1,idx);
						}
					}
					else if (mode == eOutlineClickMode.Open)
					{
						if (!FireExpandStart(-1,idx))
						{
							changed = row._HandleOutlineClick(mode);
							FireExpandEnd(-1,idx);
						}
					}

					if (changed)
					{
						// Folding changed which rows are visible, so the vertical scroll range is
						// recomputed only when the row reports a change.
						UpdateScrollbarVert();
					}
				}

				// Outline Spalte klappen?
				if (row.OutlineMode)
				{
					// Alle Spalten von rechts nach links durchgehen
					GridCol tmpCol = null;
					int idx = col.Index;

					if (col.Index < this.Cols.Count - 1)
					{
						tmpCol = vColList[col.Index + 1];
						// A column fold uses the same rule as a row fold, checking the next
						// column's visibility and outline level.
						goNext = (tmpCol.Visible && tmpCol.Outline.Level > col.Outline.Level);
					}

					if (mode == eOutlineClickMode.Turn)
						if (goNext)
							mode = eOutlineClickMode.Close;
						else
							mode = eOutlineClickMode.Open;

					if (goNext && mode == eOutlineClickMode.Close)
					{
						if (!FireCollapseStart(idx,-1))
						{
							changed = col._HandleOutlineClick(mode);
							FireCollapseEnd(idx,-1);
						}
					}
					else if (mode == eOutlineClickMode.Open)
					{
						if (!FireExpandStart(idx,-1))
						{
							changed = col._HandleOutlineClick(mode);
							FireExpandEnd(idx,-1);
						}
					}

					if (changed)
					{
						UpdateScrollbarHorz();
					}
				}
			}
			finally
			{
				// Grid anpassen
				this.EndUpdate(row.Index +1);
			}
		}
	
		/// <summary>
		/// Returns true only when both searches find an index (&gt;= 0). A coordinate inside the
		/// fixed band is searched as is, because fixed rows and columns never scroll. Past the
		/// band, the scroll offset is added first. Example: with RowsHeightFixed 20 and vPosY 100,
		/// y = 45 is searched at 145.
		/// </summary>
		internal bool MouseToCell(int x, int y, out int left, out int top)
		{
			// X und Y wurden von Designer abgefragt.
			if (y < RowsHeightFixed)
			{
				// Für Top wurde fixed y abgetastet
				top = vRowList.Search(y);
			}
			else
			{
				// Für TOP wurde unfixed y abgefragt,
				// daher muss noch die Position subtrahiert werden
				y = y + vPosY;
				top = vRowList.Search(y);
			}
			if (x < ColsWidthFixed)
			{
				left = vColList.Search(x);
			}
			else
			{
				x = x + vPosX;
				left = vColList.Search(x);
			}

			// Tatsächl. Existiert das Feld?
			if (left >= 0 && top >= 0)
				return true;
			else
				return false;
		}

		internal bool MouseToCell(System.Drawing.Point xy, out int left, out int top)
		{
			return MouseToCell(xy.X, xy.Y, out left, out top);
		}

		/// <summary>
		/// Unlike MouseToCell, this always adds the scroll offsets, even for points over fixed rows
		/// or columns.
		/// </summary>
		public bool PointToCell(int x, int y, out int left, out int top)
		{
			top = this.Rows.Search(y + vPosY);
			left = this.Cols.Search(x + vPosX);
			return (top > -1 && left > -1);
		}
		#endregion Internal functions

		#region Properties

		/// <summary>
		/// The selection object is created on first access and reused afterwards.
		/// </summary>
		[Browsable(false)]
		public GridSelection Selection
		{
			get
			{
				if (vSelection == null)
					vSelection = new GridSelection(this);
				return vSelection;
			}
		}

		/// <summary>
		/// Counts only the unbroken run of fixed columns from index 0, so a fixed column after a
		/// non-fixed one is not counted. Returns 0 when the list is null.
		/// </summary>
		[Browsable(false)]
		public int FixedColCount
		{
			get
			{
				int i = 0;
				if (vColList != null)
					while (i < vColList.Count && vColList[i].Fixed) i++;
				return i;
			}
		}

		/// <summary>
		/// Gives the total width as the right edge of the last column. Returns 0 unless both
		/// columns and rows exist.
		/// </summary>
		internal int ColsWidthAll
		{
			get
			{
				if (vColList != null && vRowList != null && vColList.Count > 0 && vRowList.Count > 0)
				{
					GridCol c = vColList[vColList.Count - 1]; 
					return c.PixelPos + c.Width;
				}
				else return 0;
			}
		}
		/// <summary>
		/// Sums the widths of the leading fixed columns. Returns 0 when there are no rows, even if
		/// fixed columns exist.
		/// </summary>
		internal int ColsWidthFixed
		{
			get
			{
				int w = 0;
				int i = 0;
				if ((vColList != null) && (vRowList != null) &&
					(vRowList.Count > 0))
				{
					while (i < vColList.Count && vColList[i].Fixed)
					{
						w += vColList[i].Width;
						i++;
					}
				}
				return w;
			}
		}
		/// <summary>
		/// Gives the scrollable width, which is the total width minus the fixed band. Unlike
		/// ColsWidthAll, it needs no rows.
		/// </summary>
		internal int ColsWidth
		{
			get
			{
				if (vColList != null && vColList.Count > 0)
				{
					GridCol c = vColList[vColList.Count - 1]; 
					return (c.PixelPos + c.Width) - ColsWidthFixed;
				}
				else return 0;
			}
		}

		/// <summary>
		/// Returns the last column whose AutoWidth is Percent, or null if there is none.
		/// </summary>
		private GridCol FindLastAutoWdthPrzCol()
		{
			GridCol c = null;
			foreach (GridCol tmpCol in this.Cols)
			{
				if (tmpCol.AutoWidth == eWidthType.Percent)
					c = tmpCol;
			}
			return c;
		}

		/// <summary>
		/// Runs only when the cursor is not the default one. It sets a cursor built from the
		/// current handle, moves the screen pointer 50 px left and up, and clips the pointer to a
		/// rectangle made from Location and Size.
		/// </summary>
		private void MoveCursor()
		{
			if (!this.Cursor.Equals(Cursors.Default))
			{
				this.Cursor = new Cursor(Cursor.Current.Handle);
				System.Drawing.Point p = Cursor.Position;
				Cursor.Position = new Point(p.X - 50, Cursor.Position.Y - 50);
				Cursor.Clip = new Rectangle(this.Location, this.Size);
			}
		}

		/// <summary>
		/// The designer serializes the contents of the collection and edits it with the standard
		/// CollectionEditor.
		/// </summary>
		[System.ComponentModel.Editor(typeof(System.ComponentModel.Design.CollectionEditor), typeof(System.Drawing.Design.UITypeEditor))]
		[Category("Data"), 
		DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Content), 
		Browsable(true), 
		Description("Ruft den Wert einer angegebenen Spalte ab.")]
		public GridColCollection Cols
		{
			get
			{
				return vColList;
			}
		}

		#endregion Properties

		#region Functions

		// Hilfsfunktion, die die optimale Breite einer einzelnen Spalte
		// unabhängig von der Option OptimizeColWidth berechnen kann.
		internal void CalcOptimizeColWidth(int cl, bool forceColCalc, GridRow frst, GridRow last)
		{
			// Takes the largest clamped preferred width over the visible fixed rows and the
			// visible rows frst through last, inclusive. OptimizeColWidth chooses the range: None
			// clears both bounds, so nothing happens even when the caller passed rows;
			// CalcByClientCells fills null bounds with TopRow and BottomRow; CalcByAllCells fills
			// them with the first and last row.
			int wdth;
			int max = 0;

			switch (this.OptimizeColWidth)
			{
				case eOptimizeColWidth.None:
					last = null;
					frst = null;
					break;
				case eOptimizeColWidth.CalcByClientCells:
					if (frst == null) frst = this.TopRow;
					if (last == null) last = this.BottomRow;
					break;
				case eOptimizeColWidth.CalcByAllCells:
					if (frst == null) frst = this.Rows[0];
					if (last == null) last = this.Rows[this.Rows.Count -1];
					break;
			}
			
			if (frst != null && last != null)
			{
				// Prepares vTmpGraphics, which _OptimizeSize measures the cells with.
				this.CreateGfx();

				GridCell tmpCell;
				// Erstmal erkennen, wie breit die Fixierten Zeilen sind
				for (int cr = 0; cr < this.FixedRowCount; cr++)
				{
					if (this.Rows[cr].Visible)
					{
						tmpCell = this.Cells[cl, cr];
						Size a = tmpCell._OptimizeSize(this.vTmpGraphics);
						wdth = a.Width;
	
						// Example: with a minimum of 20 and a maximum of 300, a measured 12
						// becomes 20 and a measured 450 becomes 300.
						if (wdth < vMinColWidth) wdth = vMinColWidth;
						if (wdth > vMaxColWidth) wdth = vMaxColWidth;
	
						if (wdth > max) max = wdth;
					}
				}
				for (int cr = frst.Row; cr <= last.Row; cr++)
				{
					if (this.Rows[cr].Visible)
					{
						tmpCell = this.Cells[cl, cr];
						wdth = tmpCell._OptimizeSize(this.vTmpGraphics).Width;
	
						if (wdth < vMinColWidth) wdth = vMinColWidth;
						if (wdth > vMaxColWidth) wdth = vMaxColWidth;
	
						if (wdth > max) max = wdth;
					}
				}

				// The width is written only when it differs and FireBeforeColSize does not cancel.
				// Without forceColCalc, the following columns keep stale PixelPos values until the
				// caller runs ColWidthChanged, as OnDoubleClick does.
				if (this.Cols[cl].Width != max)
				{
					int oldw = this.Cols[cl].Width;
					if (!FireBeforeColSize(cl))
					{
						this.Cols[cl].Width = max;
						this.Cols[cl].Invalidate();
						if (forceColCalc) ColWidthChanged(cl);
						FireAfterColSize(cl,oldw);
					}
				}
			}
		}

		/// <summary>
		/// Rebuilds Index, VisibleColNo and PixelPos for column idx and every column after it.
		/// PixelPos starts at the previous column's right edge; for example, a previous column at
		/// 100 with width 50 starts idx at 150. Visible non-fixed columns are numbered on from
		/// max(previous VisibleColNo + 1, FixedColCount), while fixed and hidden columns keep their
		/// old number. px advances by Width whether or not a column is visible.
		/// </summary>
		internal void ColWidthChanged(int idx)
		{
			int count = this.Cols.Count;
			if (count > 0 && idx > -1 && idx < count)
			{
				GridCol col;
				int px = 0;
				int vis = this.FixedColCount;

				if (idx > 0)
				{
					px = vColList[idx -1].PixelPos + vColList[idx -1].Width;
					vis = System.Math.Max(vColList[idx -1].VisibleColNo + 1, vis);
				}

				for (int ct = idx; ct < count; ct ++)
				{
					col = vColList[ct];
					col.Index = ct;
					if (col.Visible && !col.Fixed)
					{
						col.VisibleColNo = vis++;
					}
					col.PixelPos = px;
					px += col.Width;
				}
			}
			// The scrollbar update is deferred while a BeginUpdate is pending. This step and
			// CheckCells run even when idx is out of range.
			if (vBeginUpdateCount == 0)
			{
				UpdateScrollbarHorz();
			}
			CheckCells();
		}

		// Hilfsfunktion, die die optimale Höhe einer einzelnen Zeile
		// unabhängig von der Option OptimizeRowHeight berechnen kann.
		internal void CalcOptimizeRowHeight(int rw, bool forceRowCalc)
		{
			// Mirrors CalcOptimizeColWidth for one row, but the column range comes only from
			// OptimizeRowHeight: LeftCol to RightCol, or all columns. Cells in visible fixed
			// columns are always measured too.
			GridCol frst = null;
			GridCol last = null;

			int hght;
			int max = 0;

			switch (this.OptimizeRowHeight)
			{
				case eOptimizeRowHeight.None:
					last = null;
					frst = null;
					break;
				case eOptimizeRowHeight.CalcByClientCells:
					frst = this.LeftCol;
					last = this.RightCol;
					break;
				case eOptimizeRowHeight.CalcByAllCells:
					frst = this.Cols[0];
					last = this.Cols[this.Cols.Count - 1];
					break;
			}
			if (frst != null && last != null)
			{
				this.CreateGfx();
				
				GridCell tmpCell;
				// Erstmal erkennen, wie hoch die Fixierten Spalten sind
				for (int cc = 0; cc < this.FixedColCount; cc++)
				{
					if (this.Cols[cc].Visible)
					{
						tmpCell = this.Cells[cc, rw];
						Size a = tmpCell._OptimizeSize(this.vTmpGraphics);
						hght = a.Height;
	
						if (hght < this.vMinRowHeight) hght = this.vMinRowHeight;
						if (hght > this.vMaxRowHeight) hght = this.vMaxRowHeight;
	
						if (hght > max) max = hght;
					}
				}
				for (int cc = frst.Column; cc <= last.Column; cc++)
				{
					if (this.Cols[cc].Visible)
					{
						tmpCell = this.Cells[cc, rw];
						hght = tmpCell._OptimizeSize(this.vTmpGraphics).Height;
	
						if (hght < this.vMinRowHeight) hght = this.vMinRowHeight;
						if (hght > this.vMaxRowHeight) hght = this.vMaxRowHeight;
	
						if (hght > max) max = hght;
					}
				}

				if (this.Rows[rw].Height != max)
				{
					int oldh = this.Rows[rw].Height;
					if (!FireBeforeRowSize(rw))
					{
						// Writes the vHeight field directly, not through the Height property.
						this.Rows[rw].vHeight = max;
						this.Rows[rw].Invalidate();
						if (forceRowCalc) this.RowHeightChanged(rw);
						FireAfterRowSize(rw, oldh);
					}
				}
			}
		}

		/// <summary>
		/// Mirrors ColWidthChanged for rows. Here the scrollbar update and CheckCells run only when
		/// idx is in range.
		/// </summary>
		internal void RowHeightChanged(int idx)
		{
			int count = this.Rows.Count;
			if (count > 0 && idx > -1 && idx < count)
			{
				GridRow row;
				int px = 0;
				int vis = this.FixedRowCount;

				if (idx > 0)
				{
					px = vRowList[idx -1].PixelPos + vRowList[idx -1].Height;
					vis = System.Math.Max(vRowList[idx -1].VisibleRowNo+1, vis);
				}

				for (int ct = idx; ct < count; ct ++)
				{
					row = vRowList[ct];
					row.Index = ct;
					if (row.Visible && !row.Fixed)
					{
						row.VisibleRowNo = vis++;
					}
					row.PixelPos = px;
					px += row.Height;
				}
				if (vBeginUpdateCount == 0)
					UpdateScrollbarVert();
				CheckCells();
			}
		}

		/// <summary>
		/// Searches at the first scrolled pixel past the fixed band. Example: with vPosX 200 and a
		/// fixed width of 40, the search is at 240.
		/// </summary>
		internal int FirstVisibleCol
		{
			get
			{
				return vColList.Search(vPosX + ColsWidthFixed);
			}
		}
		/// <summary>
		/// Returns the first column whose right edge passes vPosX plus the client width, which can
		/// be a partly cut-off column. Falls back to the last column, and returns 0 when no first
		/// visible column is found.
		/// </summary>
		internal int LastVisibleCol
		{
			get
			{
				int firstvis = this.FirstVisibleCol;
				if (firstvis > -1) 
				{
					int rightx = vPosX + ClientRectangle.Width;
					for (int i = firstvis ; i < vColList.Count; i++)
					{
						if (vColList[i].PixelPos + vColList[i].Width > rightx)
						{
							return i;
						}
					}
					return vColList.Count - 1;
				}
				else return 0;
			}
		}

		/// <summary>
		/// Inserts count new columns at startCol, startCol + 1, and so on; startCol 2 with count 3
		/// fills indexes 2 to 4. A disposed control throws. BeginUpdate and EndUpdate bracket the
		/// inserts.
		/// </summary>
		public void AddCols(int count, int startCol)
		{
			try
			{
				if (IsDisposed) throw new Exception("Control is disposed");
				BeginUpdate();
			
				GridCol col;
				for (int i = 0; i < count; i++)
				{
					col = new GridCol(this);
					this.vColList.Insert(startCol + i, col);
				}
				UpdateScrollbarHorz();
			}
			finally
			{
				EndUpdate();
			}
		}

		/// <summary>
		/// Like the overload above, but sets each new column's visibility, skips the disposed
		/// check, and passes startCol to EndUpdate.
		/// </summary>
		public void AddCols(int count, int startCol, bool visible)
		{
			try
			{
				BeginUpdate();
			
				GridCol col;
				for (int i = 0; i < count; i++)
				{
					col = new GridCol(this);
					this.vColList.Insert(startCol + i, col);
					if (col.Visible != visible)
						col.Visible = visible;
				}
			}
			finally
			{
				EndUpdate(startCol);
			}
		}		

		/// <summary>
		/// Appends the columns after the current last column.
		/// </summary>
		public void AddCols(int count)
		{
			this.AddCols(count, this.vColList.Count);
		}

		/// <summary>
		/// Counts only the unbroken run of fixed rows from index 0.
		/// </summary>
		[Browsable(false)]
		public int FixedRowCount
		{
			get
			{
				int i = 0;
				if (vRowList != null)
					while (i < vRowList.Count && vRowList[i].Fixed) i++;
				return i;
			}
		}

		/// <summary>
		/// Gives the total height as the bottom edge of the last row. Returns 0 unless both rows
		/// and columns exist.
		/// </summary>
		internal int RowsHeightAll
		{
			get
			{
				if (vColList != null && vRowList != null && vColList.Count > 0 && vRowList.Count > 0)
				{
					GridRow c = vRowList[vRowList.Count - 1]; 
					return c.PixelPos + c.Height;
				}
				else return 0;
			}
		}
		/// <summary>
		/// Sums the heights of the leading fixed rows. Returns 0 when there are no columns.
		/// </summary>
		internal int RowsHeightFixed
		{
			get
			{
				int h = 0;
				int i = 0;
				if (vRowList != null && vColList != null &&
					vColList.Count > 0)
				{
					while (i < vRowList.Count && vRowList[i].Fixed)
					{
						h += vRowList[i].Height;
						i++;
					}
				}
				return h;
			}
		}
		/// <summary>
		/// Gives the scrollable height, which is the total height minus the fixed band.
		/// </summary>
		internal int RowsHeight
		{
			get
			{
				if (vRowList != null && vRowList.Count > 0)
				{
					GridRow c = vRowList[vRowList.Count - 1]; 
					return (c.PixelPos + c.Height) - RowsHeightFixed;
				}
				else return 0;
			}
		}

		[Category("Data"), 
		DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Content), 
		Editor(typeof(System.ComponentModel.Design.CollectionEditor), typeof(System.Drawing.Design.UITypeEditor)),
		Browsable(true),
		Description("Ruft den Wert einer angegebenen Zeile ab.")]
		public GridRowCollection Rows
		{
			get
			{
				return vRowList;
			}
		}

		internal int FirstVisibleRow
		{
			get
			{
				// Searches at the first scrolled pixel below the fixed rows.
				return vRowList.Search(vPosY + RowsHeightFixed);
			}
		}
		/// <summary>
		/// Returns the first row reaching past the bottom of the client area, or else the last row.
		/// </summary>
		internal int LastVisibleRow
		{
			get
			{
				int bottomy = vPosY + ClientRectangle.Height;
				for (int i = FirstVisibleRow; i < vRowList.Count; i++)
				{
					if (vRowList[i].PixelPos + vRowList[i].Height > bottomy)
					{
						return i;
					}
				}
				return vRowList.Count - 1;
			}
		}

		/// <summary>
		/// The disposed check runs before the try, so a disposed control throws without touching
		/// the update counter. Each new row starts at startRow + i, and EndUpdate receives
		/// startRow.
		/// </summary>
		public void AddRows(int count, int startRow, bool visible)
		{
			if (IsDisposed) throw new Exception("Control is disposed");
			try
			{
				BeginUpdate();
			
				GridRow row;
				for (int i = 0; i < count; i++)
				{
					row = new GridRow(this);
					this.vRowList.Insert(startRow + i, row);
					if (row.Visible != visible)
						row.Visible = visible;
				}
			}
			finally
			{
				EndUpdate(startRow);
			}
		}
		
		public void AddRows(int count, int startRow)
		{
			AddRows(count, startRow, true);
		}

		public void AddRows(int count)
		{
			this.AddRows(count, this.vRowList.Count, true);
		}

		/// <summary>
		/// The client area, mouse position and modifier keys are read before the base handler runs.
		/// With Ctrl held, every visible auto-sized row or column is fitted. Otherwise only the row
		/// or column under the pointer is fitted. The sizing cursor chooses the axis, and the
		/// Sizeable flag must be set.
		/// </summary>
		protected override void OnDoubleClick(EventArgs e)
		{
			Rectangle areaincl = this.ClientRectangle;
			Point clickpoint = this.PointToClient(Form.MousePosition);
			Keys keysdown = Form.ModifierKeys;

			base.OnDoubleClick (e);
			if (this.IsDisposed) return;

			areaincl.Offset(vOffsetX, vOffsetY);
			int l, t;

			// The test point is moved 3 px up and left, matching the ±3 px edge tolerance used by
			// MouseDownForColSizing and MouseDownForRowSizing.
			if (areaincl.Contains(clickpoint) && this.MouseToCell(clickpoint.X - 3,clickpoint.Y - 3, out l, out t))
			{
				if ((keysdown & Keys.Control) == Keys.Control)
				{
					// Komplettes Grid anpassen
					if (this.Cursor == Cursors.SizeNS && (this.FixedRowType & eFixedRowType.Sizeable) == eFixedRowType.Sizeable)
					{
						// Rowsizing aller Zeilen anfordern (die in den Flags nicht auf "Fixed" gesetzt wurden).
						if (!this.FireRowSizeStart())
						{
							// Rows are fitted with forceRowCalc false, and positions are rebuilt
							// once by RowHeightChanged(0) below.
							for (int cr = 0; cr < this.Rows.Count; cr++)
							{
								if (this.Rows[cr].AutoHeight == eHeightType.AutoHeight && this.Rows[cr].Visible)
									this.CalcOptimizeRowHeight(cr, false);
							}
							this.FireRowSizeEnd();
						}
					}

					if (this.Cursor == Cursors.SizeWE && (this.FixedColType & eFixedColType.Sizeable) == eFixedColType.Sizeable)
					{
						// ColSizing aller Spalten anfordern (die in den Flags nicht auf "Fixed" gesetzt wurden).
						if (!this.FireColSizeStart())
						{
							for (int cc = 0; cc < this.Cols.Count; cc++)
							{
								if (this.Cols[cc].AutoWidth == eWidthType.AutoWidth && this.Cols[cc].Visible)
									this.CalcOptimizeColWidth(cc, false, null, null);
							}
							this.FireColSizeEnd();
						}
					}
				}
				else
				{
					// Nur einzelne Zeile/Spalte anpassen?
					if (this.Cursor == Cursors.SizeNS && (this.FixedRowType & eFixedRowType.Sizeable) == eFixedRowType.Sizeable && this.Rows[t].AutoHeight == eHeightType.AutoHeight)
						this.CalcOptimizeRowHeight(t, true);
					// Columns are fitted without forcing; ColWidthChanged(0) below rebuilds all
					// column positions.
					if (this.Cursor == Cursors.SizeWE && (this.FixedColType & eFixedColType.Sizeable) == eFixedColType.Sizeable && this.Cols[l].AutoWidth == eWidthType.AutoWidth)
						this.CalcOptimizeColWidth(l, false, null, null);
				}

				// Breite der Spalten/Zeilen (ggf.) neu berechnen.
				ColWidthChanged(0);
				// Both axes are rebuilt from index 0 whenever the hit test succeeds, even if
				// nothing was resized.
				RowHeightChanged(0);
				OnResize(new System.EventArgs());
			}
		}

		/// <summary>
		/// Before dispatching the click, any open edit control is closed by calling AfterEdit(true)
		/// on the cell that owns it.
		/// </summary>
		protected override void OnMouseDown(MouseEventArgs e)
		{
			base.OnMouseDown(e);

			// Aktives Editingsteuerelement schließen
			if (vCurrFocusControl != null && !this.IsDisposed)
				this[vCurrFocusControlCell].AfterEdit(true);
			// a click gives the grid the keyboard focus
			Focus();

			this.MouseDownEvent(e.X, e.Y, e.Button);
		}

		protected override void OnMouseMove(MouseEventArgs e)
		{
			base.OnMouseMove (e);
			if (!this.IsDisposed) this.MouseMoveEvent(e.X, e.Y, e.Button);
		}

		protected override void OnMouseUp(MouseEventArgs e)
		{
			base.OnMouseUp(e);
			if (!this.IsDisposed) this.MouseUpEvent(e.X, e.Y, e.Button);
		}

		/// <summary>
		/// Acts only on left clicks that hit a cell, and never in the designer. The mode is chosen
		/// in this order: a SizeNS cursor means row sizing, a SizeWE cursor means column sizing,
		/// then an outline hit, then the fixed header row, then the fixed left columns, then a cell
		/// with an edit control, and otherwise selection. A header click over a fixed column leaves
		/// the mode None.
		/// </summary>
		private void MouseDownEvent(int x, int y, System.Windows.Forms.MouseButtons btn)
		{
			if (DesignMode)
				return;

			GridRow r = null;
			GridCol c = null;

			// Koordinaten in Zeile und Spalte umcodieren
			int left, top;
			if (btn == MouseButtons.Left && MouseToCell(x, y, out left, out top))
			{
				ControlEditInfo info = this[left, top]._ControlEditInfo;

				vCurrMouseMode = eMouseMode.None;

				// X und Y sind in Pixel
				if (this.Cursor == Cursors.SizeNS)
					vCurrMouseMode = eMouseMode.RowSizing;
				else if (this.Cursor == Cursors.SizeWE)
					vCurrMouseMode = eMouseMode.ColumnSizing;
				else if (IsOutlineClick(x, y))
					vCurrMouseMode = eMouseMode.Outline;
				else if (y < RowsHeightFixed)
				{
					if (!vColList[left].Fixed)
					{
						// For header clicks, vTmpTopLeft keeps x in the fixed row and y in the
						// fixed column.
						vTmpTopLeft = x;
						vCurrMouseMode = eMouseMode.Selection;
					}
				}
				else if (x < ColsWidthFixed)
				{
					if (!vRowList[top].Fixed)
					{
						vTmpTopLeft = y;
						vCurrMouseMode = eMouseMode.Selection;
					}
				}
				else if (info != null && info.Control != null)
				{
					if (!this.Cols[left].Fixed && !this.Rows[top].Fixed)
					{
						// When the clicked cell's control is not already focused, the cell is
						// selected first and then gets the click. The mode is then reset to None
						// so the dispatch below does not select it a second time.
						if (vCurrFocusControl != this[left,top]._ControlEditInfo.Control)
						{
							this.vCurrMouseMode = eMouseMode.Selection;
							this.MouseDownForSelection(x,y,btn); // Zuerst selektieren

							this[left, top].PerformMouseClick(x, y, btn);
							this.vCurrMouseMode = eMouseMode.None;
						}
					}
				}
				else vCurrMouseMode = eMouseMode.Selection;

				// Only one handler runs, chosen by the mode picked above.
				if (vCurrMouseMode == eMouseMode.Selection)
				{
					this.MouseDownForSelection(x, y, btn);
				}
				else if (vCurrMouseMode == eMouseMode.Outline)
				{
					r = vRowList[top];
					c = vColList[left];
					// Turn lets HandleOutlineClick choose between opening and closing.
					this.HandleOutlineClick(c,r,eOutlineClickMode.Turn);
					this.Invalidate();
				}
				else if (vCurrMouseMode == eMouseMode.RowSizing)
				{
					// Beim Row/ColSizing wird in der SizingMethode die enhüllende Methode der Breitenberechnung aufgerufen (ColWidthChanged). 
					this.MouseDownForRowSizing(x, y, btn);
				}
				else if (vCurrMouseMode == eMouseMode.ColumnSizing)
				{
					// Beim Row/ColSizing wird in der SizingMethode die enhüllende Methode der Breitenberechnung aufgerufen (ColWidthChanged). 
					this.MouseDownForColSizing(x, y, btn);
				}
			}
		}

		/// <summary>
		/// Moves the focus and updates the selection for a click at x, y. FireBeforeSelectionChange
		/// can cancel, which sets the mode to None. Otherwise the cell is scrolled fully into view,
		/// the modifier keys are adjusted to the selection settings, and the selection is cleared
		/// or extended. The focus is set only on non-fixed cells.
		/// </summary>
		private void MouseDownForSelection(int x, int y, System.Windows.Forms.MouseButtons btn)
		{
			int newFocusCol;
			int newFocusRow;
			int oldFocusCol = vFocusCell.X;
			int oldFocusRow = vFocusCell.Y;

			try
			{
				Keys keysdown = Form.ModifierKeys;

				// Koordinaten in Zeile und Spalte umcodieren
				if (MouseToCell(x, y, out newFocusCol, out newFocusRow) && this.IsValidCell(newFocusCol, newFocusRow))
				{
					GridCol newFocusGridCol = this.Cols[newFocusCol];
					GridRow newFocusGridRow = this.Rows[newFocusRow];
					bool oldFocusSelected = this[oldFocusCol, oldFocusRow].Selected;

					FireSelectionStart(newFocusCol, newFocusRow);

					if (FireBeforeSelectionChange(oldFocusCol, newFocusCol, oldFocusRow, newFocusRow))
					{
						this.vCurrMouseMode = eMouseMode.None;
					}
					else
					{
						// Wird die Zelle in ihrer ganzen Größe angezeigt?
						if (!IsCellFullVisible(newFocusCol, newFocusRow))
							ScrollToFullCell(newFocusCol, newFocusRow);

						if (this.vCurrMouseMode == eMouseMode.Selection)
						{
							eSelectionType tmpSelType = this.vSelectionType;
							eSelectionMode tmpSelMode = this.vSelectionMode;
							int lastSelCount = Selection.Cells.Count;

							// Umconvertierungen vornehmen
							if (tmpSelType == eSelectionType.Single && (keysdown & Keys.Shift) == Keys.Shift)
								keysdown -= Keys.Shift;

							// Single and One modes drop Ctrl. Whole-row and whole-column types
							// drop all modifiers.
							if (tmpSelMode == eSelectionMode.Single || tmpSelMode == eSelectionMode.One)
							{
								if ((keysdown & Keys.Control) == Keys.Control) keysdown -= Keys.Control;
								// Ganze Zeile/Spalte?
								if (tmpSelType == eSelectionType.Row || tmpSelType == eSelectionType.Column)
									keysdown = Keys.None;
							}

							// Without Ctrl, the selection is cleared unless the mode is Multiple
							// or MultiSimple.
							if ((keysdown & Keys.Control) != Keys.Control && 
								tmpSelMode != eSelectionMode.Multiple && 
								tmpSelMode != eSelectionMode.MultiSimple)
								this.Selection.Clear();

							// Shift selects the rectangle from the anchor vLastCellByMouse to the
							// clicked cell. Without Shift, the clicked cell becomes the new
							// anchor.
							if ((keysdown & Keys.Shift) == Keys.Shift)
							{
								// Rechteck??
								SetSelectionRect(vLastCellByMouse.X, vLastCellByMouse.Y, newFocusCol, newFocusRow);
							}
							else
							{
								// Selektion (neu) setzen
								SetSelectionRect(newFocusCol, newFocusRow, newFocusCol, newFocusRow);
								vLastCellByMouse.X = newFocusCol;
								vLastCellByMouse.Y = newFocusRow;
							}

							vCurrSelectMode = !this.Cells[newFocusCol, newFocusRow].Selected;

                            // Focus setzen
							if (!newFocusGridCol.Fixed && !newFocusGridRow.Fixed)
								this.SetFocusCell(new Point(newFocusCol, newFocusRow));

							vTmpCursorPosition = vFocusCell;
							SetCurrSelection(true);
							// If the number of selected cells changed (for example from 1 to 4),
							// the old column is reported as -1.
							if (lastSelCount != vSelection.Cells.Count)
								oldFocusCol = -1;

							FireAfterSelectionChange(oldFocusCol, newFocusCol, oldFocusRow, newFocusRow, oldFocusSelected);
						}
					}
				}
			}
			catch 
			{
				// Any exception is swallowed here, and the only cleanup is stopping the scroll
				// timer.
				tmeScrollTimer.Enabled = false;
			}
		}

		/// <summary>
		/// Finds the column whose right edge lies within 3 px of the pointer, and the nearest one
		/// wins. Fixed columns compare the raw x. Columns from LeftCol to RightCol compare x +
		/// vPosX. Example: x = 98 with a fixed edge at 100 gives a difference of 2. If no edge
		/// qualifies, the caller's ColumnSizing mode stays unchanged.
		/// </summary>
		private void MouseDownForColSizing(int x, int y, MouseButtons btn)
		{
			int mincol = -1;
			int mindiff = 65535;
			int chkx;

			for (int i = 0; i < FixedColCount; i++)
			{
				GridCol aC = vColList[i];
				chkx = aC.PixelPos + aC.Width;
				if (x - 3 <= chkx && x + 3 >= chkx && Math.Abs(x - chkx) < mindiff)
				{
					mindiff = Math.Abs(x - chkx);
					mincol = i;
				}
			}
			for (int i = LeftCol.Column; i <= RightCol.Column; i++)
			{
				GridCol aC = vColList[i];
				chkx = aC.PixelPos + aC.Width;
				if (x + vPosX - 3 <= chkx && x + vPosX + 3 >= chkx && Math.Abs(x + vPosX - chkx) < mindiff)
				{
					mindiff = Math.Abs(x + vPosX - chkx);
					mincol = i;
				}
			}

			if (mincol > -1)
			{
				// Stores the column, the start x and the start width, and moves to
				// ColumnSizingInit.
				vTmpRowCol = mincol;
				vTmpTopLeft = x;
				vTmpHeightWidth = vColList[mincol].Width;
				vCurrMouseMode = eMouseMode.ColumnSizingInit;
			}
		}
		/// <summary>
		/// Takes the source column at vPosX + x, always adding the scroll offset. FireBeforeColMove
		/// can cancel and set the mode to None. Otherwise the mode becomes ColumnMoving and
		/// vTmpMoveTo is reset.
		/// </summary>
		private void MouseDownForColMoving(int x, int y, MouseButtons btn)
		{
			vTmpMoveFrom.X = vColList.Search(vPosX + x);

			// OnBefore-Event
			if (this.FireBeforeColMove(vTmpMoveFrom.X))
			{
				vCurrMouseMode = eMouseMode.None;
				return;
			}

			vCurrMouseMode = eMouseMode.ColumnMoving;
			vTmpTopLeft = x;
			vTmpMoveTo = System.Drawing.Point.Empty;
		}
		/// <summary>
		/// Sorts the hit column only when the sort mode is not None and FixedColType has the
		/// Sortable flag. SortUpdate gives the new direction. A BeforeColumnSort handler can
		/// cancel; otherwise DoSort runs and AfterColumnSort is raised.
		/// </summary>
		private void MouseDownForColSorting(int x, int y, MouseButtons btn)
		{
			int mc, mr;

			if ((this.vSortMode != eSortMode.None) && ((this.vFixedColType & eFixedColType.Sortable) == eFixedColType.Sortable) && MouseToCell(x, y, out mc, out mr))
			{
				GridCol aC = this.Cols[mc];

				eSortDirection newDir;

				BeforeColumnSortEventArgs bs = null;

				newDir = this.SortUpdate(aC);

				// BeforeColumnSort - Event aufrufen
				if (BeforeColumnSort != null)
				{
					bs = new BeforeColumnSortEventArgs(mc, newDir);
					BeforeColumnSort(this, bs);
				}
				if (bs == null || !bs.Cancel)
				{
					aC.DoSort(newDir, null);

					// AfterColumnSort - Event aufrufen
					if (AfterColumnSort != null)
					{
						AfterColumnSortEventArgs eargs = new AfterColumnSortEventArgs(mc, newDir);
						AfterColumnSort(this, eargs);
					}
				}
			}
		}

		/// <summary>
		/// Mirrors MouseDownForColSizing for bottom row edges within 3 px, checking fixed rows and
		/// rows from TopRow to BottomRow. A match moves the mode to RowSizingInit.
		/// </summary>
		private void MouseDownForRowSizing(int x, int y, MouseButtons btn)
		{
			int minrow = -1;
			int mindiff = 65535;
			int chky;

			for (int i = 0; i < FixedRowCount; i++)
			{
				GridRow aR = vRowList[i];
				chky = aR.PixelPos + aR.Height;

				if (y - 3 <= chky && y + 3 >= chky && Math.Abs(y - chky) < mindiff)
				{
					mindiff = Math.Abs(y - chky);
					minrow = i;
				}
			}
			for (int i = TopRow.Row; i <= BottomRow.Row; i++)
			{
				GridRow aR = vRowList[i];
				chky = aR.PixelPos + aR.Height;
				if (y + vPosY - 3 <= chky && y + vPosY + 3 >= chky && Math.Abs(y + vPosY - chky) < mindiff)
				{
					mindiff = Math.Abs(y + vPosY - chky);
					minrow = i;
				}
			}

			if (minrow > -1)
			{
				vTmpRowCol = minrow;
				vTmpTopLeft = y;
				vTmpHeightWidth = vRowList[minrow].Height;
				vCurrMouseMode = eMouseMode.RowSizingInit;
			}
		}

		/// <summary>
		/// Mirrors MouseDownForColMoving: it takes the source row at vPosY + y and lets
		/// FireBeforeRowMove cancel.
		/// </summary>
		private void MouseDownForRowMoving(int x, int y, MouseButtons btn)
		{
			vTmpMoveFrom.Y = vRowList.Search(vPosY + y);

			// OnBefore-Event
			if (this.FireBeforeRowMove(vTmpMoveFrom.Y))
			{
				vCurrMouseMode = eMouseMode.None;
				return;
			}

			vCurrMouseMode = eMouseMode.RowMoving;
			vTmpTopLeft = y;
			vTmpMoveTo = System.Drawing.Point.Empty;
		}
		private void MouseDownForRowSorting(int x, int y, MouseButtons btn)
		{

		}
		#endregion Functions
	}
}
