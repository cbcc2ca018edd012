// GridCell: the cell of the grid (missing from the first commit), written from GridRow/GridCol
// and from the grid's and 001's calls. The effective look of a cell comes from the cell, then
// its row, then its column, then the grid.
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.IO;
using System.Windows.Forms;

namespace dalneVia.Editors { }

namespace dalneVia
{
	[Serializable()]
	[DesignTimeVisible(false)]
	public sealed class GridCell : Component, iGridParent
	{
		/// <summary>
		/// Owning grid, taken from the row when it has one, else from the column; it stays null for
		/// a detached cell, which makes Invalidate, Value's side effects and Name registration do
		/// nothing.
		/// </summary>
		internal Grid vGrid;
		private GridCol vCol;
		private GridRow vRow;
		private string vName;
		private object vValue;
		private string vText;
		private bool vSelected;
		/// <summary>
		/// Reset to 0 whenever the cell is deselected; nothing in this class sets it to any other
		/// value.
		/// </summary>
		internal int vSelectCount;
		private Color vBackColorCell, vForeColorCell, vBackColorFixed, vForeColorFixed, vBackColorHover, vForeColorHover;
		private Font vFont;
		private Cursor vCursor;
		private string vToolTipText;
		private string vFormatString;
		private Image vImage;
		private int vImageIndex = -1;
		/// <summary>
		/// None, and Default as well, mean unset: _Align then moves on to the row, the column and
		/// the grid.
		/// </summary>
		private eContentAlign vStringAlignHorz = eContentAlign.None, vStringAlignVert = eContentAlign.None;
		/// <summary>
		/// Tri-state: None passes the decision to the row, then the column, then the grid (see
		/// _Enabled).
		/// </summary>
		private eBoolean vEnabled = eBoolean.None;
		private int vCellSpanId;
		private object vTag;
		internal GridCellPadding vCellPadding;
		internal GridCellBorderCollection vCellBorderList;
		internal ControlEditInfo vControlEditInfo;
		/// <summary>
		/// Owner of the span this cell belongs to: the owner points to itself, a covered cell
		/// points to its owner, null means no span.
		/// </summary>
		internal GridCell vCellSpan;
		/// <summary>
		/// Cells to the right that this cell's text runs over; filled and emptied only by SpanArea.
		/// </summary>
		internal ArrayList vCellSpanList = new ArrayList();
		internal Point vTmpPdfPage;
		private Point vPdfPosition;
		/// <summary>
		/// Value held when the editor opened, handed to FireAfterEdit so handlers can compare it
		/// with the new value.
		/// </summary>
		private object vEditOldValue;

		public GridCell(GridCol col, GridRow row)
		{
			// The padding is created before Init runs, so the padding exists even for a cell built
			// with null row and column.
			vCellPadding = new GridCellPadding(this);
			Init(col, row);
		}

		internal void Init(GridCol col, GridRow row)
		{
			vCol = col;
			vRow = row;
			// Example: a row with a grid wins; a detached row with a column that has a grid takes
			// the column's grid.
			vGrid = (row != null && row._Grid != null) ? row._Grid : (col != null ? col._Grid : null);
			// Clears the cached display text so the next Text read formats the value again for the
			// new row and column.
			vText = null;
		}

		#region identity

		[Browsable(false)] public GridCol Col { get { return vCol; } }
		[Browsable(false)] public GridCol Column { get { return vCol; } }
		[Browsable(false)] public GridRow Row { get { return vRow; } }

		public string Name
		{
			get { return vName; }
			set
			{
				// Keeps the grid's name lookup in step: the old key is dropped first. Null or
				// empty names are never registered, and a name already used by another cell is
				// overwritten to point at this one.
				if (vGrid != null && vName != null && vName != "") vGrid.Cells.vKeyList.Remove(vName);
				vName = value;
				if (vGrid != null && vName != null && vName != "") vGrid.Cells.vKeyList[vName] = this;
			}
		}

		public object Tag { get { return vTag; } set { vTag = value; } }

		#endregion

		#region data

		public object Value
		{
			get { return vValue; }
			set
			{
				// The old value is kept for PerformValueChanged, which receives it after the
				// change.
				object old = vValue;
				vValue = value;
				// Drops the cached text so Text reformats the new value on its next read.
				vText = null;
				// A detached cell, or one in a row not yet placed (Index below 0), only stores the
				// value: no resizing, span update, repaint or event.
				if (vGrid == null || vGrid.vDisposing || vCol == null || vRow == null || vRow.Index < 0) return;
				if (vCol._AutoWidth == eWidthType.AutoWidth) vCol.AutoWidthUpdate();
				if (vRow._AutoHeight == eHeightType.AutoHeight) vRow.AutoHeightUpdate();
				// Refreshes spans along the row: this cell always runs SpanArea, then the loop
				// walks left to the first non-empty cell and refreshes it too, because that cell
				// may now run further or less far.
				if (vGrid.CellSpan)
					for (int i = vCol.Index; i >= 0; i--)
					{
						GridCell c = vRow.Cells[i];
						// Example: setting column 3 with columns 2 and 1 empty and column 0
						// holding text runs SpanArea on 3, then on 0, and then breaks.
						if (i == vCol.Index || c.Text != "") { c.SpanArea(); if (i < vCol.Index) break; }
					}
				Invalidate();
				vGrid.PerformValueChanged(vCol.Index, vRow.Index, old);
			}
		}

		/// <summary>The displayed text; never null.</summary>
		public string Text
		{
			get
			{
				// Formatted lazily and cached until something sets vText back to null; a null
				// result becomes "", so callers can compare with "".
				if (vText == null) vText = FormatText() ?? "";
				return vText;
			}
			set { Value = value; }
		}

		private string FormatText()
		{
			// An auto-number column shows the row's position after the fixed rows, ignoring the
			// value: with 1 fixed row, row index 1 shows "1" and row 4 shows "4".
			if (vCol != null && vCol.AutoNumber && vRow != null && !vRow.Fixed && vGrid != null)
				return (vRow.Index - vGrid.FixedRowCount + 1).ToString();
			// Null and DBNull both show as empty text, so they never span or merge.
			if (vValue == null || vValue is DBNull) return "";
			string fmt = _FormatString;
			if (fmt != null && fmt != "")
			{
				try
				{
					// A format containing "{0" is a composite format such as "Total: {0:N2}".
					// Otherwise the format is used as a format string for IFormattable values,
					// e.g. "N2" on 3.14159 gives "3.14".
					if (fmt.IndexOf("{0") >= 0) return string.Format(fmt, vValue);
					if (vValue is IFormattable) return ((IFormattable)vValue).ToString(fmt, null);
				}
				catch (FormatException) { }
			}
			// Reached when there is no format, when the value is not IFormattable, or when
			// formatting threw FormatException: the plain ToString is shown instead.
			return vValue.ToString();
		}

