/*
 * Holds one row of a Grid: its index and pixel position in the owning grid, its lazily created
 * cell collection and outline node, per-row appearance settings, and routines that write the row
 * to binary spreadsheet and XML exports. Most setters store a value only when it differs and then
 * call Invalidate, which repaints just this row through the grid's _InvalidateRow. Height, Visible
 * and Fixed also call RowHeightChanged so the grid can redo its layout. In automatic height mode
 * each column reports an optimal cell height, the heights and their counts go into a SortedList,
 * and the largest key becomes the row height. Close, called from Dispose, releases the owned
 * cells, outline, font and control infos, and detaches the grid last.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using System.Collections;
using System.IO;
using System.Text;

namespace dalneVia
{
	#region GridRow
	/// <summary>
	/// CompareTo compares PixelPos with a boxed int, not with another row, so callers must pass an
	/// int; passing a GridRow throws InvalidCastException on the unboxing cast. The row also acts
	/// as iGridParent for the GridCellPadding it creates with itself as owner.
	/// </summary>
	[Serializable()]
	[DesignTimeVisible(false)]
	public class GridRow : System.ComponentModel.Component, IComparable , iGridParent
	{
		internal Grid			vGrid;
		/// <summary>
		/// Hide counter: the row is visible only while this is 0. Each Visible = false adds one and
		/// each Visible = true removes one, never going below 0.
		/// </summary>
		internal int			vVisibleCount;
		private  Color			vBackColorCell;
		private  Color			vForeColorCell;
		private  Color			vBackColorCellGradient;
		private  Color			vBackColorFixed;
		private  Color			vForeColorFixed;
		private  Color			vBackColorFixedGradient;
		private  Color			vBackColorFocus;
		private  Color			vForeColorFocus;
		private  Color			vBackColorHover;
		private  Color			vForeColorHover;
		private  Color			vBackColorHighlight;
		private  Color			vForeColorHighlight;
		private  Color			vOutlineColor;
		private  Color			vCellFrameColor;
		private  Cursor			vCursor;
		private  eBoolean		vEnabled;
		private  bool			vFixed;
		private  eGradientMode 	vFixedGradientMode;
		private  Font			vFont;
		private  GridRowCellCollection	vCellList;
		private  string			vFormatString;
		/// <summary>
		/// Stored height, kept while the row is hidden even though the Height getter then reports
		/// 0.
		/// </summary>
		internal int			vHeight;
		/// <summary>
		/// Maps a candidate height to the number of columns whose cell produced it; keys stay
		/// sorted ascending, so the last key is the tallest cell.
		/// </summary>
		internal SortedList		vHeightList;
		private eHeightType 	vAutoHeight;
		internal GridCellPadding vCellPadding;
		private	 eContentAlign	vImageAlignHorz;
		private	 eContentAlign	vImageAlignVert;
		private	 string			vName;
		private	 bool			vOutlineMode;
		private	 GridOutlineRow	vOutline;
		private eDashStyle		vOutlineDashStyle;
		/// <summary>
		/// Position in the grid's row collection; -1 while the row is being built by a grid, 0 for
		/// a row made with the public constructor.
		/// </summary>
		private  int			vRow;
		private  int			vCellSpanId;
		private  bool			vCellMerge;
		internal GridCellBorderCollection	vCellBorderList;
		private  eDashStyle		vCellFrameDashStyle;
		private	 eContentAlign	vStringAlignHorz;
		private	 eContentAlign	vStringAlignVert;
		private  eGradientMode 	vCellGradientMode;
		private  bool			vCellGradientRowMode;
		private	 StringTrimming	vStringTrimming;
		private  object			vTag;
		private  string			vToolTipText;
		private	 int			vVisibleRowNo;
		/// <summary>
		/// Maintained from outside this class and read by Selected.
		/// </summary>
		internal int			vSelCellCount;
		internal ControlDisplayInfo	vControlDisplayInfo;
		internal ControlEditInfo	vControlEditInfo;
		/// <summary>
		/// Pixel position that CompareTo measures against an int offset.
		/// </summary>
		private int				vPixelPos;

		#region Construktor/Dekonstruktor ...

		/// <summary>
		/// Initalisiert eine neue Instanz der GridRow-Klasse.
		/// </summary>
		public GridRow() 
		{
			// No grid is attached, so vGrid stays null and ResetHeight inside Init sets the height
			// to 16.
			Init();
		}

		internal GridRow(Grid grd)
		{
			// The grid and index must be set before Init, so ResetHeight picks up the grid's
			// PreferredRowHeight; with the index at -1 the Height setter does not call
			// RowHeightChanged during construction.
			Init(grd, -1);
			Init();
		}

		/// <summary>
		/// Close runs first so the owned cells, outline and font are released before the component
		/// itself is disposed.
		/// </summary>
		public void  Dispose()
		{
			Close();
			base.Dispose();
		}

		#endregion

		#region Methods ...

		/// <summary>
		/// Restores every row setting to its empty default and creates fresh height list, padding
		/// and cell collection objects; existing ones are replaced, not cleared.
		/// </summary>
		internal void Init()
		{
			vName				= null;
			vFont				= null;
			vVisibleCount		= 0;
			vEnabled			= eBoolean.None;
			vHeightList			= new SortedList();
			// Goes through the Height setter, so vGrid and vRow must already be set for the grid's
			// preferred height to apply.
			ResetHeight();
			vAutoHeight			= eHeightType.None;
			vFormatString		= null;
			vCellSpanId			= 0;
			vCursor				= Cursors.Default;
			vCellFrameDashStyle = eDashStyle.None;
			vOutlineDashStyle	= eDashStyle.None;
			vCellPadding		= new GridCellPadding(this);
			vCellGradientMode	= vFixedGradientMode = eGradientMode.None;
			// One chained assignment sets all ten listed colors to Color.Empty.
			vBackColorCell		= vForeColorCell = vBackColorFixed = vForeColorFixed = 
			vBackColorFocus		= vForeColorFocus = vBackColorHighlight = 
			vForeColorHighlight	= vOutlineColor		= vCellFrameColor	= 
			Color.Empty;
			vCellList			= new GridRowCellCollection(this);
			vImageAlignHorz		= vImageAlignVert	= eContentAlign.None;
			vStringAlignHorz	= vStringAlignVert	= eContentAlign.None;
			vStringTrimming		= StringTrimming.None;
		}

		internal void Init(Grid grd, int rw)
		{
			vGrid = grd;
			vRow  = rw;
		}

		/// <summary>
		/// The color resets go through their setters, which may request repaints; vGrid is cleared
		/// only at the end so those calls and the font reset still reach the grid.
		/// </summary>
		private void Close()
		{
			ResetBackColorCell();
			ResetForeColorCell();
			ResetBackColorFixed();
			ResetForeColorFixed();
			ResetBackColorHighlight();
			ResetForeColorHighlight();
			ResetBackColorFocus();
			ResetForeColorFocus();

			if (vControlDisplayInfo != null)
			{
				vControlDisplayInfo.Dispose();
				vControlDisplayInfo = null;
			}
			if (vControlEditInfo != null)
			{
				vControlEditInfo.Dispose();
				vControlEditInfo = null;
			}


			if (vOutline != null)
			{
				vOutline.Dispose();
				vOutline = null;
			}

			if (vCellList != null)
			{
				// Cells are disposed from the last to the first before the collection is cleared
				// and dropped; the Cells getter creates a new one on next use.
				for(int i=vCellList.Count;i>0;i--)
				{
					vCellList[i-1].Dispose();
				}
				vCellList.Clear();
				vCellList = null;
			}
			// The Font setter disposes the row's own font clone.
			ResetFont();
			if (vCellPadding != null)
			{
				vCellPadding = null;
			}

			vGrid = null;
		}

		#endregion

		#region ICompareable ...

		/// <summary>
		/// Example: a PixelPos of 120 compared with 100 gives 20, a positive result placing the row
		/// after that offset.
		/// </summary>
		public int CompareTo(object obj)
		{
			return vPixelPos - (int)obj;
		}

		#endregion

		#region Interne Eigenschaften und Methoden ...

		internal Grid _Grid
		{
			get	{ return vGrid; }
			set { vGrid = value; }
		}

		/// <summary>
		/// Recreated on demand, so reading Cells after Close returns a new empty collection.
		/// </summary>
		[Browsable(false)]
		internal GridRowCellCollection Cells
		{
			get
			{
				if (vCellList == null) vCellList = new GridRowCellCollection(this);
				return vCellList; 
			}
		}

		[Browsable(false)]
		internal int Index
		{
			get { return vRow;}
			set { vRow = value; }
		}

		internal int PixelPos
		{
			get	{	return vPixelPos; }
			set { vPixelPos = value; }
		}

		internal int VisibleRowNo
		{
			get { 	return vVisibleRowNo; }
			set { vVisibleRowNo = value; }
		}

		// Zeigt, wie viele Zellen selektiert sind
		internal int SelCellCount
		{
			get { 	return vSelCellCount; }
			set { vSelCellCount = value; }
		}

		/// <summary>
		/// Turn is resolved into a concrete mode and handled by one recursive call: Close when the
		/// row directly below is visible, Open otherwise, including for the last row, which has no
		/// row below. Open and Close act on the outline node for the focused column and pass
		/// whether Shift is held as the select flag. Any other mode throws ArgumentException.
		/// </summary>
		internal bool _HandleOutlineClick(eOutlineClickMode mode)
		{
			// Testen, ob die nächste Zeile sichtbar ist
			bool nextVisible = false;
			bool res		 = false;
			if (vRow < vGrid.Rows.Count-1) 
				nextVisible = vGrid.Rows[vRow+1].Visible;
			if (mode == eOutlineClickMode.Turn)
			{
				// Feststellen, welchen modus die Zeile hat
				mode = (nextVisible) ? eOutlineClickMode.Close : eOutlineClickMode.Open;
				res  = _HandleOutlineClick(mode);	
			}
			else 
			{
				// Alle anderen werden hier verarbeitet bzw. abgewickelt
				bool select = (Control.ModifierKeys & Keys.Shift) == Keys.Shift;
				// Uses the column of the grid's focus cell, not the column that was clicked.
				GridCol col = _Grid.Cols[_Grid.FocusCell.X];
				if (mode == eOutlineClickMode.Open)
				{
					res = Outline._OpenChild(col, select);
				}
				else if (mode == eOutlineClickMode.Close)
				{
					res = Outline._CloseChild(col, select);
				}
				else 
				{
					throw new ArgumentException();
				}
			}
			return res;
		}

		/// <summary>
		/// Toggles the outline by resolving Turn.
		/// </summary>
		internal void _HandleOutlineClick()
		{
			_HandleOutlineClick(eOutlineClickMode.Turn);
		}

		// Gibt die tatsächliche Art der Zeilenhöhe zurück
		// abhängig von *.AutoHeight und Grid.AutoHeight
		internal eHeightType _AutoHeight
		{
			get {
				if (AutoHeight != eHeightType.None) 
					return AutoHeight; 
				else if (_Grid != null) 
					return _Grid.AutoHeight; 
				else 
					return eHeightType.None;
			}
		}

		// Aktulisiert die automatische Zeilenhöhe
		internal void AutoHeightUpdate()
		{
			// Skipped while the grid is disposing or the row is unattached. A Graphics object is
			// created and disposed for each call.
			if ((vHeightList != null) && (_Grid != null) && (!_Grid.vDisposing))
			{
				Graphics grfx = _Grid.CreateGraphics();
				vHeightList.Clear();
				int h;
				int cnt;
				foreach (GridCol col in _Grid.Cols)
				{
					// Example: cell heights 16, 20 and 16 give the list {16: 2, 20: 1}, and the
					// row height becomes 20, the last key.
					h = col[vRow]._OptimizeHeight(grfx);
					if (!vHeightList.ContainsKey(h))
					{
						vHeightList.Add(h, 1);
					}
					else
					{
						cnt = (int)vHeightList[h];
						vHeightList[h] = cnt + 1;
					}
				}
				grfx.Dispose();
				// With no columns the list stays empty and the height is left unchanged; otherwise
				// setting Height may call RowHeightChanged.
				if (vHeightList.Count > 0)
					Height = (int)vHeightList.GetKey(vHeightList.Count-1);
			}
		}

		void iGridParent.AutoWidthHeightDiff(int diffX, int diffY)
		{
			// Runs only when the row's own AutoHeight is AutoHeight; a row that inherits the mode
			// from the grid is not adjusted here.
			if ((vAutoHeight == eHeightType.AutoHeight) && (vHeightList != null))
			{
				int h;
				int cnt;
				// Every stored height is shifted by diffY by removing and re-adding its key. A
				// positive shift walks from the tallest key down and a negative one from the
				// shortest up, so each shifted key lands back at the same index and never meets an
				// existing key that would make SortedList.Add throw. Example: {16: 2, 20: 1} with
				// diffY 4 moves 20 to 24 first, then 16 to 20, giving {20: 2, 24: 1}; walking
				// upward would have hit the existing key 20.
				if (diffY > 0)
				{
					for(int i=vHeightList.Count-1; i>=0; i--)
					{
						h = (int)vHeightList.GetKey(i);
						cnt = (int)vHeightList.GetByIndex(i);
						vHeightList.RemoveAt(i);
						vHeightList.Add(h + diffY, cnt);
					}
				}

				if (diffY < 0)
				{
					for(int i=0; i<vHeightList.Count; i++)
					{
						h = (int)vHeightList.GetKey(i);
						cnt = (int)vHeightList.GetByIndex(i);
						vHeightList.RemoveAt(i);
						vHeightList.Add(h + diffY, cnt);
					}
				}

				// In the example above the row height becomes 24 + 1 = 25.
				if (vHeightList.Count > 0)
					Height = (int)vHeightList.GetKey(vHeightList.Count-1)+1;
			}
		}

		/// <summary>
		/// Registers this row's font and format string as an export format entry and keeps the
		/// index the exporter returns.
		/// </summary>
		internal void ExportBiffCreateXF(GridExportBIFF biff)
		{
			GridExportGridXF xf = new GridExportGridXF();
			xf.vFont   = vFont;
			xf.vFormat = vFormatString;

			vTmpExportBiffXfIndex = biff.AddXF(xf);
		}

		/// <summary>
		/// Writes one fixed-length record: two UInt16 header values, then six UInt16 values and one
		/// UInt32, which is 12 + 4 = 16 bytes and matches the size written. Convert.ToUInt16 throws
		/// OverflowException when the row index or a range bound lies outside 0 to 65535, for
		/// example an index of -1.
		/// </summary>
		internal void ExportBiff(BinaryWriter stream, GridExportBIFF biff, Rectangle range)
		{
			/* ROW */ 
			stream.Write(Convert.ToUInt16(520)); // ID
			stream.Write(Convert.ToUInt16(16));  // Size
			stream.Write(Convert.ToUInt16(vRow));// Record-No
			stream.Write(Convert.ToUInt16(range.Left));
			stream.Write(Convert.ToUInt16(range.Right));
			stream.Write(Convert.ToUInt16(257));
			stream.Write(Convert.ToUInt16(0));
			stream.Write(Convert.ToUInt16(0));
			stream.Write(Convert.ToUInt32(983296));
		}
		/// <summary>
		/// Format index returned by AddXF in ExportBiffCreateXF.
		/// </summary>
		int vTmpExportBiffXfIndex;

		/// <summary>
		/// A style is added only when the row has a format string; row 3 is keyed "row3".
		/// </summary>
		internal void WriteXmlStyle(ArrayList lst)
		{
			if (vFormatString != null)
			{
				GridExportXmlStyle.AddStyle(lst, "row" + Index.ToString(), vFormatString);
			}
		}

		internal void ExportXML(FileStream stream, GridExportXML xml, Rectangle range)
		{
			string str = "";
			string crlf = System.Environment.NewLine;
			// Fixed rows reference the "bold" style ID.
			if (Fixed) 
			{
				str = "        <ss:Row ss:AutoFitHeight=\"1\" ss:StyleID=\"bold\">";
			}
			else 
			{
				str = "        <ss:Row ss:AutoFitHeight=\"1\">";
			}
			byte[] sb = System.Text.Encoding.UTF8.GetBytes(str + crlf);
			stream.Write(sb,0,sb.Length);

			// Writes cells from range.Left up to but not including range.Right; each index must be
			// a valid column or the indexer throws ArgumentException.
			for(int i=range.Left; i<range.Right; i++)
			{
				this[i].ExportXML(stream, xml, range);
			}

			// </Row>
			str = "        </ss:Row>" + crlf;
			sb = System.Text.Encoding.UTF8.GetBytes(str + crlf);
			stream.Write(sb,0,sb.Length);

		}

		#endregion

		#region Eigenschaften ...


		[Category("Behavior")]
			[DefaultValue(eHeightType.None)]
			[Description("Bestimmt den Typ der Spaltenbreite")]
			public eHeightType AutoHeight
		{
			get { return vAutoHeight; }
			set 
			{ 
				// Switching to AutoHeight recomputes the height at once; switching away keeps
				// whatever height the row has at that moment. The whole grid is repainted, not
				// just this row.
				if (vAutoHeight != value)
				{
					vAutoHeight = value; 
					if (vAutoHeight == eHeightType.AutoHeight)
					{
						AutoHeightUpdate();
					}
					// The grid is only repainted when the row is attached to one.
					if (vGrid != null) vGrid.Invalidate();
				}
			}
		}

		[DefaultValue(eDashStyle.None)]
			[Category("Appearance")]
			[Description("Bestimmt das Linienmuster, mit dem die Zellenrahmen der Zeile gezeichnet werden.")]
			public eDashStyle CellFrameDashStyle
		{
			get { return vCellFrameDashStyle; }
			set 
			{ 
				if (vCellFrameDashStyle != value)
				{
					vCellFrameDashStyle = value;
					Invalidate();
				}
			}
		}

		public void ResetCellFrameDashStyle()
		{
			CellFrameDashStyle = eDashStyle.None;
		}

		/// <summary>
		/// Created on first read with the grid attached at that moment, which is null for an
		/// unattached row.
		/// </summary>
		public GridCellBorderCollection CellBorderList
		{
			get
			{
				if (vCellBorderList == null) vCellBorderList = new GridCellBorderCollection(vGrid);
				return vCellBorderList;
			}
		}

		[Category("Appearance")]
			[Description("Bestimmt das Linienmuster, mit dem die Strukturlinien in der Zeile gezeichnet werden")]
			[DefaultValue(eDashStyle.None)]
			public eDashStyle OutlineDashStyle
		{
			get { return vOutlineDashStyle; }
			set 
			{ 
				if (vOutlineDashStyle != value)
				{  
					vOutlineDashStyle = value; 
					Invalidate();
				}
			}
		}

		public void ResetOutlineDashStyle()
		{
			OutlineDashStyle = eDashStyle.None;
		}

		[Category("Appearance")]
			[Description("Bestimmt die Richtung des Farbverlaufs der Zellen der Zeile.")]
			[DefaultValue(eGradientMode.None)]
			public eGradientMode CellGradientMode
		{
			get { return vCellGradientMode; }
			set 
			{
				if (value != vCellGradientMode)
				{
					vCellGradientMode = value;
					Invalidate();
				}
			}
		}


		public bool CellGradientRowMode
		{
			get { return vCellGradientRowMode; }
			set 
			{
				if (value != vCellGradientRowMode)
				{
					vCellGradientRowMode = value;
					Invalidate();
				}
			}
		}


		[DefaultValue(0)]
			[Description("Bestimmt, ob die Zellen der Zeile den Platz der nebenstehenden, leeren Zellen zur Darstellung nutzen")]
			[Category("Appearance")]
			public int	CellSpanId 
		{
			// Stored without a repaint, unlike the other appearance setters.
			get { return vCellSpanId; }
			set 
			{
				if (vCellSpanId != value)
				{
					vCellSpanId = value;
				}
			}
		}

		[DefaultValue(false)]
			[Description("Bestimmt, wie sich gezeichneter Text mit Nachbarzellen mit gleichen Inhalt verbinden.")]
			[Category("Appearance")]
			public bool	CellMerge  
		{
			get { return vCellMerge; }
			set 
			{
				if (value != vCellMerge)
				{
					vCellMerge = value;
					Invalidate();
				}
			}
		}

		[Category("Behavior")]
			[Browsable(true)]
			[Description("Bestimmt das Steuerelement für die grafische Anzeige der Zelleninhalte dieser Zeile.")]
			[TypeConverter(typeof(ExpandableObjectConverter))]
			[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
			public ControlDisplayInfo ControlDisplayInfo
		{
			// Created on first read; on later reads the current grid is assigned to it, so an info
			// object created before the row was attached still gets the grid.
			get 
			{ 
				if (vControlDisplayInfo == null) 
				{
					vControlDisplayInfo = new ControlDisplayInfo(vGrid);
				}
				else if (vGrid != null) 
				{
					vControlDisplayInfo.Grid = vGrid;
				}
				return vControlDisplayInfo;
			}
		}

		/// <summary>
		/// Persisted by the designer only when a control is actually set.
		/// </summary>
		internal bool ShouldSerializeControlDisplayInfo()
		{
			return ((vControlDisplayInfo != null) && (vControlDisplayInfo.Control != null));
		}

		[Category("Behavior")]
			[Browsable(true)]
			[Description("Bestimmt das Steuerelement für Eingaben der Zelleninhalte dieser Zeile.")]
			[TypeConverter(typeof(ExpandableObjectConverter))]
			[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
			public ControlEditInfo ControlEditInfo
		{
			get 
			{ 
				if (vControlEditInfo == null) 
				{
					vControlEditInfo = new ControlEditInfo(vGrid);
				}
				else if (vGrid != null) 
				{
					vControlEditInfo.Grid = vGrid;
				}
				return vControlEditInfo;
			}
		}

		/// <summary>
		/// Persisted by the designer only when a control is actually set.
		/// </summary>
		internal bool ShouldSerializeControlEditInfo()
		{
			return ((vControlEditInfo != null) && (vControlEditInfo.Control != null));
		}

		[Browsable(false)]
		public GridCell this[int colIndex]
		{
			get { 
				// The bound comes from the grid's column count, so this indexer needs an attached
				// grid; with vGrid null it throws NullReferenceException.
				if ((colIndex < 0) || (colIndex >= vGrid.Cols.Count))
					throw new System.ArgumentException();
				return Cells[colIndex]; 
			}
		}

		[Browsable(false)]
		public GridCell this[string colKey]
		{
			get { 
				return Cells[colKey]; 
			}
		}

		[Browsable(true)]
			[Category("Appearance")]
			[Description("Bestimmt den Cursor, der angezeigt wird, wenn sich der Mauszeiger über der Zeile befindet.")]
			public Cursor Cursor
		{
			get { return vCursor; }
			set
			{
				// The cursor belongs to the caller and is not disposed here. A null value sets the
				// cursor to Cursors.Default.
				if (vCursor != null)
				{
					vCursor = Cursors.Default;
				}
				if (value != null) vCursor = value; 
			}
		}

		public void ResetCursor()
		{
			Cursor = Cursors.Default;
		}

		/// <summary>
		/// Compares by reference with the shared Cursors.Default instance.
		/// </summary>
		internal bool ShouldSerializeCursor()
		{
			return vCursor != Cursors.Default;
		}

		[Browsable(true)]
			[Category("Appearance")]
			[Description("Ruft einen Wert ab, der angibt, ob die Zeile auf Benutzerinteraktionen reagieren kann, oder legt diesen fest.")]
			[DefaultValue(eBoolean.None)]
			public eBoolean Enabled
		{
			get { return vEnabled; }
			set
			{
				if (vEnabled != value)
				{
					vEnabled = value; 
					Invalidate();
				}
			}
		}

		[DefaultValue(false)]
			[Description("Bestimmt, ob die Zeile fixiert ist")]
			[Category("Appearance")]
			public bool Fixed
		{
			get { return vFixed; }
			set
			{
				// When set true, every row from 0 up to this one is fixed. Then consecutive fixed
				// rows directly below are unfixed, each through its own setter, until a row that
				// is not fixed is found. Example: with rows 0 to 3 fixed, unfixing row 1 also
				// unfixes rows 2 and 3, leaving only row 0 fixed.
				if (vFixed != value)
				{
					int i = Index + 1;
					vFixed = value;
					if (vGrid != null)
					{
						// ggf. vorhergehende Zeilen auch fixieren
						if (vFixed)
						{
							for(i=0;i<=Index;i++) 
								vGrid.Rows[i].Fixed = true;
						}
						// Zeilen unterhalb deaktivieren
						while (i < vGrid.Rows.Count)
						{
							if (vGrid.Rows[i].Fixed)
								vGrid.Rows[i++].Fixed = false;
							else
								break;
						}

						vGrid.RowHeightChanged(Index);

						// Evtl. Focus zurücksetzen
						Point pt = vGrid.FocusCell;
						// If the focus cell now lies inside the fixed rows, it moves to the first
						// non-fixed row in the same column, or to (-1, -1) when no non-fixed rows
						// remain.
						if (pt.Y < vGrid.FixedRowCount)
						{
							if (vGrid.Rows.Count - vGrid.FixedRowCount > 0)
								vGrid.SetFocusCell(new Point(vGrid.FocusCell.X, vGrid.FixedRowCount));
							else
								vGrid.SetFocusCell(new Point(-1, -1));
						}

						Invalidate();
					}
				}
			}
		}

		[Description("Bestimmt die Richtung des Farbverlaufs der Zellen der Zeile.")]
			[DefaultValue(eGradientMode.None)]
			[Category("Appearance")]
			public eGradientMode FixedGradientMode
		{
			get { return vFixedGradientMode; }
			set 
			{
				if (value != vFixedGradientMode)
				{
					vFixedGradientMode = value;
					Invalidate();
				}
			}
		}

		[DefaultValue(null)]
			[Description("Bestimmt die Schriftart der Zeile zur Anzeige von Text.")]
			[Category("Appearance")]
			public Font Font
		{
			get { return vFont; }
			// The old font is disposed and a clone of the new one is stored, so the row owns its
			// copy and the caller keeps the original. Null clears the font.
			set
			{
				if (vFont != null) 
				{
					vFont.Dispose();
					vFont = null;
				}

				if (value != null)
				{
					vFont = (Font)value.Clone();
				}

				// Uses the effective mode, so a row that inherits AutoHeight from the grid is also
				// re-measured.
				if (_AutoHeight == eHeightType.AutoHeight) 
				{
					AutoHeightUpdate();
				}

				Invalidate();
			}
		}

		public void ResetFont()
		{
			Font = null;
		}

		[DefaultValue(null)]
			[Category("Appearance")]
			[Description("Bestimmt das Format zur Anzeige der Werte der Zeile.")]
			public string FormatString
		{
			get { return vFormatString; }
			set 
			{
				if (value != vFormatString)
				{
					vFormatString = value;
					// Each cell's text is reset so that the new format is applied; the height is
					// re-measured only when the row's own AutoHeight is AutoHeight.
					foreach (GridCell c in vCellList) c.ResetText();
					if (AutoHeight == eHeightType.AutoHeight) 
					{
						AutoHeightUpdate();
					}
					Invalidate();
				}
			}
		}
		[Description("Bestimmt die Höhe der Zeile.")]
			[Category("Appearance")]
			[DefaultValue(16)]
			public int	Height
		{
			get 
			{ 
				// A hidden row reports 0 so that layout ignores it; vHeight keeps the real value.
				if (!Visible) return 0;
				return vHeight; 
			}
			set 
			{ 
				// The value is always stored, but the grid is notified only when it changed, the
				// row is attached and the row has an index.
				bool diff = ((vHeight != value) && (vGrid != null) && (vRow != -1));
				vHeight = value;

				if (diff)
				{
					vGrid.RowHeightChanged(Index);
					int colCnt = vGrid.Cols.Count;
					if (colCnt > 0)
					{
						int start = 0;
						int end;
						int wNet = vGrid.ClientRectangle.Width;
						// For a fixed row, the leading fixed columns are repainted as well.
						if (vFixed)
						{
							while((start < colCnt) && (vGrid.Cols[start].Fixed))
								vGrid.Cols[start++].Invalidate();
						}

						// Finds the columns at the horizontal scroll position and at that position
						// plus the client width, then repaints this row's cells in that range when
						// the grid uses CellSpan or the column uses CellMerge.
						start = vGrid.Cols.Search(vGrid.PositionX);
						end   = vGrid.Cols.Search(vGrid.PositionX + wNet);

						for(int i=start;i<=end;i++)
						{
							if (vGrid.CellSpan || vGrid.Cols[i].CellMerge)
								vGrid[i, vRow].Invalidate();
						}
					}



					Invalidate();
				}
			}
		}
		public void ResetHeight()
		{
			// 16 for an unattached row, otherwise the grid's PreferredRowHeight.
			Height = (vGrid == null) ? 16 : vGrid.PreferredRowHeight;
		}

		public bool ShouldSerializeHeight()
		{
			// Heights are persisted only when they differ from that default and the height is not
			// automatic. Because Height reads 0 for a hidden row, a hidden row with AutoHeight
			// None also returns true.
			if (vGrid == null)
				return (!Height.Equals(16) && (AutoHeight == eHeightType.None));
			else
				return (!Height.Equals(vGrid.PreferredRowHeight) && (AutoHeight == eHeightType.None));
		}

		[Category("Appearance")]
			[Browsable(true)]
			[Description("Bestimmt für die Zellen der Zeile die Abstände vom Zellenrahmen zum Inhalt.")]
			[TypeConverter(typeof(ExpandableObjectConverter))]
			[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
			public GridCellPadding CellPadding
		{
			get 	{ return vCellPadding; }
		}

		public virtual void ResetCellPadding() { CellPadding.Reset(); }

		public bool ShouldSerializeCellPadding()
		{
			return !CellPadding.IsDefault;
		}

		[Description("Bestimmt die horizontale Ausrichtung von Abbildungen in der Zeile.")]
			[DefaultValue(eContentAlign.None)]
			[Category("Appearance")]
			public eContentAlign ImageAlignHorz
		{
			get{ return vImageAlignHorz; }
			set 
			{  
				if (value != vImageAlignHorz)
				{
					vImageAlignHorz = value; 
					Invalidate();
				}
			}
		}
		[Description("Bestimmt die vertikale Ausrichtung von Abbildungen in der Zeile.")]
			[DefaultValue(eContentAlign.None)]
			[Category("Appearance")]
			public eContentAlign ImageAlignVert
		{
			get { return vImageAlignVert; }
			set 
			{ 
				if (value != vImageAlignVert)
				{
					vImageAlignVert = value; 
					Invalidate();
				}
			}
		}

		[Description("Der Name der Zeile")]
			[Category("Appearance")]
			[Browsable(false)]
			[DefaultValue(null)]
			public virtual string Name
		{
			// Outside design mode and without a site the stored name is used; otherwise the site's
			// name is used.
			get 
			{ 
				if ((DesignMode == false) && (Site == null))
					return vName; 
				else
					return Site.Name;
			}
			set
			{
				// The old name is captured first so that the grid's row collection can be told
				// both the old and the new name. When sited, vName takes the previous site name
				// and the site gets the new one.
				string nm = Name;
				if ((DesignMode == true) || (Site != null))
				{
					vName = Site.Name;
					Site.Name = value;
				}
				else
				{
					vName = value;
				}
				if (vGrid != null)
				{
					vGrid.Rows.NameChanged(this, nm, value);
				}
			}
		}
		[Browsable(false)]
			public GridOutlineRow Outline
		{
			get 
			{ 
				if (vOutline == null) 
					vOutline = new GridOutlineRow(this);
				return vOutline; 
			}
		}

		[Description("Bestimmt, ob die Spalte die Anzeige der Strukturknoten übernimmt.")]
			[DefaultValue(false)]
			[Category("Behavior")]
			public bool OutlineMode
		{
			get { return vOutlineMode; }
			set 
			{ 
				if (vOutlineMode != value)
				{ 
					vOutlineMode = value;
					if (AutoHeight == eHeightType.AutoHeight) 
					{
						AutoHeightUpdate();
					}
					Invalidate();
				}
			}
		}

		[Browsable(false)]
			public int Row
		{
			get{ return vRow; }
		}

		[Browsable(false)]
			[DefaultValue(false)]
			public bool	Selected
		{
			get 
			{ 
				// Example: 5 cells, 1 fixed column and 4 selected cells give 4 + 1 >= 5, so the
				// row counts as selected.
				if ((vGrid == null) || (DesignMode)) 
				{
					return false;
				}
				else
				{
					return (vSelCellCount + vGrid.FixedColCount >= Cells.Count);
				}
			}
			set 
			{ 
				// Sets Selected on every cell, fixed-column cells included; an unattached row
				// ignores the call.
				if (vGrid != null)
				{
					foreach (GridCell c in this.Cells) c.Selected = value;
					Invalidate();
				}
			}
		}

		[Description("Bestimmt die horizontale Ausrichtung von Text in der Zeile.")]
			[DefaultValue(eContentAlign.None)]
			[Category("Appearance")]
			public eContentAlign StringAlignHorz
		{
			get{ return vStringAlignHorz; }
			set 
			{  
				if (value != vStringAlignHorz)
				{
					vStringAlignHorz = value; 
					Invalidate();
				}
			}
		}
		[Description("Bestimmt die vertikale Ausrichtung von Text in der Zeile.")]
			[DefaultValue(eContentAlign.None)]
			[Category("Appearance")]
			public eContentAlign StringAlignVert
		{
			get { return vStringAlignVert; }
			set 
			{ 
				if (value != vStringAlignVert)
				{
					vStringAlignVert = value; 
					Invalidate();
				}
			}
		}

		[Description("Bestimmt, wie gezeichneter Text verkürzt wird, wenn er über die Ränder der Zelle hinausreicht.")]
			[DefaultValue(StringTrimming.None)]
			[Category("Appearance")]
			public StringTrimming StringTrimming
		{
			get { return vStringTrimming; }
			set 
			{ 
				if (vStringTrimming != value)
				{
					vStringTrimming = value; 
					Invalidate();
				}
			}
		}


		[Browsable(false)]
			[DefaultValue(null)]
			public object Tag
		{
			get { return vTag; }
			set { vTag = value; }
		}

		[Description("Bestimmt den Text für die ToolTip-Anzeige der Zeile.")]
			[Category("Appearance")]
			[DefaultValue(null)]
			public string ToolTipText
		{
			get { return vToolTipText; }
			set 
			{ 
				vToolTipText = value;
			}
		}

		[Description("Bestimmt die Sichtbarkeit der Zeile.")]
			[Category("Behavior")]
			[DefaultValue(true)]
			public bool Visible
		{
			get { return (vVisibleCount == 0); }
			set 
			{ 
				// Has no effect on an unattached row. Because hiding is counted, two Visible =
				// false calls need two Visible = true calls before the row shows again.
				if (vGrid != null)
				{
					int oldHeight = Height;
					if (value)
						vVisibleCount--;
					else
						vVisibleCount++;

					if (vVisibleCount < 0) vVisibleCount = 0;

					// Höhe bei Änderung des Sichtbar-Status korregieren
					if (oldHeight != Height)
					{
						vGrid.RowHeightChanged(Index);
					}
				}
			}
		}

		#endregion

		#region Methoden...
		/// <summary>
		/// Re-places this row among the non-fixed rows according to the columns' sort priorities.
		/// </summary>
		public int Sort()
		{
			int startIndex = vGrid.FixedRowCount;
			int cnt		   = vGrid.Rows.Count;
			int res;
			int index;
			int[] p = new int[vGrid.Cols.Count];
			GridSortComparer comp = new GridSortComparer();
			// p[priority] holds the column index for each priority; a SortPriority of the column
			// count or above throws IndexOutOfRangeException.
			foreach (GridCol col in vGrid.Cols)
			{
				if (col.SortPriority > -1)
					p[col.SortPriority] = col.Index;
			}

			GridRow row;
			
			// Scans the non-fixed rows from the top and moves this row to the first row that
			// compares greater than it; if no row does, the row stays where it is. The return
			// value is Index read after the move.
			for(index=startIndex;index < cnt;index++)
			{
				row  = vGrid.Rows[index];
				res  = comp.PerformCompare(row, this, p);
				if (res > 0)
				{
					vGrid.Rows.Move(Index, index);
					vGrid.Invalidate();
					break;
				}
			}
			return Index;
		}
		
		/// <summary>
		/// Repaints only this row, and does nothing when the row is unattached or the grid is
		/// disposing.
		/// </summary>
		public void Invalidate()
		{
			if ((vGrid != null) && (!vGrid.vDisposing))
			{
				vGrid._InvalidateRow(vRow);
			}
		}
		#endregion

		#region Color ...
		/// <summary>
		/// Every color below follows the same pattern: the setter repaints only on change, Reset
		/// sets Color.Empty, and ShouldSerialize returns true only when the color is not
		/// Color.Empty.
		/// </summary>
		[Category("Color")]
			[Description("Bestimmt die Hintergrundfarbe der Zeile.")]
			public Color BackColorCell
		{
			get { return vBackColorCell; }
			set
			{
				if (value != vBackColorCell)
				{
					vBackColorCell = value;
					Invalidate();
				}
			}
		}

		public void ResetBackColorCell()
		{
			BackColorCell = Color.Empty;
		}
		internal bool ShouldSerializeBackColorCell()
		{
			return !BackColorCell.Equals(Color.Empty);
		}


		[Description("Bestimmt die zweite Hintergrundfarbe der Zellen für den Farbverlauf.")]
			[Category("Color")]
			public Color BackColorCellGradient
		{
			get { return vBackColorCellGradient; }
			set 
			{ 
				if (value != vBackColorCellGradient)
				{
					vBackColorCellGradient = value; 
					Invalidate();
				}
			}
		}

		public void ResetBackColorCellGradient()
		{
			BackColorCellGradient = Color.Empty;
		}
		/// <summary>
		/// Unlike most of the color serializers this one is public, so code outside the assembly
		/// can call it.
		/// </summary>
		public bool ShouldSerializeBackColorCellGradient()
		{
			return !BackColorCellGradient.Equals(Color.Empty);
		}

		[Category("Color")]
			[Description("Bestimmt die Vordergrundfarbe (Textfarbe) der Zeile.")]
			public Color ForeColorCell
		{
			get { return vForeColorCell; }
			set
			{
				if (value != vForeColorCell)
				{
					vForeColorCell = value;
					Invalidate();
				}
			}
		}

		public void ResetForeColorCell()
		{
			ForeColorCell = Color.Empty;
		}

		internal bool ShouldSerializeForeColorCell()
		{
			return !ForeColorCell.Equals(Color.Empty);
		}

		[Description("Bestimmt die Hintergrundfarbe der fixierten Zeilen.")]
			[Category("Color")]
			public Color BackColorFixed
		{
			get { return vBackColorFixed; }
			set
			{
				if (value != vBackColorFixed)
				{
					vBackColorFixed = value;
					Invalidate();
				}
			}
		}

		public void ResetBackColorFixed()
		{
			BackColorFixed = Color.Empty;
		}
		internal bool ShouldSerializeBackColorFixed()
		{
			return !BackColorFixed.Equals(Color.Empty);
		}

		[Description("Bestimmt die zweite Hintergrundfarbe der fixierten Zellen für den Farbverlauf.")]
			[Category("Color")]
			public Color BackColorFixedGradient
		{
			get { return vBackColorFixedGradient; }
			set 
			{ 
				if (value != vBackColorFixedGradient)
				{
					vBackColorFixedGradient = value; 
					Invalidate();
				}
			}
		}

		public void ResetBackColorFixedGradient()
		{
			BackColorFixedGradient = Color.Empty;
		}
		public bool ShouldSerializeBackColorFixedGradient()
		{
			return !BackColorFixedGradient.Equals(Color.Empty);
		}

		[Category("Color")]
			[Description("Bestimmt die Vordergrundfarbe (Textfarbe) der fixierten Zeilen.")]
			public Color ForeColorFixed
		{
			get { return vForeColorFixed; }
			set
			{
				if (value != vForeColorFixed)
				{
					vForeColorFixed = value;
					Invalidate();
				}
			}
		}

		public void ResetForeColorFixed()
		{
			ForeColorFixed = Color.Empty;
		}

		internal bool ShouldSerializeForeColorFixed()
		{
			return !ForeColorFixed.Equals(Color.Empty);
		}

		[Description("Bestimmt die Hintergrundgrundfarbe der fokusierten Zelle.")]
			[Category("Color")]
			public Color BackColorFocus
		{
			get { return vBackColorFocus; }
			set
			{
				if (value != vBackColorFocus)
				{
					vBackColorFocus = value;
					Invalidate();
				}
			}
		}

		public void ResetBackColorFocus()
		{
			BackColorFocus = Color.Empty;
		}

		internal bool ShouldSerializeBackColorFocus()
		{
			return !BackColorFocus.Equals(Color.Empty);
		}

		[Description("Bestimmt die Vordergrundgrundfarbe (Textfarbe) der fokusierten Zelle.")]
			[Category("Color")]
			public Color ForeColorFocus
		{
			get { return vForeColorFocus; }
			set
			{
				if (value != vForeColorFocus)
				{
					vForeColorFocus = value;
					Invalidate();
				}
			}
		}

		public void ResetForeColorFocus()
		{
			ForeColorFocus = Color.Empty;
		}

		internal bool ShouldSerializeForeColorFocus()
		{
			return !ForeColorFocus.Equals(Color.Empty);
		}

		[Category("Color")]
			[Description("Bestimmt die Hintergrundgrundfarbe der Zelle in der Zeile unter dem Mauszeiger.")]
			public Color BackColorHover
		{
			get { return vBackColorHover; }
			set
			{
				if (value != vBackColorHover)
				{
					vBackColorHover = value;
					Invalidate();
				}
			}
		}

		public void ResetBackColorHover()
		{
			BackColorHover = Color.Empty;
		}

		public bool ShouldSerializeBackColorHover()
		{
			return vBackColorHover != Color.Empty;
		}

		[Category("Color")]
			[Description("Bestimmt die Vordergrundgrundfarbe (Textfarbe) der Zelle unter dem Mauszeiger.")]
			public Color ForeColorHover
		{
			get { return vForeColorHover; }
			set
			{
				if (value != vForeColorHover)
				{
					vForeColorHover = value;
					Invalidate();
				}
			}
		}

		public void ResetForeColorHover()
		{
			ForeColorHover = Color.Empty;
		}

		public bool ShouldSerializeForeColorHover()
		{
			return vForeColorHover != Color.Empty;
		}

		[Description("Bestimmt die Hintergrundgrundfarbe der markierten Zeile.")]
			[Category("Color")]
			public Color BackColorHighlight
		{
			get { return vBackColorHighlight; }
			set
			{
				if (value != vBackColorHighlight)
				{
					vBackColorHighlight = value;
					Invalidate();
				}
			}
		}

		public void ResetBackColorHighlight()
		{
			BackColorHighlight = Color.Empty;
		}

		internal bool ShouldSerializeBackColorHighlight()
		{
			return !BackColorHighlight.Equals(Color.Empty);
		}

		[Description("Bestimmt die Vordergrundgrundfarbe (Textfarbe) der markierten Zeile.")]
			[Category("Color")]
			public Color ForeColorHighlight
		{
			get { return vForeColorHighlight; }
			set
			{
				if (value != vForeColorHighlight)
				{
					vForeColorHighlight = value;
					Invalidate();
				}
			}
		}

		public void ResetForeColorHighlight()
		{
			ForeColorHighlight = Color.Empty;
		}

		internal bool ShouldSerializeForeColorHighlight()
		{
			return !ForeColorHighlight.Equals(Color.Empty);
		}

		[Category("Color")]
			[Description("Bestimmt die Farbe der Linien für die Strukturansicht in der Zeile")]
			public Color OutlineColor
		{
			get { return vOutlineColor; }
			set
			{
				if (value != vOutlineColor)
				{
					vOutlineColor  = value;
					Invalidate();
				}
			}
		}

		public void ResetOutlineColor()
		{
			OutlineColor = Color.Empty;
		}

		internal bool ShouldSerializeOutlineColor()
		{
			return !OutlineColor.Equals(Color.Empty);
		}

		[Description("Bestimmt die Farbe der Rahmen für die Zellen der Zeile")]
			[Category("Color")]
			public Color CellFrameColor
		{
			get { return vCellFrameColor; }
			set
			{
				if (value != vCellFrameColor)
				{
					vCellFrameColor  = value;
					Invalidate();
				}
			}
		}

		public void ResetCellFrameColor()
		{
			CellFrameColor = Color.Empty;
		}

		internal bool ShouldSerializeCellFrameColor()
		{
			return !CellFrameColor.Equals(Color.Empty);
		}

		#endregion
	}
	#endregion
}
