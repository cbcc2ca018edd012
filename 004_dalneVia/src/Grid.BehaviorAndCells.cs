using System;
using System.Drawing;
using System.Drawing.Design;
using System.Windows.Forms;
using System.ComponentModel;
using System.Collections;



namespace dalneVia
{
	#pragma warning disable 0067

	#region Grid
	/// <summary>
	/// Grid ist ein Flexgrid. Es dient dazu, Informationen in 2-Dimensionalen Raster aus Zeilen und Spalten, in dem jede Zelle editiert werden kann, darzustellen.
	/// </summary>
	public partial class Grid : UserControl, iGridParent
	{
		#region Declares
		#region public
		/// <summary>
		/// Bestimmt, welche Auswirkung ein Doppelklick auf die Begrenzung einer Spalte im Spaltenkopf durch den Anwender hat.
		/// </summary>
		[Browsable(true)]
		[Category("Behavior")]
		[Description("Bestimmt, welche Auswirkung ein Doppelklick auf die Begrenzung einer Spalte im Spaltenkopf durch den Anwender hat.")]
		[DefaultValue(eOptimizeColWidth.CalcByClientCells)]
		public eOptimizeColWidth OptimizeColWidth
		{
			// Returns the stored mode; the getter has no side effects, so the designer can read it
			// freely.
			get { return vOptimizeColWidth; }

			set
			{
				if (value != vOptimizeColWidth)
				{
					vOptimizeColWidth = value;
				}
			}
		}

		public virtual void ResetOptimizeColWidth()
		{
			OptimizeColWidth = eOptimizeColWidth.CalcByClientCells;
		}

		/// <summary>
		/// Bestimmt, welche Auswirkung ein Doppelklick auf die Begrenzung einer Zeile im Zeilenkopf durch den Anwender hat.
		/// </summary>
		[Browsable(true)]
		[Category("Behavior")]
		[Description("Bestimmt, welche Auswirkung ein Doppelklick auf die Begrenzung einer Zeile im Zeilenkopf durch den Anwender hat.")]
		[DefaultValue(eOptimizeRowHeight.CalcByClientCells)]
		public eOptimizeRowHeight OptimizeRowHeight
		{
			get { return vOptimizeRowHeight; }
			set
			{
				if (value != vOptimizeRowHeight)
				{
					vOptimizeRowHeight = value;
				}
			}
		}

		public virtual void ResetOptimizeRowHeight()
		{
			OptimizeRowHeight = eOptimizeRowHeight.CalcByClientCells;
		}

		/// <summary>
		/// Bestimmt, ob die markierten Zellen im Grid-Steuerelement hervorgehoben bleiben, nachdem das Steuerelement den Fokus verloren hat
		/// </summary>
		[Category("Behavior")]
		[Description("Bestimmt, ob die markierten Zellen im Grid-Steuerelement hervorgehoben bleiben, nachdem das Steuerelement den Fokus verloren hat")]
		[DefaultValue(eHighlight.Focused)]
		public eHighlight HideSelection
		{
			get { return vHideSelection; }

			set
			{
				if (value != vHideSelection)
				{
					vHideSelection = value;
					this.Invalidate();
				}
			}
		}

		public virtual void ResetHideSelection()
		{
			HideSelection = eHighlight.Focused;
		}

		/// <summary>
		/// Bestimmt, ob die Spalte durch Klicken auf einen Spaltenkopf neu sortiert, verschoben oder in der Größe geändert werden kann.
		/// </summary>
		[Category("Behavior")]
		[Description("Bestimmt, ob die Spalte durch Klicken auf einen Spaltenkopf neu sortiert, verschoben oder in der Größe geändert werden kann.")]
		[DefaultValue(eFixedColType.Moveable | eFixedColType.Sizeable)]
		[Editor(typeof(FixedColTypeEditor), typeof(UITypeEditor))]
		public eFixedColType FixedColType
		{
			get { return vFixedColType; }

			set
			{
				// Only columns that currently show a sort direction are repainted, since the
				// header glyph for sorting depends on the fixed column type.
				if ((value != vFixedColType))
				{
					vFixedColType = value;
					foreach (GridCol c in Cols)
						if (c.SortDirection != eSortDirection.None)
							c.Invalidate();
				}
			}
		}

		public virtual void ResetFixedColType()
		{
			FixedColType = eFixedColType.Moveable | eFixedColType.Sizeable;
		}

		/// <summary>
		/// Bestimmt, ob die Zeile durch Klicken auf einen Spaltenkopf verschoben oder in der Größe geändert werden kann.
		/// </summary>
		[Category("Behavior")]
		[Description("Bestimmt, ob die Zeile durch Klicken auf einen Spaltenkopf verschoben oder in der Größe geändert werden kann.")]
		[DefaultValue(eFixedRowType.Sizeable)]
		[Editor(typeof(FixedRowTypeEditor), typeof(UITypeEditor))]
		public eFixedRowType FixedRowType
		{
			get { return vFixedRowType; }

			set
			{
				if (value != vFixedRowType)
				{
					vFixedRowType = value;
				}
			}
		}

		public virtual void ResetFixedRowType()
		{
			FixedRowType = eFixedRowType.Sizeable;
		}