		/// <summary>
		/// Both methods only clear the cache and repaint; the text is rebuilt on the next Text
		/// read.
		/// </summary>
		public void ResetText() { vText = null; Invalidate(); }
		internal void TextRefresh() { vText = null; Invalidate(); }

		public string FormatString { get { return vFormatString; } set { vFormatString = value; ResetText(); } }

		internal string _FormatString
		{
			get
			{
				// The first non-empty format wins in the order cell, row, column, grid; an empty
				// string counts as unset at every level.
				if (vFormatString != null && vFormatString != "") return vFormatString;
				if (vRow != null && vRow.FormatString != null && vRow.FormatString != "") return vRow.FormatString;
				if (vCol != null && vCol.FormatString != null && vCol.FormatString != "") return vCol.FormatString;
				return vGrid != null ? vGrid.FormatString : null;
			}
		}

		#endregion

		#region selection

		[Browsable(false)]
		public bool Selected
		{
			get { return vSelected; }
			set
			{
				// Returning early on no change keeps the row and column selected-cell counters
				// exact: each cell adds at most 1 to them.
				if (vSelected == value) return;
				vSelected = value;
				int d = value ? 1 : -1;
				if (vRow != null) vRow.vSelCellCount += d;
				if (vCol != null) vCol.vSelCellCount += d;
				// Deselecting resets the counter; selecting also registers the cell's column and
				// row with the grid's Selection.
				if (!value) vSelectCount = 0;
				else if (vGrid != null && vCol != null && vRow != null) vGrid.Selection.AddSelection(vCol.Index, vRow.Index);
				Invalidate();
			}
		}

		internal bool CanFocused
		{
			get
			{
				// Only visible, non-fixed, effectively enabled cells can take the focus, so header
				// cells never do.
				return vRow != null && vCol != null && vRow.Visible && vCol.Visible && !vRow.Fixed && !vCol.Fixed && _Enabled;
			}
		}

		#endregion

		#region appearance (own values, then effective ones)

		public Color BackColorCell { get { return vBackColorCell; } set { vBackColorCell = value; Invalidate(); } }
		public Color ForeColorCell { get { return vForeColorCell; } set { vForeColorCell = value; Invalidate(); } }
		public Color BackColorFixed { get { return vBackColorFixed; } set { vBackColorFixed = value; Invalidate(); } }
		public Color ForeColorFixed { get { return vForeColorFixed; } set { vForeColorFixed = value; Invalidate(); } }
		public Color BackColorHover { get { return vBackColorHover; } set { vBackColorHover = value; Invalidate(); } }
		public Color ForeColorHover { get { return vForeColorHover; } set { vForeColorHover = value; Invalidate(); } }
		public eContentAlign StringAlignHorz { get { return vStringAlignHorz; } set { vStringAlignHorz = value; Invalidate(); } }
		public eContentAlign StringAlignVert { get { return vStringAlignVert; } set { vStringAlignVert = value; Invalidate(); } }
		public eBoolean Enabled { get { return vEnabled; } set { vEnabled = value; Invalidate(); } }
		public string ToolTipText { get { return vToolTipText; } set { vToolTipText = value; } }
		public Cursor Cursor { get { return vCursor; } set { vCursor = value; } }
		public Image Image { get { return vImage; } set { vImage = value; Invalidate(); } }
		public int ImageIndex { get { return vImageIndex; } set { vImageIndex = value; Invalidate(); } }
		/// <summary>
		/// A new span id can change which neighbours this cell may run over, so the span is rebuilt
		/// at once when spanning is on.
		/// </summary>
		public int CellSpanId { get { return vCellSpanId; } set { vCellSpanId = value; if (vGrid != null && vGrid.CellSpan) SpanArea(); Invalidate(); } }
		public GridCellPadding CellPadding { get { return vCellPadding; } }

		public Font Font
		{
			get { return vFont; }
			set
			{
				// Keeps its own clone of the font, so later changes to the caller's Font object do
				// not reach the cell.
				vFont = value == null ? null : (Font)value.Clone();
				vText = null;
				// The font changes the measured size, so auto-sized columns and rows are measured
				// again.
				if (vCol != null && vCol._AutoWidth == eWidthType.AutoWidth) vCol.AutoWidthUpdate();
				if (vRow != null && vRow._AutoHeight == eHeightType.AutoHeight) vRow.AutoHeightUpdate();
				Invalidate();
			}
		}

		public GridCellBorderCollection CellBorderList
		{
			get
			{
				// Created only on first read, so cells without borders keep vCellBorderList null,
				// and PaintBorders skips a null list.
				if (vCellBorderList == null) vCellBorderList = new GridCellBorderCollection(vGrid);
				return vCellBorderList;
			}
		}

		public ControlEditInfo ControlEditInfo
		{
			get
			{
				if (vControlEditInfo == null) vControlEditInfo = new ControlEditInfo(vGrid);
				return vControlEditInfo;
			}
		}

		/// <summary>
		/// A cell is fixed when either its row or its column is fixed.
		/// </summary>
		private bool IsFixed { get { return (vRow != null && vRow.Fixed) || (vCol != null && vCol.Fixed); } }

		/// <summary>
		/// Color.Empty means unset: the first non-empty colour is returned, and d is returned as is
		/// even if it is empty too.
		/// </summary>
		private static Color Pick(Color a, Color b, Color c, Color d)
		{
			if (!a.IsEmpty) return a;
			if (!b.IsEmpty) return b;
			if (!c.IsEmpty) return c;
			return d;
		}

		/// <summary>
		/// These effective getters read row, column and grid without null checks, so they expect a
		/// cell attached to all three; the lookup order is cell, row, column, grid.
		/// </summary>
		internal Color _BackColorCell { get { return Pick(vBackColorCell, vRow.BackColorCell, vCol.BackColorCell, vGrid.BackColorCell); } }
		internal Color _ForeColorCell { get { return Pick(vForeColorCell, vRow.ForeColorCell, vCol.ForeColorCell, vGrid.ForeColorCell); } }
		internal Color _BackColorFixed { get { return Pick(vBackColorFixed, vRow.BackColorFixed, vCol.BackColorFixed, vGrid.BackColorFixed); } }
		internal Color _ForeColorFixed { get { return Pick(vForeColorFixed, vRow.ForeColorFixed, vCol.ForeColorFixed, vGrid.ForeColorFixed); } }
		internal Color _BackColorHover { get { return Pick(vBackColorHover, vRow.BackColorHover, vCol.BackColorHover, vGrid.BackColorHover); } }
		internal Color _ForeColorHover { get { return Pick(vForeColorHover, vRow.ForeColorHover, vCol.ForeColorHover, vGrid.ForeColorHover); } }
		/// <summary>
		/// For fonts and tooltips null means unset; an empty tooltip string is a set value and
		/// stops the search.
		/// </summary>
		internal Font _Font { get { return vFont ?? vRow.Font ?? vCol.Font ?? vGrid.Font; } }
		internal string _ToolTipText { get { return vToolTipText ?? vRow.ToolTipText ?? vCol.ToolTipText ?? vGrid.ToolTipText; } }

		internal Cursor _Cursor
		{
			get
			{
				// Cursors.Default counts as unset here. The grid is not asked, so with nothing set
				// on cell, row or column the result is Cursors.Default.
				if (vCursor != null && vCursor != Cursors.Default) return vCursor;
				if (vRow.Cursor != null && vRow.Cursor != Cursors.Default) return vRow.Cursor;
				if (vCol.Cursor != null && vCol.Cursor != Cursors.Default) return vCol.Cursor;
				return Cursors.Default;
			}
		}

		internal GridCellPadding _CellPadding
		{
			get
			{
				// Padding counts as set when it is not IsDefault; the grid's padding is the last
				// fallback whatever it holds.
				if (!vCellPadding.IsDefault) return vCellPadding;
				if (!vRow.CellPadding.IsDefault) return vRow.CellPadding;
				if (!vCol.CellPadding.IsDefault) return vCol.CellPadding;
				return vGrid.CellPadding;
			}
		}

		internal bool _Enabled
		{
			get
			{
				// Example: cell None, row False gives False, so the cell is disabled; if cell, row
				// and column are all None, the grid's Enabled decides.
				eBoolean e = vEnabled != eBoolean.None ? vEnabled : vRow.Enabled != eBoolean.None ? vRow.Enabled : vCol.Enabled;
				return e == eBoolean.None ? vGrid.Enabled : e == eBoolean.True;
			}
		}

		private eContentAlign _Align(eContentAlign c, eContentAlign r, eContentAlign l, eContentAlign g)
		{
			// None and Default both fall through; the grid's value is returned even if it is None,
			// and ToAlign then turns that into Near.
			if (c != eContentAlign.None && c != eContentAlign.Default) return c;
			if (r != eContentAlign.None && r != eContentAlign.Default) return r;
			if (l != eContentAlign.None && l != eContentAlign.Default) return l;
			return g;
		}

		internal eContentAlign _StringAlignHorz { get { return _Align(vStringAlignHorz, vRow.StringAlignHorz, vCol.StringAlignHorz, vGrid.StringAlignHorz); } }
		internal eContentAlign _StringAlignVert { get { return _Align(vStringAlignVert, vRow.StringAlignVert, vCol.StringAlignVert, vGrid.StringAlignVert); } }

		internal ControlEditInfo _ControlEditInfo
		{
			get
			{
				// An edit info counts only when it has a Control; without one at any level the
				// result is null and the cell is not editable.
				if (vControlEditInfo != null && vControlEditInfo.Control != null) return vControlEditInfo;
				if (vRow.vControlEditInfo != null && vRow.vControlEditInfo.Control != null) return vRow.vControlEditInfo;
				if (vCol.vControlEditInfo != null && vCol.vControlEditInfo.Control != null) return vCol.vControlEditInfo;
				ControlEditInfo g = vGrid.ControlEditInfo;
				return (g != null && g.Control != null) ? g : null;
			}
		}

		internal Bitmap _OutlinePicturePlusMinusEmpty
		{
			get
			{
				// A column in outline mode shows the row's tree state, and a row in outline mode
				// shows the column's. Closed nodes with children get the plus picture, open ones
				// the minus, and childless nodes the empty picture.
				if (vCol.OutlineMode) return vRow.Outline.HasChild ? (vRow.Outline.IsOpen ? vRow.Outline.PictureMinus : vRow.Outline.PicturePlus) : vRow.Outline.PictureEmpty;
				if (vRow.OutlineMode) return vCol.Outline.HasChild ? (vCol.Outline.IsOpen ? vCol.Outline.PictureMinus : vCol.Outline.PicturePlus) : vCol.Outline.PictureEmpty;
				return null;
			}
		}

		#endregion

		#region iGridParent

		public void Invalidate()
		{
			// Repaints only when the cell sits at a real position inside the grid's current row
			// and column counts, so cells that are detached, being removed or not yet placed cause
			// no repaint.
			if (vGrid != null && !vGrid.vDisposing && vCol != null && vRow != null && vCol.Index >= 0 && vRow.Index >= 0
				&& vCol.Index < vGrid.Cols.Count && vRow.Index < vGrid.Rows.Count)
				vGrid._InvalidateCell(vCol.Index, vRow.Index);
		}

		void iGridParent.AutoWidthHeightDiff(int diffX, int diffY)
		{
			// Each axis is measured again only when its size changed and it is set to auto-size.
			if (diffX != 0 && vCol != null && vCol._AutoWidth == eWidthType.AutoWidth) vCol.AutoWidthUpdate();
			if (diffY != 0 && vRow != null && vRow._AutoHeight == eHeightType.AutoHeight) vRow.AutoHeightUpdate();
		}

		#endregion

		#region editing

		internal void BeforeEdit(bool focus)
		{
			ControlEditInfo info = _ControlEditInfo;
			// Cells without an editor control, or without a grid, do not open an editor.
			if (info == null || vGrid == null) return;
			Point me = new Point(vCol.Index, vRow.Index);
			if (vGrid.vCurrFocusControl != null)
			{
				// A second call for the cell already being edited does nothing; an editor open on
				// another cell is first closed on that cell with its value saved.
				if (vGrid.vCurrFocusControlCell == me) return;
				vGrid[vGrid.vCurrFocusControlCell].AfterEdit(true);
			}
			vGrid.EnsureVisible(this);
			ContainerControl cc = info.ContainerControl;
			// The editor's container is added to the grid only when it is not already a child,
			// then placed exactly over the cell's rectangle.
			if (cc.Parent != vGrid) vGrid.Controls.Add(cc);
			cc.Bounds = vGrid.CellRect(me.X, me.Y);
			// The old value is stored before the editor is filled, so FireAfterEdit can report it.
			vEditOldValue = vValue;
			// A string-typed editor property receives the formatted Text; any other type receives
			// the raw value.
			if (info.PropInfo != null)
				info.SetValue(info.PropInfo.PropertyType == typeof(string) ? Text : vValue);
			// The key handler added here is removed in AfterEdit; each open adds exactly one
			// handler, and each close removes one.
			info.Control.KeyDown += EditKeyDown;
			info.Control.Visible = true;
			cc.Visible = true;
			cc.BringToFront();
			// focus first: the grid's OnLostFocus commits an open edit, and this one is not open yet
			if (focus) info.Control.Focus();
			// Recording the open editor and its cell marks the edit as open; AfterEdit and the
			// next BeforeEdit both depend on these two fields.
			vGrid.vCurrFocusControl = info.Control;
			vGrid.vCurrFocusControlCell = me;
		}