		/// <summary>
		/// Bestimmt die kleinstmögliche Spaltenbreite, wie sie vom Anwender eingestellt werden kann.
		/// </summary>
		[Category("Behavior")]
		[Description("Bestimmt die kleinstmögliche Spaltenbreite, wie sie vom Anwender eingestellt werden kann.")]
		[DefaultValue(1)]
		public int MinColWidth
		{
			get { return vMinColWidth; }
			set
			{
				if (vMinColWidth != value)
				{
					// The minimum may be zero but never larger than the current maximum; raising
					// MinColWidth above MaxColWidth requires raising the maximum first.
					if (value < 0 || value > vMaxColWidth)
						throw (new ArgumentOutOfRangeException("Werte zwischen 0 und MaxColWidth"));
					vMinColWidth = value;
				}
			}
		}

		public void ResetMinColWidth()
		{
			MinColWidth = 1;
		}

		/// <summary>
		/// Bestimmt die größstmögliche Spaltenbreite, wie sie vom Anwender eingestellt werden kann.
		/// </summary>
		[Category("Behavior")]
		[Description("Bestimmt die größstmögliche Spaltenbreite, wie sie vom Anwender eingestellt werden kann.")]
		[DefaultValue(640)]
		public int MaxColWidth
		{
			get { return vMaxColWidth; }
			set
			{
				if (vMaxColWidth != value)
				{
					// The upper bound is capped at 8192 and may not fall below the current
					// minimum, so Min and Max must be changed in an order that keeps Min <= Max at
					// every step.
					if (value > 8192 || (value < MinColWidth))
						throw (new ArgumentOutOfRangeException("Werte zwischen MinColWidth und 8192"));
					vMaxColWidth = value;
				}
			}
		}

		public void ResetMaxColWidth()
		{
			MaxColWidth = 640;
		}

		/// <summary>
		/// Bestimmt die kleinstmögliche Zeilenhöhe, wie sie vom Anwender eingestellt werden kann.
		/// </summary>
		[Category("Behavior")]
		[Description("Bestimmt die kleinstmögliche Zeilenhöhe, wie sie vom Anwender eingestellt werden kann.")]
		[DefaultValue(1)]
		public int MinRowHeight
		{
			get { return vMinRowHeight; }
			set {
				if (vMinRowHeight != value)
				{
					// Zero is allowed as a minimum row height; the value must not exceed the
					// current maximum.
					if (value < 0 || value > vMaxRowHeight)
						throw (new ArgumentOutOfRangeException("Werte zwischen 0 und MaxRowHeight"));
					vMinRowHeight = value;
				}
			}
		}

		public void ResetMinRowHeight()
		{
			MinRowHeight = 1;
		}

		/// <summary>
		/// Bestimmt die größtmögliche Zeilenhöhe, wie sie vom Anwender eingestellt werden kann.
		/// </summary>
		[Category("Behavior")]
		[Description("Bestimmt die größtmögliche Zeilenhöhe, wie sie vom Anwender eingestellt werden kann.")]
		[DefaultValue(240)]
		public int MaxRowHeight
		{
			get { return vMaxRowHeight; }
			set {
				if (vMaxRowHeight != value)
				{
					// Row heights are capped at 2048; lowering the maximum below the current
					// minimum throws.
					if (value < MinRowHeight || value > 2048)
						throw (new ArgumentOutOfRangeException("Werte zwischen MinRowHeight und 2048"));
					vMaxRowHeight = value;
				}
			}
		}

		public void ResetMaxRowHeight()
		{
			MaxRowHeight = 240;
		}

		/// <summary>
		/// Bestimmt die Default-Spaltenbreite für neue Spalten.
		/// </summary>
		[Category("Behavior")]
		[Description("Bestimmt die Default-Spaltenbreite für neue Spalten.")]
		[DefaultValue(80)]
		public int PreferredColWidth
		{
			get { return vPreferredColWidth; }
			set {
				if (vPreferredColWidth != value)
				{
					// The preferred width must lie inside the current [MinColWidth, MaxColWidth]
					// range, e.g. 80 is rejected if MaxColWidth was set to 60.
					if (value < MinColWidth || value > MaxColWidth)
						throw (new ArgumentOutOfRangeException("Werte zwischen MinColWidth und MaxColWidth"));
					vPreferredColWidth = value;
				}
			}
		}

		public void ResetPreferredColWidth()
		{
			PreferredColWidth = 80;
		}

		/// <summary>
		/// Bestimmt die Default-Zeilenbreite für neue Zeilen.
		/// </summary>
		[Category("Behavior")]
		[Description("Bestimmt die Default-Zeilenbreite für neue Zeilen.")]
		[DefaultValue(16)]
		public int PreferredRowHeight
		{
			get { return vPreferredRowHeight; }
			set {
				if (vPreferredRowHeight != value)
				{
					// The preferred height must lie inside the current [MinRowHeight,
					// MaxRowHeight] range.
					if (value < MinRowHeight || value > MaxRowHeight)
						throw (new ArgumentOutOfRangeException("Werte zwischen MinRowHeight und MaxRowHeight"));
					vPreferredRowHeight = value;
				}
			}
		}