		internal void AfterEdit(bool save)
		{
			Control ctrl = vGrid == null ? null : vGrid.vCurrFocusControl;
			// With no editor open there is nothing to close, so a second call returns at once.
			if (ctrl == null) return;
			ControlEditInfo info = _ControlEditInfo;
			ctrl.KeyDown -= EditKeyDown;
			// The open-edit marker is cleared before the value is written and the control removed,
			// so any call that reaches AfterEdit while this one runs finds no open edit and
			// returns.
			vGrid.vCurrFocusControl = null;
			// The value is saved only when this cell's editor is the control that is actually
			// open.
			if (save && info != null && info.PropInfo != null && info.Control == ctrl)
				Value = info.GetValue();
			// Focus is read before the control is removed; focus returns to the grid only if the
			// editor held it.
			bool hadFocus = ctrl.ContainsFocus;
			// taken out of the grid, not only hidden: left as the grid's active child, it would take every focus the grid is given
			if (ctrl.Parent != null) { ctrl.Parent.Visible = false; vGrid.Controls.Remove(ctrl.Parent); }
			if (hadFocus && vGrid.CanFocus) vGrid.Focus();
			Invalidate();
			// The after-edit event fires only on save, with the value held when the editor opened.
			if (save) vGrid.FireAfterEdit(vCol.Index, vRow.Index, vEditOldValue);
		}

		private void EditKeyDown(object sender, KeyEventArgs e)
		{
			ControlEditInfo info = _ControlEditInfo;
			if (info == null) return;
			// KeyData includes modifier keys, so the key must match exactly: Shift+Enter does not
			// match Enter.
			if (e.KeyData == info.KeyEditEnd) { e.Handled = true; AfterEdit(true); }
			else if (e.KeyData == info.KeyEditCancel) { e.Handled = true; AfterEdit(false); }
		}

		internal void PerformMouseClick(int x, int y, MouseButtons btn)
		{
			// Only a left click opens an editor, and only when FireBeforeEdit returns false; a
			// true result cancels the edit.
			if (btn == MouseButtons.Left && _ControlEditInfo != null && !vGrid.FireBeforeEdit(vCol.Index, vRow.Index))
				BeforeEdit(true);
		}

		#endregion

		#region merge and span

		internal bool CanMerge(GridCell other)
		{
			// Empty text never merges, and a fixed cell never merges with a non-fixed one, so
			// headers and data stay apart.
			return other != null && Text != "" && Text == other.Text && IsFixed == other.IsFixed;
		}

		internal bool CanMergeHorz(GridCell other)
		{
			return vRow.CellMerge && CanMerge(other);
		}

		internal ArrayList CellSpanList { get { return vCellSpanList; } }

		/// <summary>
		/// A span id of 0 means unset; the cell's own id wins, then the row's, then the column's.
		/// </summary>
		private int _CellSpanId { get { return vCellSpanId != 0 ? vCellSpanId : vRow.CellSpanId != 0 ? vRow.CellSpanId : vCol.CellSpanId; } }

		/// <summary>Lets the text of this cell run over the empty cells to its right (same span id).</summary>
		internal void SpanArea()
		{
			// The cells this one covered before are released first, but only those that still
			// point at it, because another owner may have taken them since.
			foreach (GridCell c in vCellSpanList) if (c.vCellSpan == this) c.vCellSpan = null;
			vCellSpanList.Clear();
			if (vCellSpan == this) vCellSpan = null;
			// Empty text, fixed cells and grids with spanning off keep no span after the release
			// above.
			if (vGrid == null || !vGrid.CellSpan || Text == "" || IsFixed) return;
			Graphics g = vGrid.CreateGfx();
			// The needed width is the measured text width including padding, image and outline
			// indent.
			int need = _OptimizeWidth(g);
			int have = vCol.Width;
			// Claims neighbours until their widths add up to enough. Example: need 150 with own
			// width 60, then 50 and 50: after one neighbour the total is 110, after two it is 160,
			// so two cells are claimed.
			for (int i = vCol.Index + 1; i < vGrid.Cols.Count && have < need; i++)
			{
				GridCell c = vRow.Cells[i];
				// The run stops at the first neighbour that has text, a different span id or a
				// fixed column.
				if (c.Text != "" || c._CellSpanId != _CellSpanId || c.vCol.Fixed) break;
				// A neighbour covered by another owner is taken over and removed from that owner's
				// list, so each cell belongs to one span.
				if (c.vCellSpan != null && c.vCellSpan != this) c.vCellSpan.vCellSpanList.Remove(c);
				c.vCellSpan = this;
				vCellSpanList.Add(c);
				have += c.vCol.Width;
			}
			if (vCellSpanList.Count > 0) vCellSpan = this;
			// A span reaches across several cells, so the whole grid is repainted rather than one
			// cell.
			vGrid.Invalidate();
		}

		#endregion

		#region sizing

		internal Size _OptimizeSize(Graphics g)
		{
			GridCellPadding p = _CellPadding;
			// Empty text is measured as a single space, so an empty cell still gets one line of
			// height.
			SizeF s = g.MeasureString(Text == "" ? " " : Text, _Font);
			// Example: text measured 40.3 wide with padding 2 and 2 gives 41 + 4 + 2 = 47 pixels.
			int w = (int)Math.Ceiling(s.Width) + p.Left + p.Right + 2;
			int h = (int)Math.Ceiling(s.Height) + p.Top + p.Bottom + 2;
			Image img = _Image;
			// An image adds its width plus a 2-pixel gap, and the height grows to fit the image
			// inside the padding.
			if (img != null) { w += img.Width + 2; h = Math.Max(h, img.Height + p.Top + p.Bottom); }
			// Outline indent: level times the grid's indent plus 12 for the glyph, added to width
			// for column outlines and to height for row outlines.
			if (vCol.OutlineMode && vGrid != null) w += vRow.Outline.Level * vGrid.Outline.Indent + 12;
			if (vRow.OutlineMode && vGrid != null) h += vCol.Outline.Level * vGrid.Outline.Indent + 12;
			return new Size(w, h);
		}

		internal int _OptimizeWidth(Graphics g) { return _OptimizeSize(g).Width; }
		internal int _OptimizeHeight(Graphics g) { return _OptimizeSize(g).Height; }

		#endregion

		#region painting

		private Image _Image
		{
			get
			{
				// An explicit Image wins; otherwise ImageIndex is used only when it is inside the
				// grid's ImageList, and null is returned when it is not.
				if (vImage != null) return vImage;
				ImageList il = vGrid != null ? vGrid.ImageList : null;
				return (il != null && vImageIndex >= 0 && vImageIndex < il.Images.Count) ? il.Images[vImageIndex] : null;
			}
		}

		private bool IsHover
		{
			get
			{
				// Without any hover colour the mouse is not queried at all; while any mouse button
				// is down no cell is shown as hovered.
				if (_BackColorHover.IsEmpty && _ForeColorHover.IsEmpty) return false;
				if (Control.MouseButtons != MouseButtons.None) return false;
				int c, r;
				// Uses the live pointer position, so the result depends on when the paint runs,
				// not on a stored hover state.
				Point pt = vGrid.PointToClient(Control.MousePosition);
				return vGrid.ClientRectangle.Contains(pt) && vGrid.MouseToCell(pt.X, pt.Y, out c, out r) && c == vCol.Index && r == vRow.Index;
			}
		}

		private static StringAlignment ToAlign(eContentAlign a)
		{
			// Anything other than Center or Far, including None and Default, becomes Near.
			return a == eContentAlign.Center ? StringAlignment.Center : a == eContentAlign.Far ? StringAlignment.Far : StringAlignment.Near;
		}

		private static Pen MakePen(Color c, int w, eDashStyle st)
		{
			Pen p = new Pen(c, w);
			// The cast relies on eDashStyle's numbers lining up with DashStyle's; None leaves the
			// pen solid.
			if (st != eDashStyle.None) p.DashStyle = (DashStyle)(int)st;
			return p;
		}

		internal void _Paint(Graphics g, int x, int y, Rectangle clip, bool alpha)
		{
			// Paints one cell at (x, y) in this order: background, outline glyph, image, sort
			// glyph, text, frame, focus rectangle, each step on top of the last.
			if (vGrid == null || !vRow.Visible || !vCol.Visible) return;
			Rectangle rc = new Rectangle(x, y, vCol.Width, vRow.Height);
			// Cells of zero size, or cells outside the clip rectangle, are skipped.
			if (rc.Width <= 0 || rc.Height <= 0 || !rc.IntersectsWith(clip)) return;
			bool fix = IsFixed;
			bool focus = !fix && vGrid.FocusCell == new Point(vCol.Index, vRow.Index);
			// Selection is shown always, or only while the grid holds focus, depending on
			// HideSelection.
			bool showSel = vGrid.HideSelection == eHighlight.Always || (vGrid.HideSelection == eHighlight.Focused && vGrid.ContainsFocus);
			bool high = !fix && vSelected && showSel;
			bool hover = !fix && IsHover;

			// background
			Color back, fore;
			if (fix) { back = _BackColorFixed; fore = _ForeColorFixed; }
			else
			{
				back = _BackColorCell; fore = _ForeColorCell;
				// Alternate colours apply only when no cell, row or column colour is set. Example
				// with 1 fixed row: row 2 gives (2-1)%2 = 1, so it takes the alternate colour; row
				// 1 gives 0 and keeps the normal one. Row striping wins over column striping.
				if (vBackColorCell.IsEmpty && vRow.BackColorCell.IsEmpty && vCol.BackColorCell.IsEmpty)
				{
					if (!vGrid.BackColorRowAlternate.IsEmpty && (vRow.Index - vGrid.FixedRowCount) % 2 == 1) back = vGrid.BackColorRowAlternate;
					else if (!vGrid.BackColorColAlternate.IsEmpty && (vCol.Index - vGrid.FixedColCount) % 2 == 1) back = vGrid.BackColorColAlternate;
				}
				if (vForeColorCell.IsEmpty && vRow.ForeColorCell.IsEmpty && vCol.ForeColorCell.IsEmpty)
				{
					if (!vGrid.ForeColorRowAlternate.IsEmpty && (vRow.Index - vGrid.FixedRowCount) % 2 == 1) fore = vGrid.ForeColorRowAlternate;
					else if (!vGrid.ForeColorColAlternate.IsEmpty && (vCol.Index - vGrid.FixedColCount) % 2 == 1) fore = vGrid.ForeColorColAlternate;
				}
			}
			// The order sets priority: highlight overrides the normal colours, a colour-drawn
			// focus cell overrides highlight, and hover overrides everything.
			if (high) { back = Pick(vRow.BackColorHighlight, vCol.BackColorHighlight, vGrid.BackColorHighlight, SystemColors.Highlight); fore = Pick(vRow.ForeColorHighlight, vCol.ForeColorHighlight, vGrid.ForeColorHighlight, SystemColors.HighlightText); }
			if (focus && vGrid.FocusCellDraw == eFocusCellDraw.Color) { back = Pick(vRow.BackColorFocus, vCol.BackColorFocus, vGrid.BackColorFocus, back); fore = Pick(vRow.ForeColorFocus, vCol.ForeColorFocus, vGrid.ForeColorFocus, fore); }
			if (hover) { back = Pick(_BackColorHover, back, back, back); fore = Pick(_ForeColorHover, fore, fore, fore); }
			// alpha halves the opacity (128 of 255), which gives the see-through headers used
			// while dragging.
			if (alpha) back = Color.FromArgb(128, back);
			if (fore.IsEmpty) fore = SystemColors.WindowText;

			eGradientMode gm = fix ? (vRow.FixedGradientMode != eGradientMode.None ? vRow.FixedGradientMode : vCol.FixedGradientMode != eGradientMode.None ? vCol.FixedGradientMode : vGrid.FixedGradientMode)
				: (vRow.CellGradientMode != eGradientMode.None ? vRow.CellGradientMode : vCol.CellGradientMode != eGradientMode.None ? vCol.CellGradientMode : vGrid.CellGradientMode);
			Color back2 = fix ? Pick(vRow.BackColorFixedGradient, vCol.BackColorFixedGradient, vGrid.BackColorFixedGradient, Color.Empty)
				: Pick(vRow.BackColorCellGradient, vCol.BackColorCellGradient, vGrid.BackColorCellGradient, Color.Empty);
			// The row-gradient image spans the whole row, so each cell copies its own slice
			// starting at its column's pixel position.
			if (!fix && !high && vRow.CellGradientRowMode && vGrid.vTmpRowGradientImage != null)
				g.DrawImage(vGrid.vTmpRowGradientImage, rc, new Rectangle(vCol.PixelPos, 0, rc.Width, rc.Height), GraphicsUnit.Pixel);
			else if (gm >= eGradientMode.Horizontal && gm <= eGradientMode.BackwardDiagonal && !back2.IsEmpty && !high)
				using (LinearGradientBrush lb = new LinearGradientBrush(rc, back, back2, (LinearGradientMode)(int)gm)) g.FillRectangle(lb, rc);
			else if (!back.IsEmpty)
				using (SolidBrush b = new SolidBrush(back)) g.FillRectangle(b, rc);

			// content: a cell covered by a span or by a merge shows no text of its own
			bool covered = (vCellSpan != null && vCellSpan != this)
				|| (vCol.CellMerge && vRow.Index > 0 && CanMerge(vGrid[vCol.Index, vRow.Index - 1]))
				|| (vRow.CellMerge && vCol.Index > 0 && CanMerge(vGrid[vCol.Index - 1, vRow.Index]));
			// Padding shrinks the area for the content; the outline glyph, image and sort glyph
			// each take more space from it in turn.
			GridCellPadding pad = _CellPadding;
			Rectangle inner = Rectangle.FromLTRB(rc.Left + pad.Left, rc.Top + pad.Top, rc.Right - pad.Right, rc.Bottom - pad.Bottom);
			if (vCol.OutlineMode || vRow.OutlineMode) inner = PaintOutline(g, inner);
			Image img = _Image;
			if (img != null && !covered)
			{
				// The image is centred vertically and cut to the inner area; the text then starts
				// 2 pixels after the image's full width.
				int iy = inner.Top + Math.Max(0, (inner.Height - img.Height) / 2);
				g.DrawImage(img, new Rectangle(inner.Left, iy, Math.Min(img.Width, inner.Width), Math.Min(img.Height, inner.Height)));
				inner = Rectangle.FromLTRB(inner.Left + img.Width + 2, inner.Top, inner.Right, inner.Bottom);
			}
			// The sort glyph is drawn only on the last fixed row of a column that has a sort
			// direction.
			if (fix && vRow.Index == vGrid.FixedRowCount - 1 && vCol.SortDirection != eSortDirection.None
				&& vGrid.SortVisual != eSortVisual.None && vGrid.SortVisual != eSortVisual.Tooltip)
				inner = PaintSortGlyph(g, inner, fore);
			if (!covered && Text != "")
			{
				Rectangle tr = inner;
				// The owner of a span or merge widens or heightens its text rectangle over the
				// cells it covers, so its text is drawn across them.
				if (vCellSpanList.Count > 0) foreach (GridCell c in vCellSpanList) tr.Width += c.vCol.Width;
				if (vCol.CellMerge) { int r = vRow.Index + 1; while (r < vGrid.Rows.Count && vGrid[vCol.Index, r].CanMerge(this)) tr.Height += vGrid.Rows[r++].Height; }
				if (vRow.CellMerge) { int c = vCol.Index + 1; while (c < vGrid.Cols.Count && vGrid[c, vRow.Index].CanMerge(this)) tr.Width += vGrid.Cols[c++].Width; }
				using (StringFormat sf = new StringFormat())
				using (SolidBrush fb = new SolidBrush(_Enabled ? fore : SystemColors.GrayText))
				{
					sf.Alignment = ToAlign(_StringAlignHorz);
					sf.LineAlignment = ToAlign(_StringAlignVert);
					StringTrimming st = vRow.StringTrimming != StringTrimming.None ? vRow.StringTrimming : vCol.StringTrimming != StringTrimming.None ? vCol.StringTrimming : vGrid.StringTrimming;
					sf.Trimming = st;
					// With no trimming set at row, column or grid level the text stays on one
					// line.
					if (st == StringTrimming.None) sf.FormatFlags |= StringFormatFlags.NoWrap;
					Region old = g.Clip;
					Rectangle cl = Rectangle.Intersect(tr, clip);
					// Extended text is clipped to the paint clip, since it draws outside its own
					// cell; the previous clip is restored afterwards.
					if (vCellSpanList.Count > 0 || vCol.CellMerge || vRow.CellMerge) g.SetClip(cl);
					g.DrawString(Text, _Font, fb, tr, sf);
					g.Clip = old;
				}
			}

			PaintFrame(g, rc, fix);
			if (focus && vGrid.FocusCellDraw != eFocusCellDraw.None && vGrid.FocusCellDraw != eFocusCellDraw.Color)
			{
				// The FocusCellDraw value is used as the pen width. Example w = 2: the rectangle
				// starts at Left + 1 and is 2 pixels narrower, so the line stays inside the cell;
				// width 1 is dotted.
				int w = (int)vGrid.FocusCellDraw;
				using (Pen p = new Pen(Pick(vGrid.SelectionFrameColor, SystemColors.WindowFrame, Color.Black, Color.Black), w))
				{
					if (w == 1) p.DashStyle = DashStyle.Dot;
					g.DrawRectangle(p, rc.Left + w / 2, rc.Top + w / 2, rc.Width - w, rc.Height - w);
				}
			}
		}