		public void ResetPreferredRowHeight()
		{
			PreferredRowHeight = 16;
		}

		/// <summary>
		/// Bestimmt, wie mittels der Bildlaufleisten der Bildinhalt aktuallisiert wird.
		/// </summary>
		[Category("Behavior")]
		[Description("Bestimmt, wie mittels der Bildlaufleisten der Bildinhalt aktuallisiert wird.")]
		[DefaultValue(eScrollMode.Free)]
		public eScrollMode ScrollMode
		{
			get { return vScrollMode; }
			set
			{
				// The value is stored unconditionally, and the scrollbars are relaid out every
				// time, even when the mode is unchanged.
				vScrollMode = value;
				UpdateScrollbarVisibilityLocation();
			}
		}

		public virtual void ResetScrollMode()
		{
			ScrollMode = eScrollMode.Free;
		}

		/// <summary>
		/// Bestimmt die Verzögerung für das weiche Verschieben des Inhalts.
		/// </summary>
		[Category("Behavior")]
		[Description("Bestimmt die Verzögerung für das weiche Verschieben des Inhalts.")]
		[DefaultValue(0)]
		public int ScrollSmooth
		{
			get { return vScrollSmooth; }
			set
			{
				// Only values below -1 are rejected; the upper limit named in the message is not
				// checked here.
				if (value < -1)
					throw (new ArgumentException("Werte zwischen -1 und 100"));
				vScrollSmooth = value;
			}
		}

		public virtual void ResetScrollSmooth()
		{
			ScrollSmooth = 0;
		}

		/// <summary>
		/// Bestimmt das Verfahren für die Kombinationsmöglichkeiten zur Auswahl von Zellen.
		/// </summary>
		[Browsable(true)]
		[Category("Behavior")]
		[Description("Bestimmt das Verfahren für die Kombinationsmöglichkeiten zur Auswahl von Zellen.")]
		[DefaultValue(eSelectionMode.Single)]
		public eSelectionMode SelectionMode
		{
			get { return vSelectionMode; }
			set {
				vSelectionMode = value;
			}
		}

		public virtual void ResetSelectionMode()
		{
			SelectionMode = eSelectionMode.Single;
		}

		/// <summary>
		/// Bestimmt das Verfahren für die Auswahl von Zellen.
		/// </summary>
		[Browsable(true)]
		[Category("Behavior")]
		[Description("Bestimmt das Verfahren für die Auswahl von Zellen.")]
		[DefaultValue(eSelectionType.Row)]
		public eSelectionType SelectionType
		{
			get { return vSelectionType; }
			set {
				vSelectionType = value;
			}
		}

		public virtual void ResetSelectionType()
		{
			SelectionType = eSelectionType.Row;
		}

		/// <summary>
		/// Bestimmt, wie der Benutzer die Sortierung der Zeilen durchführen kann.
		/// </summary>
		[Category("Behavior")]
		[Description("Bestimmt, wie der Benutzer die Sortierung der Zeilen durchführen kann.")]
		[DefaultValue(eSortMode.MultiExtended)]
		public eSortMode SortMode
		{
			get { return vSortMode; }
			set
			{
				vSortMode = value;
			}
		}

		public virtual void ResetSortMode()
		{
			SortMode = eSortMode.MultiExtended;
		}

		/// <summary>
		/// Bestimmt, wie die Sortierung der Zeilen im Spaltenkopf angezeigt werden.
		/// </summary>
		[Category("Behavior")]
		[Description("Bestimmt, wie die Sortierung der Zeilen im Spaltenkopf angezeigt werden.")]
		[DefaultValue(eSortVisual.Once)]
		public eSortVisual SortVisual
		{
			get { return vSortVisual; }
			set
			{
				vSortVisual = value;
			}
		}

		public virtual void ResetSortVisual()
		{
			SortVisual = eSortVisual.Once;
		}

		/// <summary>
		/// Bestimmt die Verwendung der Tabulatortaste zur Bewegung der Fokuszelle
		/// </summary>
		[Category("Behavior")]
		[Description("Bestimmt die Verwendung der Tabulatortaste zur Bewegung der Fokuszelle")]
		[DefaultValue(false)]
		public bool UseTabKey
		{
			get { return vUseTabKey; }
			set
			{
				vUseTabKey = value;
			}
		}

		public void ResetUseTabKey()
		{
			UseTabKey = false;
		}

		internal GridExport Export
		{
			// Created lazily on first access and reused afterwards.
			get
			{
				if (vExport == null)
					vExport = new GridExport(this);
				return vExport;
			}
		}