		private void PaintFrame(Graphics g, Rectangle rc, bool fix)
		{
			// The frame type comes from the grid, while colour and dash style fall back row,
			// column, grid, then ControlDark.
			eCellFrameType ft = fix ? vGrid.FixedFrameType : vGrid.CellFrameType;
			Color fc = Pick(vRow.CellFrameColor, vCol.CellFrameColor, vGrid.CellFrameColor, SystemColors.ControlDark);
			eDashStyle ds = vRow.CellFrameDashStyle != eDashStyle.None ? vRow.CellFrameDashStyle : vCol.CellFrameDashStyle != eDashStyle.None ? vCol.CellFrameDashStyle : vGrid.CellFrameDashStyle;
			int fw = Math.Max(1, vGrid.CellFrameWidth);
			int r = rc.Right - 1, b = rc.Bottom - 1;
			// No inner line is drawn where this cell runs on into the next one: down for a merge,
			// right for a span or a row merge.
			bool mergeDown = vCol.CellMerge && vRow.Index + 1 < vGrid.Rows.Count && vGrid[vCol.Index, vRow.Index + 1].CanMerge(this);
			bool spanRight = vCellSpan != null && vCol.Index + 1 < vGrid.Cols.Count && vGrid[vCol.Index + 1, vRow.Index].vCellSpan == vCellSpan;
			spanRight |= vRow.CellMerge && vCol.Index + 1 < vGrid.Cols.Count && vGrid[vCol.Index + 1, vRow.Index].CanMerge(this);
			switch (ft)
			{
				case eCellFrameType.Raised:
				case eCellFrameType.Inset:
					bool raised = ft == eCellFrameType.Raised;
					using (Pen lt = new Pen(raised ? SystemColors.ControlLightLight : SystemColors.ControlDark))
					using (Pen dk = new Pen(raised ? SystemColors.ControlDark : SystemColors.ControlLightLight))
					{
						// 3D frames draw all four edges: light top and left with dark bottom and
						// right for Raised, and the colours swapped for Inset.
						g.DrawLine(lt, rc.Left, rc.Top, r, rc.Top); g.DrawLine(lt, rc.Left, rc.Top, rc.Left, b);
						g.DrawLine(dk, rc.Left, b, r, b); g.DrawLine(dk, r, rc.Top, r, b);
					}
					break;
				case eCellFrameType.None:
					break;
				default:
					using (Pen p = MakePen(fc, fw, ds == eDashStyle.None ? eDashStyle.Solid : ds))
					{
						// Flat frames draw only the bottom and right edges; the left and top lines
						// come from the neighbouring cells' frames. Vert leaves out the bottom
						// line and Horiz leaves out the right line.
						if (ft != eCellFrameType.Vert && !mergeDown) g.DrawLine(p, rc.Left, b, r, b);
						if (ft != eCellFrameType.Horiz && !spanRight) g.DrawLine(p, r, rc.Top, r, b);
					}
					break;
			}
			// Borders go on last in the order column, row, cell, so the cell's own borders are
			// drawn on top.
			PaintBorders(g, rc, vCol.vCellBorderList);
			PaintBorders(g, rc, vRow.vCellBorderList);
			PaintBorders(g, rc, vCellBorderList);
		}

		private static void PaintBorders(Graphics g, Rectangle rc, GridCellBorderCollection list)
		{
			if (list == null) return;
			foreach (GridCellBorder cb in list)
				using (Pen p = MakePen(cb.Color, cb.Width, cb.Style == eDashStyle.None ? eDashStyle.Solid : cb.Style))
				{
					// Lines are moved in by half the pen width so thick borders stay inside the
					// cell. Example: width 3 gives h = 1, so the right line is at Right - 2.
					int h = cb.Width / 2, r = rc.Right - 1 - h, b = rc.Bottom - 1 - h;
					eCellBorderSide s = cb.BorderSide;
					if ((s & eCellBorderSide.Left) != 0) g.DrawLine(p, rc.Left + h, rc.Top, rc.Left + h, rc.Bottom - 1);
					if ((s & eCellBorderSide.Right) != 0) g.DrawLine(p, r, rc.Top, r, rc.Bottom - 1);
					if ((s & eCellBorderSide.Top) != 0) g.DrawLine(p, rc.Left, rc.Top + h, rc.Right - 1, rc.Top + h);
					if ((s & eCellBorderSide.Bottom) != 0) g.DrawLine(p, rc.Left, b, rc.Right - 1, b);
				}
		}

		private Rectangle PaintOutline(Graphics g, Rectangle inner)
		{
			int indent = vGrid.Outline.Indent;
			int level = vCol.OutlineMode ? vRow.Outline.Level : vCol.Outline.Level;
			bool hasChild = vCol.OutlineMode ? vRow.Outline.HasChild : vCol.Outline.HasChild;
			bool open = vCol.OutlineMode ? vRow.Outline.IsOpen : vCol.Outline.IsOpen;
			// The glyph is moved along by level times indent: to the right for column outlines,
			// down for row outlines.
			Point pt = vCol.OutlineMode ? new Point(inner.Left + level * indent, inner.Top) : new Point(inner.Left, inner.Top + level * indent);
			Bitmap bmp = _OutlinePicturePlusMinusEmpty;
			// Without a picture, a 10x10 slot is reserved; the fallback box is drawn only for
			// nodes with children.
			Size sz = bmp != null ? bmp.Size : new Size(10, 10);
			if (bmp != null) g.DrawImage(bmp, pt.X, pt.Y, sz.Width, sz.Height);
			else if (hasChild)
				using (Pen p = new Pen(Pick(vRow.OutlineColor, vCol.OutlineColor, vGrid.Outline.Color, Color.Gray)))
				{
					// An 8x8 box with a minus, plus a vertical bar when closed, so a closed node
					// shows a plus.
					g.DrawRectangle(p, pt.X, pt.Y, 8, 8);
					g.DrawLine(p, pt.X + 2, pt.Y + 4, pt.X + 6, pt.Y + 4);
					if (!open) g.DrawLine(p, pt.X + 4, pt.Y + 2, pt.X + 4, pt.Y + 6);
				}
			return vCol.OutlineMode ? Rectangle.FromLTRB(pt.X + sz.Width + 2, inner.Top, inner.Right, inner.Bottom)
				: Rectangle.FromLTRB(inner.Left, pt.Y + sz.Height + 2, inner.Right, inner.Bottom);
		}

		private Rectangle PaintSortGlyph(Graphics g, Rectangle inner, Color fore)
		{
			bool up = vCol.SortDirection == eSortDirection.Ascending;
			Image img = up ? vGrid.vSortUpImage : vGrid.vSortDownImage;
			// The 8-pixel glyph sits 10 pixels in from the right edge and is centred vertically.
			int x = inner.Right - 10, y = inner.Top + (inner.Height - 8) / 2;
			if (img != null) g.DrawImage(img, x, y, 8, 8);
			else using (SolidBrush b = new SolidBrush(fore))
					g.FillPolygon(b, up ? new Point[] { new Point(x, y + 7), new Point(x + 8, y + 7), new Point(x + 4, y) }
						: new Point[] { new Point(x, y), new Point(x + 8, y), new Point(x + 4, y + 7) });
			// WithDigit also draws the sort priority in a 6-point font just left of the glyph, but
			// only for priorities above 0.
			if (vGrid.SortVisual == eSortVisual.WithDigit && vCol.SortPriority > 0)
				using (Font f = new Font(_Font.FontFamily, 6f)) using (SolidBrush b = new SolidBrush(fore))
					g.DrawString(vCol.SortPriority.ToString(), f, b, x - 8, y);
			// The returned area ends 2 pixels before the glyph, and never ends before its own left
			// edge.
			return Rectangle.FromLTRB(inner.Left, inner.Top, Math.Max(inner.Left, x - 2), inner.Bottom);
		}

		/// <summary>Draws the dragged header see-through at x and returns the column it would drop at.</summary>
		internal int _PaintAlphaCol(Graphics g, int x, int y, Rectangle clip, int from, int topLeft)
		{
			int w = vCol.Width;
			// The gap between topLeft and the dragged column's on-screen left edge is kept, so the
			// header moves with x by the same offset; every fixed row of that column is drawn
			// see-through.
			int left = x - (topLeft - (vGrid.Cols[from].PixelPos - vGrid.PositionX + vGrid.Offset.X));
			for (int r = 0; r < vGrid.FixedRowCount; r++)
			{
				vGrid[from, r]._Paint(g, left, y, clip, true);
				y += vGrid.Rows[r].Height;
			}
			// Fixed columns do not scroll, so the scroll position is added only for a scrolling
			// column before the column under x is searched.
			int mx = Math.Max(0, x - vGrid.Offset.X + (vGrid.Cols[from].Fixed ? 0 : vGrid.PositionX));
			// The drop column is clamped between the first non-fixed column and the last column.
			return Math.Max(vGrid.FixedColCount, Math.Min(vGrid.Cols.Count - 1, vGrid.Cols.Search(mx)));
		}