		/// <summary>
		/// Bestimmt weitere Einstellungen zum Outline/TreeView.
		/// </summary>
		[Browsable(true)]
		[Category("Appearance")]
		[Description("Bestimmt weitere Einstellungen zum Outline/TreeView.")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[TypeConverter(typeof(System.ComponentModel.ExpandableObjectConverter))]
		public GridOutline Outline
		{
			get
			{
				// Created lazily; Init runs only once, right after construction.
				if (vOutline == null)
				{
					vOutline = new GridOutline(this);
					vOutline.Init();
				}
				return vOutline;
			}
		}

		[Browsable(true)]
		public string Version
		{
			get { return this.ProductVersion; }
		}
		#endregion

		#endregion

		#region Functions

		/// <summary>
		/// Returns a value indicating what part of the Grid control is found at the specified point.
		/// </summary>
		/// <param name="pt">Point</param>
		/// <returns>GridHitTestInfo</returns>
		public GridHitTestInfo HitTest(Point pt)
		{
			GridHitTestInfo hti = new GridHitTestInfo();
			int col, row;

			// The point is classified only when it maps to a cell; otherwise an empty result with
			// default values is returned.
			if (PointToCell(pt.X, pt.Y, out col, out row))
			{
				// The order of the tests matters: a resize cursor wins over the fixed areas, and
				// the fixed areas win over outline and cell hits.
				if (Cursor == Cursors.SizeWE)
					hti.vType = eHitTestType.ColumnResize;
				else if (Cursor == Cursors.SizeNS)
					hti.vType = eHitTestType.RowResize;
				else if (pt.Y < RowsHeightFixed)
					hti.vType = eHitTestType.FixedRow;
				else if (pt.X < ColsWidthFixed)
					hti.vType = eHitTestType.FixedColumn;
				else if (IsOutlineClick(pt.X, pt.Y))
					hti.vType = eHitTestType.OutlineRect;
				else if (pt.X > ColsWidthAll)
					hti.vType = eHitTestType.Background;
				else if (pt.Y > RowsHeightAll)
					hti.vType = eHitTestType.Background;
				else
					hti.vType = eHitTestType.Cell;
				hti.vCol = col;
				hti.vRow = row;
			}
			return hti;
		}

		/// <summary>
		/// Returns true of the cell at the specified coordinates is fully visible on the screen, otherwise false.
		/// </summary>
		/// <param name="colIndex">Specifies the cell by its column index.</param>
		/// <param name="rowIndex">Specifies the cell by its row index.</param>
		/// <returns></returns>
		private bool IsCellFullVisible(int colIndex, int rowIndex)
		{
			Rectangle r = this.ClientRectangle;

			int top, btm, lft, rgh;
			VisibleCells(colIndex, rowIndex, out top, out btm, out lft, out rgh);

			// A range touching a fixed row or column is always treated as visible, because fixed
			// cells do not scroll.
			if (Rows[top].Fixed || Cols[lft].Fixed)
				return true;

			// PixelPos includes the fixed area, so the fixed height is removed before comparing
			// with the scroll offset.
			if ((Rows[top].PixelPos - RowsHeightFixed) < vPosY)
				return false;

			if ((Rows[btm].PixelPos + Rows[btm].Height) > (vPosY + r.Height))
				return false;

			if ((Cols[lft].PixelPos - ColsWidthFixed) < vPosX)
				return false;

			if ((Cols[rgh].PixelPos + Cols[rgh].Width) > (vPosX + r.Width))
				return false;

			return true;
		}

		/// <summary>
		/// Scrolls to the specified cell so that it is fully visible.
		/// </summary>
		/// <param name="cell">GridCell</param>
		public void EnsureVisible(GridCell cell)
		{
			ScrollToFullCell(cell.Col.Index, cell.Row.Index);
		}

		/// <summary>
		/// Gets or Sets the position of the first visible row.
		/// </summary>
		[Browsable(false)]
		public GridRow TopRow
		{
			get {
				// The scroll offset is measured from the end of the fixed rows, so the fixed
				// height is added back to find the row under the top edge.
				int r = vRowList.Search(vPosY + RowsHeightFixed);
				if (r != -1)
					return vRowList[r];
				return null;
			}
			// Throws on null. The fixed height is removed so the row lands just below the fixed
			// rows.
			set { SetPositionY(value.PixelPos - RowsHeightFixed); }
		}

		internal bool ShouldSerializeTopRow()
		{
			return false;
		}

		/// <summary>
		/// Gets or Sets the position of the first visible column.
		/// </summary>
		[Browsable(false)]
		public GridCol LeftCol
		{
			get {
				int c = vColList.Search(vPosX + ColsWidthFixed);
				if (c != -1)
					return vColList[c];
				return null;
			}
			// Throws on null. The fixed width is removed so the column lands just right of the
			// fixed columns.
			set { SetPositionX(value.PixelPos - ColsWidthFixed); }
		}

		internal bool ShouldSerializeLeftCol()
		{
			return false;
		}

		/// <summary>
		/// Gets or Sets the position of the last partially or fully visible row.
		/// </summary>
		[Browsable(false)]
		public GridRow BottomRow
		{
			get {
				int r = vRowList.Search(vPosY + this.ClientRectangle.Height);
				if (r != -1)
					return vRowList[r];
				return null;
			}
			set
			{
				// A negative client height is treated as zero so the target position never exceeds
				// the row's bottom edge.
				int h = this.ClientRectangle.Height;
				if (h < 0)
					h = 0;
				// Scrolls so that the row's bottom edge meets the bottom of the client area, e.g.
				// PixelPos 400, Height 20, client 300 gives position 120.
				SetPositionY(value.PixelPos + value.Height - h);
			}
		}

		internal bool ShouldSerializeBottomRow()
		{
			return false;
		}

		/// <summary>
		/// Gets or Sets the position of the last partially or fully visible column.
		/// </summary>
		[Browsable(false)]
		public GridCol RightCol
		{
			get {
				// The minus 1 picks the last column with a pixel inside the client area, not the
				// one just beyond it.
				int c = vColList.Search(vPosX + ClientRectangle.Width - 1);
				if (c != -1)
					return vColList[c];
				return null;
			}
			set
			{
				int w = ClientRectangle.Width;
				if (w < 0)
					w = 0;
				// Scrolls so that the column's right edge meets the right edge of the client area.
				SetPositionX(value.PixelPos + value.Width - w);
			}
		}

		internal bool ShouldSerializeRightCol()
		{
			return false;
		}

		private void ScrollToFullCell(int colIndex, int rowIndex)
		{
			int fRow = RowsHeightFixed;
			int fCol = ColsWidthFixed;
			int hei, wid, top, btm, lft, rgh;

			Rectangle r = this.ClientRectangle;
			hei = r.Height;
			wid = this.ClientRectangle.Width;

			// The target may be widened to a merged or spanned range, so the whole range is made
			// visible, not just the single cell.
			VisibleCells(colIndex, rowIndex, out top, out btm, out lft, out rgh);

			// The top and left checks run after the bottom and right checks, so for a range larger
			// than the view the top-left corner wins.
			if ((Rows[top].PixelPos - RowsHeightFixed) < vPosY)
				SetPositionY(Rows[top].PixelPos - fRow);

			if ((Rows[btm].PixelPos + Rows[btm].Height) > (vPosY + hei))
				SetPositionY(Rows[btm].PixelPos + Rows[btm].Height - hei - 1);

			if ((Cols[lft].PixelPos - ColsWidthFixed) < vPosX)
				SetPositionX(Cols[lft].PixelPos - fCol);

			if ((Cols[rgh].PixelPos + Cols[rgh].Width) > (vPosX + wid))
				SetPositionX(Cols[rgh].PixelPos + Cols[rgh].Width - wid - 1);

			// Scrollbars are updated once at the end rather than after each position change.
			UpdateScrollbarHorz();
			UpdateScrollbarVert();
		}

		private void VisibleCells(int col, int row, out int top, out int btm, out int lft, out int rgh)
		{
			int tmp = row;
			int tmpCol = col;

			// With CellMerge set on the column, the range grows downward, then upward, while
			// neighbouring cells can merge. The downward pass starts from row+1, and the upward
			// pass starts from the lower end found.
			if (Cols[col].CellMerge)
			{
				do
				{
					tmp = tmp + 1;
				} while ((tmp < Rows.Count) && this[col, tmp].CanMerge(this[col, tmp - 1]));
				btm = tmp - 1;

				do
				{
					tmp = tmp - 1;
				} while ((tmp > 0) && this[col, tmp].CanMerge(this[col, tmp - 1]));
				top = tmp;
			}
			else
				top = btm = row;

			lft = rgh = col;
			// Span cells widen the range further in both directions.
			ArrayList cel = this[col, row].CellSpanList;
			foreach (GridCell c in cel)
			{
				if (c.Col.Index < lft)
					lft = c.Col.Index;
				if (c.Col.Index > rgh)
					rgh = c.Col.Index;
				if (c.Row.Index < top)
					top = c.Row.Index;
				if (c.Row.Index > btm)
					btm = c.Row.Index;
			}

			// Merging along the row runs last, so it can only widen the left and right bounds
			// found from spans, never narrow them.
			if (Rows[row].CellMerge)
			{
				do
				{
					tmpCol = tmpCol + 1;
				} while ((tmpCol < Cols.Count) && this[tmpCol, row].CanMerge(this[tmpCol - 1, row]));
				rgh = Math.Max(tmpCol - 1, rgh);

				do
				{
					tmpCol = tmpCol - 1;
				} while ((tmpCol > 0) && this[tmpCol, row].CanMerge(this[tmpCol - 1, row]));
				lft = Math.Min(tmpCol, lft);
			}
		}

		internal eSortDirection SortUpdate(GridCol col)
		{
			eSortDirection newDir = eSortDirection.None;
			eSortDirection dir = col.SortDirection;
			// Shift must be the only modifier held; Shift combined with Ctrl does not count.
			bool shift = Control.ModifierKeys == Keys.Shift;

			// Clicking cycles None -> Ascending -> Descending -> None, but with Shift held,
			// Descending goes back to Ascending instead of clearing the sort.
			if (dir == eSortDirection.None)
				newDir = eSortDirection.Ascending;
			else if (dir == eSortDirection.Ascending)
				newDir = eSortDirection.Descending;
			else if (shift)
				newDir = eSortDirection.Ascending;
			else
				newDir = eSortDirection.None;

			SortUpdate(col, newDir);
			return newDir;
		}

		/// <summary>
		/// Sortiert das GRID
		/// </summary>
		/// <param name="list">ArrayList mit den Argumenten für die Sortierung</param>
		public void Sort(ArrayList list)
		{
			foreach (object o in list)
			{
				// The exact type is required; subclasses of GridSortParam are rejected as well.
				if (o.GetType() != typeof(GridSortParam))
				{
					throw new ArgumentException("Alle Einträge im Argument 'list' müssen vom Typ 'GridSortParam' sein");
				}
			}

			// All sort state is cleared first, so only columns in the list end up sorted.
			foreach (GridCol col in Cols)
			{
				col.SetSortData(-1, eSortDirection.None);
			}
			// The list is sorted from last to first, so the first entry is applied last and
			// becomes the primary key. This relies on DoSort being a stable sort. Entry i gets
			// priority i.
			for (int i = list.Count; i > 0; i--)
			{
				GridSortParam gsp = (GridSortParam)list[i - 1];
				gsp.Col.SetSortData(i - 1, gsp.Direction);
				gsp.Col.DoSort(gsp.Direction, null);
			}
		}

		/// <summary>
		/// Sortiert das GRID
		/// </summary>
		/// <param name="gsList">GridSort Objekte</param>
		public void Sort(params GridSortParam[] gsList)
		{
			ArrayList list = new ArrayList(gsList);
			Sort(list);
		}

		internal eSortDirection SortUpdate(GridCol col, eSortDirection newDir)
		{
			eSortDirection origDir = col.SortDirection;
			int origSort = col.SortPriority;
			bool shift = Control.ModifierKeys == Keys.Shift;

			// Single and None both reset every other column and make this column priority 0.
			if (SortMode == eSortMode.Single || SortMode == eSortMode.None)
			{
				foreach (GridCol c in Cols)
				{
					c.SetSortData(-1, eSortDirection.None);
				}
				col.SetSortData(0, newDir);
			}

			if (SortMode == eSortMode.MultiExtended)
			{
				if (shift)
				{
					// Shift adds a new column after the sorted ones. Its priority equals the count
					// of other sorted columns, e.g. two sorted columns give priority 2.
					if (col.SortPriority == -1)
					{
						int i = 0;
						foreach (GridCol c in Cols)
						{
							if ((c.SortPriority > -1) && (c != col))
								i++;
						}
						col.SetSortData(i, newDir);
					}
					else
					{
						col.SetSortData(col.SortPriority, newDir);
					}
				}
				else
				{
					foreach (GridCol c in Cols)
					{
						c.SetSortData(-1, eSortDirection.None);
					}
					col.SetSortData(0, newDir);
				}
			}

			if (SortMode == eSortMode.Multiple)
			{
				// Clearing a column closes the gap: every column with a higher priority moves up
				// by one.
				if (newDir == eSortDirection.None)
				{
					col.SetSortData(-1, eSortDirection.None);
					foreach (GridCol c in Cols)
					{
						if (c.SortPriority > origSort)
						{
							c.SetSortPriority(c.SortPriority - 1);
						}
					}
				}
				else if (origDir == eSortDirection.None)
				{
					// A newly sorted column becomes priority 0, and all already sorted columns
					// move down by one.
					foreach (GridCol c in Cols)
					{
						if (c.SortPriority > -1)
						{
							c.SetSortPriority(c.SortPriority + 1);
						}
					}
					col.SetSortData(0, newDir);
				}
				else
				{
					foreach (GridCol c in Cols)
					{
						if (!shift)
						{
							if ((c.SortPriority > -1) && (c.SortPriority < origSort))
							{
								c.SetSortPriority(c.SortPriority + 1);
							}
							col.SetSortData(0, newDir);
						}
						else
						{
							col.SetSortDirection(newDir);
						}
					}
				}
			}
			return newDir;
		}

		internal void CellSpanChange()
		{
			GridCell c;

			// Both loops run backward, so spans are computed from the bottom-right corner toward
			// the top-left. Only cells with non-empty text span.
			for (int j = Rows.Count - 1; j >= 0; j--)
			{
				for (int i = Cols.Count - 1; i >= 0; i--)
				{
					c = this[i, j];
					if (c.Text != "")
						c.SpanArea();
				}
			}
		}

		/// <summary>
		/// Starts editing a cell.
		/// </summary>
		/// <returns>
		/// True if the edit control of the focus cell has the focus.
		/// </returns>
		public bool BeginEdit()
		{
			GridCell c = this[FocusCell];
			// Edit mode starts only when the focus cell has edit info. The result reports whether
			// the editor actually received keyboard focus.
			if (c._ControlEditInfo != null)
				c.BeforeEdit(true);

			return c._ControlEditInfo != null && c._ControlEditInfo.Control != null && c._ControlEditInfo.Control.Focused;
		}

		/// <summary>
		/// Ends editing a cell, saving the text in the cell.
		/// </summary>
		public void EndEdit()
		{
			if (this[FocusCell]._ControlEditInfo != null)
				this[FocusCell].AfterEdit(true);
		}

		/// <summary>
		/// Cancels editing a cell, restoring the original value.
		/// </summary>
		public void CancelEdit()
		{
			if (this[FocusCell]._ControlEditInfo != null)
				this[FocusCell].AfterEdit(false);
		}
		#endregion

		/// <summary>
		/// Returns an element of the CellCollection specified by the column- and rowindex;
		/// </summary>
		[Browsable(false)]
		public GridCellCollection Cells
		{
			get
			{
				return vCellList;
			}
		}

		/// <summary>
		/// Gets the cell at the specified coordinates.
		/// </summary>
		public GridCell this[int colIndex, int rowIndex]
		{
			get
			{
				return vCellList[colIndex, rowIndex];
			}
		}

		/// <summary>
		/// Gets the cell at the specified coordinates.
		/// </summary>
		public GridCell this[string colKey, int rowIdx]
		{
			get
			{
				return vCellList[colKey, rowIdx];
			}
		}

		/// <summary>
		/// Gets the cell at the specified coordinates.
		/// </summary>
		public GridCell this[int colIdx, string rowKey]
		{
			get
			{
				return vCellList[colIdx, rowKey];
			}
		}

		/// <summary>
		/// Gets the cell at the specified coordinates.
		/// </summary>
		public GridCell this[string colKey, string rowKey]
		{
			get
			{
				return vCellList[colKey, rowKey];
			}
		}

		/// <summary>
		/// Gets the cell at the specified point.
		/// </summary>
		public GridCell this[Point pt]
		{
			get
			{
				return vCellList[pt];
			}
		}

		/// <summary>
		/// Gets the cell with the specified key.
		/// </summary>
		public GridCell this[string cellKey]
		{
			get
			{
				// Null, empty and unknown keys all throw ArgumentException instead of returning
				// null.
				if (cellKey == null || cellKey == "")
					throw (new ArgumentException());

				int idx = Cells.vKeyList.IndexOfKey(cellKey);

				if (idx == -1)
					throw (new ArgumentException());

				return (Cells.vKeyList[cellKey] as GridCell);
			}
		}

		internal void CheckCells()
		{
			if (vColList != null && vRowList != null)
			{
				// The selection origin is copied into a local because a property's struct cannot
				// be passed by ref. It is written back afterwards.
				Point lastX = vSelectionRect.Location;

				CheckCell(ref vFocusCell);
				CheckCell(ref vLastCellByMouse);
				CheckCell(ref lastX);

				vSelectionRect.Location = lastX;
			}
		}

		internal void CheckCell(ref Point pnt)
		{
			// X is clamped into [FixedColCount, Count-1], and zero is the final floor, so an empty
			// grid yields 0, not -1. A value equal to FixedColCount is simply kept.
			if (pnt.X <= FixedColCount)
				pnt.X = FixedColCount;
			if (pnt.X >= vColList.Count)
				pnt.X = vColList.Count - 1;
			if (pnt.X < 0)
				pnt.X = 0;
			if (pnt.Y <= FixedRowCount)
				pnt.Y = FixedRowCount;
			if (pnt.Y >= vRowList.Count)
				pnt.Y = vRowList.Count - 1;
			if (pnt.Y < 0)
				pnt.Y = 0;
		}

		/// <summary>
		/// Returns true if the cell at the specified index is a valid cell, otherwise false.
		/// </summary>
		/// <param name="colIndex">The zero-based column index of the cell in question.</param>
		/// <param name="rowIndex">The zero-based row index of the cell in question.</param>
		/// <returns></returns>
		public bool IsValidCell(int colIndex, int rowIndex)
		{
			return colIndex > -1 && colIndex < Cols.Count && rowIndex > -1 && rowIndex < Rows.Count;
		}

		/// <summary>
		/// Returns true if the cell at the specified key is a valid cell, otherwise false.
		/// </summary>
		/// <param name="colKey">The key of the column of the cell in question.</param>
		/// <param name="rowKey">The key of the row of the cell in question.</param>
		/// <returns></returns>
		public bool IsValidCell(string colKey, string rowKey)
		{
			if (Rows.Search(rowKey) > -1 && Cols.Search(colKey) > -1)
				return true;
			else
				return false;
		}

		/// <summary>
		/// Returns true if the cell at the specified index is a valid cell, otherwise false.
		/// </summary>
		/// <param name="pt">Point</param>
		/// <returns></returns>
		public bool IsValidCell(Point pt)
		{
			return IsValidCell(pt.X, pt.Y);
		}

		/// <summary>
		/// Returns the rectangle used to represent a cell in the grid.
		/// Returns an empty rectangle if the grid has no rows or columns.
		/// </summary>
		/// <param name="colIndex"></param>
		/// <param name="rowIndex"></param>
		/// <returns></returns>
		internal Rectangle CellRect(int colIndex, int rowIndex)
		{
			int l, t;
			l = vOffsetX;
			t = vOffsetY;

			// With no rows or columns, the indexers would fail, so an empty rectangle is returned
			// instead.
			if (vRowList.Count > 0 && vColList.Count > 0)
			{
				t = Rows[rowIndex].PixelPos + vOffsetY;
				l = Cols[colIndex].PixelPos + vOffsetX;

				// Fixed columns and rows ignore the scroll offset, so they stay in place while
				// scrolling.
				if (!Cols[colIndex].Fixed)
					l -= vPosX;

				if (!Rows[rowIndex].Fixed)
					t -= vPosY;

				return new Rectangle(l, t,
					Cols[colIndex].Width,
					Rows[rowIndex].Height);
			}
			else return new Rectangle(0, 0, 0, 0);
		}

		/// <summary>
		/// Gets or sets a Point representing the column and row index of the active cell.
		/// </summary>
		[Browsable(false)]
		public Point FocusCell
		{
			get
			{
				return vFocusCell;
			}
			set
			{
				SetFocusCell(value);
			}
		}

		internal bool ShouldSerializeFocusCell()
		{
			return false;
		}

		internal void SetFocusCell(Point pt, bool srcollTo)
		{
			// Assigning the current cell does nothing at all: no repaint, no event.
			if (pt.X != vFocusCell.X || pt.Y != vFocusCell.Y)
			{
				// The old cell is repainted before the index changes so its focus look is removed.
				if (IsValidCell(vFocusCell))
					this[vFocusCell].Invalidate();

				vLastFocusCell.X = vFocusCell.X;
				vLastFocusCell.Y = vFocusCell.Y;

				// Indices inside the fixed area move to the first non-fixed index. With no fixed
				// rows or columns, a negative value becomes -1, meaning no focus on that axis.
				if (pt.X < FixedColCount)
					pt.X = (FixedColCount == 0) ? -1 : FixedColCount;
				if (pt.Y < FixedRowCount)
					pt.Y = (FixedRowCount == 0) ? -1 : FixedRowCount;

				// Upper clamping runs after the lower one, so an empty grid ends at Count-1 = -1.
				if (pt.X >= Cols.Count)
					pt.X = Cols.Count - 1;
				if (pt.Y >= Rows.Count)
					pt.Y = Rows.Count - 1;

				vFocusCell.X = pt.X;
				vFocusCell.Y = pt.Y;

				if (IsValidCell(vFocusCell))
					this[vFocusCell].Invalidate();

				// Scrolling happens only on request and only if the new cell is not already fully
				// visible.
				if (srcollTo && !IsCellFullVisible(pt.X, pt.Y))
					ScrollToFullCell(pt.X, pt.Y);

				if (FocusCellChanged != null)
				{
					FocusCellChangedEventArgs e;
					// The event carries the new indices and the previous focus cell recorded
					// above.
					e = new FocusCellChangedEventArgs(vFocusCell.X, vFocusCell.Y, this.vLastFocusCell);
					FocusCellChanged(this, e);
				}
			}
		}

		internal void SetFocusCell(Point pt)
		{
			SetFocusCell(pt, false);
		}

		#region _Invalidate

		internal void _InvalidateCell(int cl, int rw)
		{
			Rectangle r = CellRect(cl, rw);
			this.Invalidate(r, false);
		}

		internal void _InvalidateCol(int cl)
		{
			int l = 0;
			int t = 0;
			int w, h;
			h = ClientSize.Height;

			if (cl >= 0 && cl < Cols.Count)
			{
				l = Cols[cl].PixelPos + vOffsetX;

				if (!Cols[cl].Fixed)
					l -= vPosX;

				// Everything from the column's left edge to the right side of the control is
				// invalidated, since later columns may shift. An index out of range repaints the
				// whole control.
				w = this.Width - l;
				this.Invalidate(new Rectangle(l, t, w, h));
			}
			else
				this.Invalidate();
		}

		internal void _InvalidateRow(int rw)
		{
			int l = vOffsetX;
			int t = 0;
			int w, h;
			w = ClientSize.Width;

			if (rw >= 0 && rw < Rows.Count)
			{
				t = Rows[rw].PixelPos + vOffsetY;

				if (!Rows[rw].Fixed)
					t -= vPosY;

				// Everything from the row's top to the bottom of the control is invalidated. An
				// index out of range repaints the whole control.
				h = this.Height - t;
				this.Invalidate(new Rectangle(l, t, w, h));
			}
			else
				this.Invalidate();
		}
		#endregion
		bool IsOutlineClick(int x, int y)
		{
			int col;
			int row;
			Rectangle rClick;
			Rectangle r = new Rectangle();
			if (MouseToCell(x, y, out col, out row))
				if (col > -1 && row > -1)
					if (vColList[col].OutlineMode || vRowList[row].OutlineMode)
					{
						GridCellPadding cp = this[col, row]._CellPadding;
						int indent = Outline.Indent;

						Bitmap bmp = this[col, row]._OutlinePicturePlusMinusEmpty;

						rClick = CellRect(col, row);

						// In a column outline, the box is indented horizontally by the row's
						// level. In a row outline, it is indented vertically by the column's
						// level.
						if (Cols[col].OutlineMode)
						{
							int level = vRowList[row].Outline.Level;
							r.X = rClick.Left + (level * indent) + cp.Left + vOffsetX;
							r.Y = rClick.Top + cp.Top + vOffsetY;
						}
						else if (Rows[row].OutlineMode)
						{
							int level = vColList[col].Outline.Level;
							r.X = rClick.Left + cp.Left + vOffsetX;
							r.Y = rClick.Top + (level * indent) + cp.Top + vOffsetY;
						}

						if (bmp == null)
						{
							// Without a plus/minus bitmap, a 10x10 hit area is assumed.
							r.Width = r.Height = 10;
						}
						else
						{
							r.Width = bmp.Width;
							r.Height = bmp.Height;
						}
						return r.Contains(x, y);
					}
			return false;
		}
	}
	#endregion
	#pragma warning restore 0067
}