		/// <summary>Draws the dragged row header see-through at y and returns the row it would drop at.</summary>
		internal int _PaintAlphaRow(Graphics g, int x, int y, Rectangle clip, int from, int topLeft)
		{
			int top = y - (topLeft - (vGrid.Rows[from].PixelPos - vGrid.PositionY + vGrid.Offset.Y));
			for (int c = 0; c < vGrid.FixedColCount; c++)
			{
				vGrid[c, from]._Paint(g, x, top, clip, true);
				x += vGrid.Cols[c].Width;
			}
			// Same as the column case: the scroll position is added only for a scrolling row, and
			// the result is clamped to the non-fixed rows.
			int my = Math.Max(0, y - vGrid.Offset.Y + (vGrid.Rows[from].Fixed ? 0 : vGrid.PositionY));
			return Math.Max(vGrid.FixedRowCount, Math.Min(vGrid.Rows.Count - 1, vGrid.Rows.Search(my)));
		}

		#endregion

		#region export

		internal Point PdfPage { get { return vTmpPdfPage; } set { vTmpPdfPage = value; } }
		internal Point PdfPosition { get { return vPdfPosition; } set { vPdfPosition = value; } }

		/// <summary>
		/// Example: column 3, row 5 gives "cell3_5", the ID that WriteXmlStyle registers and
		/// ExportXML refers to.
		/// </summary>
		private string StyleId { get { return "cell" + vCol.Index + "_" + vRow.Index; } }

		internal void WriteXmlStyle(ArrayList lst)
		{
			// A style is written only for a cell with its own format; inherited formats are not
			// exported here.
			if (vFormatString != null && vFormatString != "") GridExportXmlStyle.AddStyle(lst, StyleId, vFormatString);
		}

		internal void ExportXML(FileStream stream, GridExportXML xml, Rectangle range)
		{
			// Convertible non-string, non-bool, non-date values count as numbers; null fails the
			// test and is written as text.
			bool num = vValue is IConvertible && !(vValue is string) && !(vValue is bool) && !(vValue is DateTime);
			// Numbers are written in invariant culture so the decimal point is always '.', and
			// text is XML-escaped.
			string s = "          <ss:Cell" + (vFormatString != null && vFormatString != "" ? " ss:StyleID=\"" + StyleId + "\"" : "") + "><ss:Data ss:Type=\""
				+ (num ? "Number" : "String") + "\">"
				+ (num ? Convert.ToString(vValue, System.Globalization.CultureInfo.InvariantCulture) : System.Security.SecurityElement.Escape(Text))
				+ "</ss:Data></ss:Cell>" + Environment.NewLine;
			byte[] b = System.Text.Encoding.UTF8.GetBytes(s);
			stream.Write(b, 0, b.Length);
		}

		private int vTmpExportBiffXfIndex;

		internal void ExportBiffCreateXF(GridExportBIFF biff)
		{
			GridExportGridXF xf = new GridExportGridXF();
			xf.vFont = _Font;
			xf.vFormat = _FormatString;
			vTmpExportBiffXfIndex = biff.AddXF(xf);
		}

		internal void ExportBiff(BinaryWriter stream, GridExportBIFF biff, Rectangle range)
		{
			// Row and column are relative to the export range; a position outside the 0..65535
			// range makes Convert.ToUInt16 throw OverflowException.
			ushort row = Convert.ToUInt16(vRow.Index - range.Top), col = Convert.ToUInt16(vCol.Index - range.Left);
			// The XF index comes from ExportBiffCreateXF, which must run for this cell before
			// ExportBiff.
			ushort xf = Convert.ToUInt16(vTmpExportBiffXfIndex);
			bool num = vValue != null && !(vValue is string) && !(vValue is bool) && !(vValue is DateTime) && vValue is IConvertible;
			if (num)
			{
				// The record length of 14 is row, column and XF (2 bytes each) plus an 8-byte
				// double.
				stream.Write((ushort)0x203); stream.Write((ushort)14);   // NUMBER
				stream.Write(row); stream.Write(col); stream.Write(xf);
				stream.Write(Convert.ToDouble(vValue));
			}
			else if (Text != "")
			{
				// Text is cut to 255 characters; the record length is 8 (row, column, XF and the
				// 2-byte text length) plus the encoded bytes.
				byte[] t = GridExportBIFF.Encoder.GetBytes(Text.Length > 255 ? Text.Substring(0, 255) : Text);
				stream.Write((ushort)0x204); stream.Write((ushort)(8 + t.Length)); // LABEL
				stream.Write(row); stream.Write(col); stream.Write(xf);
				stream.Write((ushort)t.Length); stream.Write(t);
			}
		}

		/// <summary>Writes the cell's text at its PdfPosition when the cell lies on the given page (font /F1).</summary>
		internal void _ExportPDF(FileStream stream, GridExportPDF pdf, Point page)
		{
			// Writes only for the page stored in vTmpPdfPage, and only for visible cells with
			// text.
			if (vTmpPdfPage != page || Text == "" || !vRow.Visible || !vCol.Visible) return;
			// Backslashes are escaped first, so the backslashes added for the parentheses are not
			// doubled.
			string t = Text.Replace("\\", "\\\\").Replace("(", "\\(").Replace(")", "\\)");
			float size = _Font.SizeInPoints;
			// The text starts 2 points right of the cell position, one font size plus 1 below it.
			// Example: size 9 gives "9 Tf" and Y - 10.
			string s = "BT /F1 " + size.ToString("0.#", System.Globalization.CultureInfo.InvariantCulture) + " Tf "
				+ (vPdfPosition.X + 2) + " " + (vPdfPosition.Y - (int)size - 1) + " Td (" + t + ") Tj ET" + Environment.NewLine;
			GridExport.WriteString(stream, s);
		}

		#endregion

		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				// The cell's name is removed from the grid's lookup, so the lookup no longer
				// returns a disposed cell.
				if (vGrid != null && vName != null && vName != "" && vGrid.Cells.vKeyList != null) vGrid.Cells.vKeyList.Remove(vName);
				// Deselecting through the property lowers the row and column selected-cell
				// counters back.
				if (vSelected) Selected = false;
				// With no grid, later calls to Invalidate and the other grid-bound steps do
				// nothing.
				vGrid = null;
			}
			base.Dispose(disposing);
		}
	}
}
