/*
 * Models one column of a Grid. It holds the column's appearance settings, such as colours, fonts,
 * alignment and borders, and its behaviour settings, such as width, visibility, fixing, sorting
 * and outline display. It also acts on the cells that share its column index. Most setters store
 * the value and then tell the owning grid through Invalidate, ColWidthChanged or CellSpanChange,
 * so a change made through the API repaints itself. The column is attached through Init(grd, cl)
 * or the _Grid/Index properties, and every grid-dependent member reads vGrid and vCol from there.
 * Auto width builds a count of the measured widths of visible cells in vWidthList and uses the
 * largest; sorting, searching, outline clicks and XML/BIFF export all read this column's cells out
 * of vGrid.Rows.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Collections;
using System.IO;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Drawing.Text;
using System.Runtime.CompilerServices;

namespace dalneVia
{
	/// <summary>
	/// Implements IComparable against a bare pixel position rather than another column, and
	/// iGridParent so the grid can push width deltas back into the auto-width data.
	/// </summary>
	[Serializable]
	[DesignTimeVisible(false)]
	public class GridCol : Component, IComparable, iGridParent
	{
		#region " Felder "
		
		/// <summary>
		/// Colours use Color.Empty to mean "not set for this column"; the matching ShouldSerialize
		/// methods persist only non-empty values and each Reset method puts Color.Empty back.
		/// </summary>
		private Color vBackColorCell;
		
		private Color vForeColorCell;
		
		private Color vBackColorCellGradient;
		
		private Color vBackColorFixed;
		
		private Color vForeColorFixed;
		
		private Color vBackColorFixedGradient;
		
		private Color vBackColorFocus;
		
		private Color vForeColorFocus;
		
		private Color vBackColorHover;
		
		private Color vForeColorHover;
		
		private Color vBackColorHighlight;
		
		private Color vForeColorHighlight;
		
		private Color vOutlineColor;
		
		private Color vCellFrameColor;
		
		/// <summary>
		/// Holds the XF index that ExportBiffCreateXF got from the BIFF exporter, so that later
		/// export steps for this column can refer to that format record.
		/// </summary>
		private int vTmpExportBiffXfIndex;
		
		/// <summary>
		/// Owning grid; null while the column is detached, and most members check it before
		/// touching rows, cells or repainting.
		/// </summary>
		internal Grid vGrid;
		
		// beinhaltet die sichtbare Nummer der Spalte
		private int vVisibleColNo;
		
		// beinhaltet die Anzahl der selektierten Zellen
		internal int vSelCellCount;
		
		// beinhaltet die Anzahl der Sichtbarkeitsdefinitionen der Spalte
		internal int vVisibleCount;
		
		// Liste der Breiten der Zellen für FitWidth
		internal System.Collections.SortedList vWidthList;
		// enthält, ob die Spalte besondere Optimierungsaktionen durchführen soll
		private dalneVia.eWidthType vAutoWidth;
		// enthält, ob die Zellen der Spalte ihren Inhalt über einen Zeilenzähler bestimmen
		private bool vAutoNumber;
		// enthält verschiedene Randeinstellungen für die Zelle
		internal GridCellBorderCollection vCellBorderList;
		// beinhaltet die Farbmodusdefinition des Hintergrundes der Zellen für den generischen Zellel-Renderer
		private dalneVia.eGradientMode vCellGradientMode;
		// enthält die Strichelung der Rahmenlinien der Zellen
		private eDashStyle vCellFrameDashStyle;
		// beinhaltet, ob die Zellen den Platz der Nachbarzellen mit nutzen
		private int vCellSpanId;
		// beinhaltet, ob die Zelle mit der nebenstehenden Zelle verbunden werden soll
		private bool vCellMerge;
		// beinhaltet den Spaltenindex dieses Objektes
		private int vCol;
		// beinhaltet Informationen für die Anzeigeoberfläche im Modus ControlDisplay
		internal ControlDisplayInfo vControlDisplayInfo;
		// beinhaltet Informationen für die Anzeigeoberfläche im Modus ControlEdit
		internal ControlEditInfo vControlEditInfo;
		// beinhaltet den Cursor der bei Berührung der Zelle mit dem Mauszeiger angezeigt wird
		private Cursor vCursor;
		// beinhaltet, ob die Spalte auf Benutzerinteraktionen reagiert
		private eBoolean vEnabled;
		// beinhaltet, ob die Spalte fixiert ist
		private bool vFixed;
		// beinhaltet die Farbmodusdefinition des Hintergrundes der fixierten Zellen für den generischen Zellel-Renderer
		private dalneVia.eGradientMode vFixedGradientMode;
		// beinhaltet das Schriftobjekt für die Spalte
		private Font vFont;
		// beinhlatet die Konvertierungsinformationen für die Zellendaten
		private string vFormatString;
		// beinhaltet die Margin der Zelle
		internal GridCellPadding vCellPadding;
		// beinhaltet die Ausrichtung einer Abbildung in der Zelle
		private dalneVia.eContentAlign vImageAlignHorz;
		// beinhaltet die Ausrichtung einer Abbildung in der Zelle
		private dalneVia.eContentAlign vImageAlignVert;
		// beinhaltet den Namen der Spalte
		private string vName;
		// Informationen zur Outline-Anzeige
		private GridOutlineCol vOutline;
		// enthält die Anzeigeart der nebenstehenden Zellen (mit Outline)
		private bool vOutlineMode;
		// enthält die Strichelung der Linien für die Outline-Zeichnung
		private eDashStyle vOutlineDashStyle;
		// beinhaltet die Pixel-Position der Spalte
		private int vPixelPos;
		// beinhaltet das Sortierkriterium des Inhalts der Spalte
		private dalneVia.eSortDirection vSortDirection;
		// beinhaltet die Priorität des Sortierkriteriums des Inhalts der Spalte
		private int vSortPriority;
		// beinhaltet ToolTip-Information für sortierte Spalten
		internal string vSortTip;
		// beinhaltet die horizontale Textausrichtung in der Zelle
		private dalneVia.eContentAlign vStringAlignHorz;
		// beinhaltet die vertikale Textausrichtung in der Zelle
		private dalneVia.eContentAlign vStringAlignVert;
		// beinhaltet wie gezeichneter Text verkürzt wird, wenn er über die Ränder der Zelle hinausreicht.
		private StringTrimming vStringTrimming;
		// beinhaltet zusätzliche eigene Informationen
		private object vTag;
		// bein  haltet den Text für die ToolTip-Anzeige der Spalte
		private string vToolTipText;
		// beinhaltet die Breite der Spalte
		private int vWidth;
		// beinhaltet die prozentuale Breite zur Gesamtbreite
		private float vWidthPercent;
		
		#endregion
		
		#region " Eigenschaften und Methoden "
		/// <summary>
		/// A column built without a grid gets the fallback width of 80 from ResetWidth, because
		/// vGrid is still null when Init runs.
		/// </summary>
		public GridCol()
		{
			// Initialisieren von Objektvariablen
			Init();
		}
		
		internal GridCol(Grid grd)
		{
			// The grid is set before Init so that ResetWidth inside Init takes the grid's
			// PreferredColWidth; index -1 keeps the Width setter from redrawing a column that is
			// not yet placed.
			Init(grd, -1);
			
			// Initialisieren von Objektvariablen
			Init();
		}
		
		/// <summary>
		/// Component.Dispose() is not virtual, so this method hides it, and Close runs only when
		/// Dispose is called through a GridCol-typed reference.
		/// </summary>
		public void Dispose()
		{
			Close();
			base.Dispose();
		}
		
		/// <summary>
		/// Puts settings back to their "inherit/unset" state: null name, font and format, Empty
		/// colours, None alignments and no sort (priority -1).
		/// </summary>
		internal void Init()
		{
			vName = null;
			vFont = null;
			vFormatString = null;
			
			vVisibleCount = 0;
			vEnabled = eBoolean.None;
			// A fresh, empty width list; AutoWidthUpdate and AutoWidthHeightDiff treat a null list
			// as "nothing to do".
			vWidthList = new System.Collections.SortedList();
			
			// Runs through the Width setter. On an attached column with index -1 this only stores
			// the value and does not redraw.
			ResetWidth();
			
			vAutoWidth = dalneVia.eWidthType.None;
			
			vCellSpanId = 0;
			
			vCellFrameDashStyle = eDashStyle.None;
			
			vOutlineDashStyle = eDashStyle.None;
			
			vCellPadding = new GridCellPadding(this);
			// Both gradient modes start at -1 cast to the enum, not at the None named in their
			// DefaultValue attributes.
			vFixedGradientMode = vCellGradientMode = (eGradientMode)(-1);
			
			// The cell and fixed gradient colours and the hover colours are not listed here and
			// keep their struct default, which compares equal to Color.Empty.
			vBackColorCell = vForeColorCell = vBackColorFixed = vForeColorFixed = vBackColorFocus = vForeColorFocus = vBackColorHighlight = vForeColorHighlight = vOutlineColor = vCellFrameColor = Color.Empty;
			
			vImageAlignHorz = vImageAlignVert = vStringAlignHorz = vStringAlignVert = eContentAlign.None;
			
			vStringTrimming = StringTrimming.None;
			
			vSortDirection = eSortDirection.None;
			// -1 means "not part of the sort"; SetSortData and the Selected logic rely on
			// priorities above -1 marking sorted columns.
			vSortPriority = -1;
			
			vCursor = Cursors.Default;
			
		}
		/// <summary>
		/// Links the column to its grid and its position in Cols. Index and Column both return the
		/// vCol set here.
		/// </summary>
		internal void Init(Grid grd, int cl)
		{
			vGrid = grd;
			vCol = cl;
		}
		
		/// <summary>
		/// Releases the objects the column owns and puts its colours and font back to their
		/// defaults, then detaches from the grid last, so that the reset setters can still reach
		/// vGrid for repainting.
		/// </summary>
		private void Close()
		{
			if (vControlDisplayInfo != null)
			{
				vControlDisplayInfo.Dispose();
				vControlDisplayInfo = null;
			}
			// The width list is nulled before ResetFont, so the Font setter's call to
			// AutoWidthUpdate finds no list and skips measuring rows during teardown.
			if (vWidthList != null)
			{
				vWidthList.Clear();
				vWidthList = null;
			}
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
			// The Font setter disposes the cloned font this column owns.
			ResetFont();
			if (vCellPadding != null)
			{
				vCellPadding = null;
			}
			
			vGrid = null;
		}
		
		/// <summary>
		/// Expects a boxed int pixel position, not another GridCol, and casting any other type
		/// throws InvalidCastException. The result is negative, zero or positive as this column
		/// starts before, at or after that pixel; for example, vPixelPos 120 against 100 gives 20.
		/// </summary>
		public int CompareTo(object obj)
		{
			return vPixelPos - (System.Int32) obj;
		}
		
		internal Grid _Grid
		{
			get
			{
				return vGrid;
			}
			set
			{
				vGrid = value;
			}
		}
		
		internal int Index
		{
			get
			{
				return vCol;
			}
			set
			{
				vCol = value;
			}
		}
		
		internal int PixelPos
		{
			get
			{
				return vPixelPos;
			}
			set
			{
				vPixelPos = value;
			}
		}
		
		internal int VisibleColNo
		{
			get
			{
				return vVisibleColNo;
			}
			set
			{
				vVisibleColNo = value;
			}
		}
		
		internal int SelCellCount
		{
			get
			{
				return vSelCellCount;
			}
			set
			{
				vSelCellCount = value;
			}
		}
		
		/// <summary>
		/// Opens or closes child rows of the focused row through Outline and returns the result of
		/// that call. Turn is resolved into Open or Close first, and the method then calls itself
		/// once with that mode.
		/// </summary>
		internal bool _HandleOutlineClick(eOutlineClickMode mode)
		{
			bool vHandleOutlineClick = false;
			bool nextCellVis = false;
			// nächste Spalte, für die Anzeige des parent-Symbols
			if (vCol < vGrid.Cols.Count - 1)
			{
				// The visibility of the next column decides the Turn direction. For the last
				// column nextCellVis stays false, so Turn always resolves to Open there.
				nextCellVis = vGrid.Cols[vCol + 1].Visible;
			}
			if (mode == eOutlineClickMode.Turn)
			{
				// standardmaessig kann der anzuzeigende Zustand auf Close gesetzt werden, wenn
				// ein Wechsel der Anzeige nach einem Eventaufruf nicht gewünscht ist (Grid-Event)
				mode = nextCellVis ? eOutlineClickMode.Close : eOutlineClickMode.Open;
				vHandleOutlineClick = _HandleOutlineClick(mode);
			}
			else
			{
				// Shift-Key beachten
				bool shiftDown = (System.Windows.Forms.Control.ModifierKeys & System.Windows.Forms.Keys.Shift) == Keys.Shift;
				
				// The rows acted on come from the grid's focus cell, not from the clicked cell.
				// Holding Shift is passed on to the open/close calls.
				GridRow fromRow = _Grid.Rows[_Grid.FocusCell.Y];
				// Event absetzen
				if (mode == eOutlineClickMode.Open)
				{
					vHandleOutlineClick = Outline._OpenChild(fromRow, shiftDown);
				}
				else if (mode == eOutlineClickMode.Close)
				{
					vHandleOutlineClick = Outline._CloseChild(fromRow, shiftDown);
				}
				else
				{
					// hier dürfen wir gar nicht hinkommen
					throw new System.ArgumentException();
				}
			}
			return vHandleOutlineClick;
		}
		
		internal void _HandleOutlineClick()
		{
			_HandleOutlineClick(eOutlineClickMode.Turn);
		}
		
		/// <summary>
		/// Effective auto-width mode: the column's own setting wins unless it is None, in which
		/// case the grid's setting applies, and None is returned when there is no grid.
		/// </summary>
		internal dalneVia.eWidthType _AutoWidth
		{
			get
			{
				if (AutoWidth != eWidthType.None)
				{
					return AutoWidth;
				}
				if (_Grid != null)
				{
					return _Grid.AutoWidth;
				}
				return eWidthType.None;
			}
		}
		
		/// <summary>
		/// Measures every visible row's cell in this column and records how many cells have each
		/// width. The column width then becomes the largest width found. For example, measured
		/// widths 40, 55 and 40 give {40:2, 55:1} and Width 55.
		/// </summary>
		internal void AutoWidthUpdate()
		{
			if (vWidthList != null && _Grid != null && !_Grid.vDisposing)
			{
				// One Graphics object is created for the whole measurement pass and disposed after
				// the loop.
				System.Drawing.Graphics graph = _Grid.CreateGraphics();
				vWidthList.Clear();
				int width;
				foreach (GridRow row in _Grid.Rows)
				{
					if (row.Visible)
					{
						width = row[vCol]._OptimizeWidth(graph);
						if (!vWidthList.ContainsKey(width))
						{
							vWidthList.Add(width, 1);
						}
						else
						{
							int tmpWidthCount = (System.Int32) vWidthList[width];
							vWidthList[width] = tmpWidthCount + 1;
						}
					}
				}
				graph.Dispose();
				// The SortedList keeps keys in ascending order, so the last key is the widest
				// cell. With no visible rows the width is left unchanged.
				if (vWidthList.Count > 0)
				{
					Width = (System.Int32) vWidthList.GetKey(vWidthList.Count - 1);
				}
			}
		}
		
		/// <summary>
		/// Shifts every recorded width by diffX and then sets the width to the largest shifted
		/// width plus one. This only happens while the column's own mode is AutoWidth; diffY is not
		/// used.
		/// </summary>
		void iGridParent.AutoWidthHeightDiff(int diffX, int diffY)
		{
			if (vAutoWidth == eWidthType.AutoWidth && vWidthList != null)
			{
				int key, value;
				// Growing widths are rewritten from the largest key down, so a new key never meets
				// an old key that has not been shifted yet. For example, keys 50 and 70 with diffX
				// 20 become 90 and then 70; in ascending order, Add(70) would throw because 70
				// still exists.
				if (diffX > 0)
				{
					for (int i = vWidthList.Count - 1; i >= 0; i--)
					{
						key = (System.Int32) vWidthList.GetKey(i);
						value = (System.Int32) vWidthList.GetByIndex(i);
						vWidthList.RemoveAt(i);
						vWidthList.Add(key + diffX, value);
					}
				}
				// Shrinking goes from the smallest key up, for the same reason: each shifted key
				// lands back at index i, so the loop index stays valid after RemoveAt and Add.
				if (diffX < 0)
				{
					for (int i = 0; i < vWidthList.Count; i++)
					{
						key = (System.Int32) vWidthList.GetKey(i);
						value = (System.Int32) vWidthList.GetByIndex(i);
						vWidthList.RemoveAt(i);
						vWidthList.Add(key + diffX, value);
					}
				}
				if (vWidthList.Count > 0)
				{
					Width = (System.Int32) vWidthList.GetKey(vWidthList.Count - 1) + 1;
				}
			}
		}
		
		
		/// <summary>
		/// Registers this column's font and format string as an XF record with the BIFF exporter
		/// and keeps the returned index.
		/// </summary>
		internal void ExportBiffCreateXF(GridExportBIFF biff)
		{
			GridExportGridXF xf = new GridExportGridXF();
			
			xf.vFont = vFont;
			xf.vFormat = vFormatString;
			
			vTmpExportBiffXfIndex = biff.AddXF(xf);
		}
		
		internal void ExportBiff(System.IO.FileStream stream, GridExportBIFF biff, System.Drawing.Rectangle range)
		{
		}
		
		/// <summary>
		/// Adds a style named "col" plus the column index when a format string is set; ExportXML
		/// refers to the same name in its StyleID attribute.
		/// </summary>
		internal void WriteXmlStyle(System.Collections.ArrayList lst)
		{
			if (vFormatString != null)
			{
				GridExportXmlStyle.AddStyle(lst, ("col" + Index.ToString()), vFormatString);
			}
		}
		
		/// <summary>
		/// Writes one SpreadsheetML Column element as UTF-8 straight to the stream. The width is
		/// always written as 160, and StyleID is added only for a non-empty format string.
		/// </summary>
		internal void ExportXML(System.IO.FileStream stream, GridExportXML xml, System.Drawing.Rectangle range)
		{
			string outString = "";
			string formatName = "col" + Index.ToString();
			
			outString = "        <ss:Column ss:Width=\"160\"";
			if (vFormatString != null && vFormatString != "")
			{
				outString = outString + " ss:StyleID=\"" + formatName + "\"";
			}
			
			outString = outString + "/>" + System.Environment.NewLine;
			
			byte[] buffer = System.Text.Encoding.UTF8.GetBytes(outString);
			stream.Write(buffer, 0, buffer.Length);
		}
		
		public void Sort(eSortDirection dir)
		{
			Sort(dir, null);
		}
		
		/// <summary>
		/// The grid first updates its sort bookkeeping for this column and direction, and the rows
		/// are reordered afterwards.
		/// </summary>
		public void Sort(eSortDirection dir, System.Collections.IComparer cmparer)
		{
			_Grid.SortUpdate(this, dir);
			DoSort(dir, cmparer);
		}
		
		/// <summary>
		/// Sorts only the rows below the fixed header rows, starting at FixedRowCount, by this
		/// column's cells. With no comparer, GridSortComparer is used.
		/// </summary>
		internal void DoSort(eSortDirection dir, System.Collections.IComparer cmparer)
		{
			int fixCount = vGrid.FixedRowCount;
			
			GridSortEntry entry = new GridSortEntry(null);
			if (cmparer == null)
			{
				cmparer = new GridSortComparer();
			}
			// Only the comparer sorts here; the direction is applied afterwards by DrawSort, which
			// takes fixCount by reference.
			entry.SortByColumn(vGrid, vCol, fixCount, 0, cmparer, false);
			entry.DrawSort(vGrid, ref fixCount, dir);
			//*** Gesamte Tabelle invalidieren
			vGrid.RowHeightChanged(0);
			vGrid.Invalidate();
		}
		
		/// <summary>
		/// Stores this column's sort direction and priority, then builds one shared tooltip that
		/// lists the sorted columns' header texts in priority order. It gives that tooltip to every
		/// sorted column and clears it on the others.
		/// </summary>
		internal void SetSortData(int pri, eSortDirection dir)
		{
			// Slot p holds the index + 1 of the column with priority p, so 0 marks an empty slot.
			// A priority of Cols.Count or more would overflow this array, and when two columns
			// share a priority, the later one overwrites the earlier.
			int[] tmpCols = new int[_Grid.Cols.Count];
			
			string tmpToolTip = "";
			
			vSortDirection = dir;
			vSortPriority = pri;
			
			foreach (GridCol tmpCol in _Grid.Cols)
			{
				if (tmpCol.SortPriority > -1)
				{
					tmpCols[tmpCol.SortPriority] = tmpCol.Index + 1;
				}
			}
			
			int i;
			int colNo;
			int j;
			// For each sorted column, the first non-null text among the fixed rows is used as its
			// header. For example, priority 0 on column 2 with header "Name" and priority 1 on
			// column 0 with header "Id" give "Name, Id, ".
			for (i = 0; i < tmpCols.Length; i++)
			{
				colNo = tmpCols[i];
				if (colNo > 0)
				{
					for (j = 0; j < _Grid.FixedRowCount; j++)
					{
						if (_Grid[colNo - 1, j].Text != null)
						{
							tmpToolTip = tmpToolTip + _Grid[colNo - 1, j].Text + ", ";
							break;
						}
					}
				}
			}
			// The trailing ", " is cut off; if no header text was found, the string is empty and
			// every column's tip becomes null.
			foreach (GridCol tmpCol in _Grid.Cols)
			{
				if (tmpCol.SortPriority > -1 && tmpToolTip.Length > 2)
				{
					tmpCol.vSortTip = tmpToolTip.Substring(0, tmpToolTip.Length - 2);
				}
				else
				{
					tmpCol.vSortTip = null;
				}
			}
		}
		
		/// <summary>
		/// Starts searching below the fixed rows. If the grid has no non-fixed rows, the start
		/// equals Rows.Count and the overload below throws ArgumentException.
		/// </summary>
		public GridRow Search(object obj)
		{
			return Search(obj, vGrid.FixedRowCount);
		}
		
		/// <summary>
		/// Linear scan from startRow that returns the first row whose cell Value.Equals(obj). Cells
		/// with a null Value are skipped, so null is never found, and a boxed int does not match a
		/// long of the same number.
		/// </summary>
		public GridRow Search(object obj, int startRow)
		{
			int maxRow = vGrid.Rows.Count;
			if (startRow < 0 || startRow >= maxRow)
			{
				throw new System.ArgumentException();
			}
			for (int i = startRow; i < maxRow; i++)
			{
				
				if (vGrid.Rows[i].Cells[vCol].Value != null && vGrid.Rows[i].Cells[vCol].Value.Equals(obj))
				{
					return vGrid.Rows[i];
				}
			}
			return null;
		}
		
		/// <summary>
		/// Gives the cell of this column in the given row; indexes outside 0..Rows.Count-1 throw
		/// ArgumentException.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		public GridCell this[int rowIndex]
		{
			get
			{
				if (rowIndex < 0 || rowIndex >= vGrid.Rows.Count)
				{
					throw new System.ArgumentException();
				}
				return vGrid.Rows[rowIndex].Cells[vCol];
			}
		}
		
		[System.ComponentModel.Browsable(false)]
		public GridCell this[string rowKey]
		{
			get
			{
				return vGrid.Rows[rowKey].Cells[vCol];
			}
		}
		
		[Category("Behavior")]
		[Description("Bestimmt den Typ der Spaltenbreite")]
		[DefaultValue(dalneVia.eWidthType.None)]
		public eWidthType AutoWidth
		{
			get
			{
				return vAutoWidth;
			}
			// Width is recalculated only for a visible, attached column. Switching to any other
			// mode clears the measured widths and sets vTmpMustResize so the grid resizes columns
			// itself.
			set
			{
				if (vAutoWidth != value)
				{
					vAutoWidth = value;
					if (Visible && vGrid != null)
					{
						if (vAutoWidth == dalneVia.eWidthType.AutoWidth)
						{
							AutoWidthUpdate();
						}
						else
						{
							vWidthList.Clear();
							vGrid.vTmpMustResize = true;
						}
						vGrid.Invalidate();
					}
				}
			}
		}
		
		[Category("Behavior")]
		[Description("Die Zellen dieser Spalte bestimmen ihren Inhalt über einen Zeilenzähler.")]
		[DefaultValue(false)]
		public bool AutoNumber
		{
			get
			{
				return vAutoNumber;
			}
			// Turning the row counter on or off changes the text of every cell in the column, so
			// each cell's text is refreshed, and then the width is measured again when the
			// column's own mode is AutoWidth.
			set
			{
				if (vAutoNumber != value)
				{
					vAutoNumber = value;
					if (_Grid != null)
					{
						// die Texte aktualisieren
						foreach (GridRow row in _Grid.Rows)
						{
							row.Cells[Index].TextRefresh();
						}
						if (AutoWidth == eWidthType.AutoWidth)
						{
							AutoWidthUpdate();
						}
					}
				}
			}
		}
		
		[Category("Appearance")]
		[Description("Bestimmt das Linienmuster, mit dem die Zellenrahmen der Spalte gezeichnet werden.")]
		[DefaultValue(eDashStyle.None)]
		public eDashStyle CellFrameDashStyle
		{
			get
			{
				return vCellFrameDashStyle;
			}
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
		/// Created on first access and bound to the grid attached at that moment.
		/// </summary>
		public GridCellBorderCollection CellBorderList
		{
			get
			{
				if (vCellBorderList == null)
				{
					vCellBorderList = new GridCellBorderCollection(vGrid);
				}
				return vCellBorderList;
			}
		}
		
		[Category("Appearance")]
		[Description("Bestimmt die Richtung des Farbverlaufs der Zellen des Steuerelements.")]
		[DefaultValue(eGradientMode.None)]
		public eGradientMode CellGradientMode
		{
			get
			{
				return vCellGradientMode;
			}
			set
			{
				if (value != vCellGradientMode)
				{
					vCellGradientMode = value;
					Invalidate();
				}
			}
		}
		
		[Category("Appearance")]
		[Description("Bestimmt das Linienmuster, mit dem die Strukturlinien der Spalte gezeichnet werden.")]
		[DefaultValue(eDashStyle.None)]
		public eDashStyle OutlineDashStyle
		{
			get
			{
				return vOutlineDashStyle;
			}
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
		[Description("Bestimmt, ob die Zellen der Spalte den Platz der nebenstehenden, leeren Zellen zur Darstellung nutzen")]
		[DefaultValue(0)]
		public int CellSpanId
		{
			get
			{
				return vCellSpanId;
			}
			// Span changes affect neighbouring columns, so the grid recalculates spans through
			// CellSpanChange rather than this column repainting only itself.
			set
			{
				if (vCellSpanId != value)
				{
					vCellSpanId = value;
					if (vGrid != null)
					{
						vGrid.CellSpanChange();
					}
				}
			}
		}
		
		[Category("Appearance")]
		[Description("Bestimmt, wie sich gezeichneter Text mit Nachbarzellen mit gleichen Inhalt verbinden.")]
		[DefaultValue(false)]
		public bool CellMerge
		{
			get
			{
				return vCellMerge;
			}
			set
			{
				if (value != vCellMerge)
				{
					vCellMerge = value;
					Invalidate();
				}
			}
		}
		
		[Category("Appearance")]
		[Description("Bestimmt für die Zellen der Spalte die Abstände vom Zellenrahmen zum Inhalt.")]
		[Browsable(true)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[TypeConverter(typeof(System.ComponentModel.ExpandableObjectConverter))]
		public GridCellPadding CellPadding
		{
			get
			{
				return vCellPadding;
			}
		}
		
		public virtual void ResetCellPadding()
		{
			CellPadding.Reset();
		}
		
		/// <summary>
		/// Serialized only when the padding differs from its default.
		/// </summary>
		public bool ShouldSerializeCellPadding()
		{
			return !vCellPadding.IsDefault;
		}
		
		[Browsable(false)]
		public int Column
		{
			get
			{
				return vCol;
			}
		}
		
		[Category("Behavior")]
		[Description("Bestimmt das Steuerelement für die grafische Anzeige der Zelleninhalte dieser Spalte.")]
		[TypeConverter(typeof(System.ComponentModel.ExpandableObjectConverter))]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[Browsable(true)]
		public ControlDisplayInfo ControlDisplayInfo
		{
			// Created on first access. Later accesses rebind it to the current grid, so a column
			// moved to a grid after creation passes the new grid on.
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
		/// Serialized only when an actual control has been assigned.
		/// </summary>
		internal bool ShouldSerializeControlDisplayInfo()
		{
			return vControlDisplayInfo != null && vControlDisplayInfo.Control != null;
		}
		
		[Category("Behavior")]
		[Description("Bestimmt das Steuerelement für Eingaben der Zelleninhalte dieser Spalte.")]
		[TypeConverter(typeof(System.ComponentModel.ExpandableObjectConverter))]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[Browsable(true)]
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
		
		internal bool ShouldSerializeControlEditInfo()
		{
			return vControlEditInfo != null && vControlEditInfo.Control != null;
		}
		
		[Category("Appearance")]
		[Description("Bestimmt den Cursor, der angezeigt wird, wenn sich der Mauszeiger über der Spalte befindet.")]
		[Browsable(true)]
		public Cursor Cursor
		{
			get
			{
				return vCursor;
			}
			// Assigning null leaves Cursors.Default; any other value replaces the current cursor.
			set
			{
				if (vCursor != null)
				{
					vCursor = Cursors.Default;
				}
				if (value != null)
				{
					vCursor = value;
				}
			}
		}
		
		public void ResetCursor()
		{
			Cursor = Cursors.Default;
		}
		
		internal bool ShouldSerializeCursor()
		{
			return vCursor != Cursors.Default;
		}
		
		[Category("Appearance")]
		[Description("Ruft einen Wert ab, der angibt, ob die Spalte auf Benutzerinteraktionen reagieren kann, oder legt diesen fest.")]
		[DefaultValue(eBoolean.None)]
		[Browsable(true)]
		public eBoolean Enabled
		{
			get
			{
				return vEnabled;
			}
			set
			{
				if (vEnabled != value)
				{
					vEnabled = value;
					Invalidate();
				}
			}
		}
		
		[Category("Behavior")]
		[Description("Bestimmt, ob die Spalte fixiert ist")]
		[DefaultValue(false)]
		public bool Fixed
		{
			get
			{
				return vFixed;
			}
			// Fixed columns always end up as a contiguous block from column 0. Fixing column 2
			// also fixes columns 0 and 1, and unfixing column 1 also unfixes every fixed column
			// after it.
			set
			{
				if (vFixed != value)
				{
					int i = Index + 1;
					vFixed = value;
					if (vGrid != null)
					{
						if (vFixed)
						{
							// Setting Fixed on each earlier column goes through this same setter,
							// which in turn unfixes fixed columns beyond it; once the loop reaches
							// this column, the block ends here again.
							for (i = 0; i <= Index; i++)
							{
								vGrid.Cols[i].Fixed = true;
							}
						}
						// After fixing, i is Index + 1 from the loop; after unfixing, it is the
						// initial Index + 1. In both cases this clears the fixed flag on the
						// columns that directly follow.
						while (i < vGrid.Cols.Count && vGrid.Cols[i].Fixed)
						{
							vGrid.Cols[i++].Fixed = false;
						}
						
						// Column positions are recomputed from this column on, because fixed
						// columns change the pixel layout.
						vGrid.ColWidthChanged(Index);
						
						//* Fokusierte Zelle ggf. anpassen
						System.Drawing.Point focusPoint = vGrid.FocusCell;
						// Focus may not stay in a fixed column. It moves to the first non-fixed
						// column in the same row, or to (-1, -1) when every column is fixed.
						if (focusPoint.X < vGrid.FixedColCount)
						{
							if (vGrid.Cols.Count - vGrid.FixedColCount > 0)
							{
								vGrid.SetFocusCell(new System.Drawing.Point(vGrid.FixedColCount, vGrid.FocusCell.Y));
							}
							else
							{
								vGrid.SetFocusCell(new System.Drawing.Point(-1, -1));
							}
						}
						Invalidate();
					}
				}
			}
		}
		
		[Category("Appearance")]
		[Description("Bestimmt die Richtung des Farbverlaufs der Zellen der Zeile.")]
		[DefaultValue(eGradientMode.None)]
		public eGradientMode FixedGradientMode
		{
			get
			{
				return vFixedGradientMode;
			}
			set
			{
				if (value != vFixedGradientMode)
				{
					vFixedGradientMode = value;
					Invalidate();
				}
			}
		}
		
		[Category("Appearance")]
		[Description("Bestimmt die Schriftart der Spalte zur Anzeige von Text.")]
		[DefaultValue(null)]
		public Font Font
		{
			get
			{
				return vFont;
			}
			set
			{
				// The column owns a private clone, so the caller's font is never disposed here;
				// the old clone is disposed on every assignment, even when the same font is set
				// again.
				if (vFont != null)
				{
					vFont.Dispose();
					vFont = null;
				}
				if (value != null)
				{
					vFont = (System.Drawing.Font) value.Clone();
				}
				// Uses the effective mode, so a column that inherits AutoWidth from the grid is
				// measured again with the new font.
				if (_AutoWidth == eWidthType.AutoWidth)
				{
					AutoWidthUpdate();
				}
				Invalidate();
			}
		}
		
		public void ResetFont()
		{
			Font = null;
		}
		
		[Category("Appearance")]
		[Description("Bestimmt das Format zur Anzeige der Werte der Spalte.")]
		[DefaultValue(null)]
		public string FormatString
		{
			get
			{
				return vFormatString;
			}
			// Each cell's text is rebuilt from its value with the new format; the width is
			// measured again only when the column's own mode is AutoWidth.
			set
			{
				if (value != vFormatString)
				{
					vFormatString = value;
					if (_Grid != null)
					{
						foreach (GridRow row in _Grid.Rows)
						{
							row.Cells[Index].ResetText();
						}
						if (vAutoWidth == eWidthType.AutoWidth)
						{
							AutoWidthUpdate();
						}
					}
					Invalidate();
				}
			}
		}
		
		
		[Category("Appearance")]
		[Description("Bestimmt die horizontale Ausrichtung von Abbildungen in der Zeile.")]
		[DefaultValue(eContentAlign.None)]
		public eContentAlign ImageAlignHorz
		{
			get
			{
				return vImageAlignHorz;
			}
			set
			{
				if (value != vImageAlignHorz)
				{
					vImageAlignHorz = value;
					Invalidate();
				}
			}
		}
		
		[Category("Appearance")]
		[Description("Bestimmt die vertikale Ausrichtung von Abbildungen in der Zeile.")]
		[DefaultValue(eContentAlign.None)]
		public eContentAlign ImageAlignVert
		{
			get
			{
				return vImageAlignVert;
			}
			set
			{
				if (value != vImageAlignVert)
				{
					vImageAlignVert = value;
					Invalidate();
				}
			}
		}
		
		[Category("Appearance")]
		[Description("Der Name der Spalte")]
		[DefaultValue(null)]
		[Browsable(false)]
		public virtual string Name
		{
			// A sited component reports and stores its name through Site. Without a site, vName is
			// used.
			get
			{
				if (!DesignMode && Site == null)
				{
					return vName;
				}
				else
				{
					return Site.Name;
				}
			}
			set
			{
				string oldName = Name;
				if (DesignMode || Site != null)
				{
					// vName keeps the site's previous name before the site is renamed.
					vName = Site.Name;
					Site.Name = value;
				}
				else
				{
					vName = value;
				}
				if (vGrid != null)
				{
					// The column collection is told the old and new names.
					vGrid.Cols.NameChanged(this, oldName, value);
				}
			}
		}
		
		internal bool ShouldSerializeName()
		{
			// The name is always written by the designer, even when null.
			return true;
		}
		
		[Browsable(false)]
		public GridOutlineCol Outline
		{
			get
			{
				// Created on first access and bound to this column.
				if (vOutline == null)
				{
					vOutline = new GridOutlineCol(this);
				}
				return vOutline;
			}
		}
		
		[Category("Behavior")]
		[Description("Bestimmt, ob die Spalte die Anzeige der Strukturknoten übernimmt.")]
		[DefaultValue(false)]
		public bool OutlineMode
		{
			get
			{
				return vOutlineMode;
			}
			set
			{
				if (vOutlineMode != value)
				{
					vOutlineMode = value;
					if (AutoWidth == eWidthType.AutoWidth)
					{
						AutoWidthUpdate();
					}
					Invalidate();
				}
			}
		}
		
		[Browsable(false)]
		[DefaultValue(false)]
		public bool Selected
		{
			get
			{
				// A detached column or one in design mode is never selected. Otherwise all
				// non-fixed cells must be selected: with 10 rows, 1 of them fixed, and 9 selected
				// cells, it returns true. With no non-fixed rows it is always true.
				if (vGrid == null || DesignMode)
				{
					return false;
				}
				// hier wird die anzahl der unterliegenden Zellen verglichen, ob alle Zellen der Spalte selektiert sind
				return (vSelCellCount + vGrid.FixedRowCount >= vGrid.Rows.Count);
			}
			set
			{
				// hier werden alle unterliegenden Zellen selektiert
				if (vGrid != null)
				{
					// Setting Selected selects or clears every row's cell in the column, fixed
					// rows included, from the last row up.
					for (int i = vGrid.Rows.Count - 1; i >= 0; i--)
					{
						vGrid[vCol, i].Selected = value;
					}
					Invalidate();
				}
			}
		}
		
		/// <summary>
		/// Read-only to callers; changed through Sort, SetSortData or SetSortDirection.
		/// </summary>
		[Browsable(false)]
		public eSortDirection SortDirection
		{
			get
			{
				return vSortDirection;
			}
		}
		
		internal void SetSortDirection(eSortDirection newDir)
		{
			vSortDirection = newDir;
		}
		
		[Browsable(false)]
		public int SortPriority
		{
			get
			{
				return vSortPriority;
			}
		}
		
		internal void SetSortPriority(int newVal)
		{
			vSortPriority = newVal;
		}
		
		[Category("Appearance")]
		[Description("Bestimmt die horizontale Ausrichtung von Text in der Spalte.")]
		[DefaultValue(eContentAlign.None)]
		public eContentAlign StringAlignHorz
		{
			get
			{
				return vStringAlignHorz;
			}
			set
			{
				if (value != vStringAlignHorz)
				{
					vStringAlignHorz = value;
					Invalidate();
				}
			}
		}
		
		[Category("Appearance")]
		[Description("Bestimmt die vertikale Ausrichtung von Text in der Spalte.")]
		[DefaultValue(eContentAlign.None)]
		public eContentAlign StringAlignVert
		{
			get
			{
				return vStringAlignVert;
			}
			set
			{
				if (value != vStringAlignVert)
				{
					vStringAlignVert = value;
					Invalidate();
				}
			}
		}
		
		[Category("Appearance")]
		[Description("Bestimmt, wie gezeichneter Text verkürzt wird, wenn er über die Ränder der Zelle hinausreicht.")]
		[DefaultValue(System.Drawing.StringTrimming.None)]
		public StringTrimming StringTrimming
		{
			get
			{
				return vStringTrimming;
			}
			set
			{
				if (vStringTrimming != value)
				{
					vStringTrimming = value;
					Invalidate();
				}
			}
		}
		
		[DefaultValue(null)]
		[Browsable(false)]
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
		
		[Category("Appearance")]
		[Description("Bestimmt den Text für die ToolTip-Anzeige der Spalte.")]
		[DefaultValue(null)]
		public string ToolTipText
		{
			get
			{
				return vToolTipText;
			}
			set
			{
				vToolTipText = value;
			}
		}
		
		[DefaultValue(true)]
		[Category("Behavior")]
		[Description("Bestimmt die Sichtbarkeit der Spalte.")]
		public bool Visible
		{
			get
			{
				// Visibility is a counter of hide requests: each false adds one, each true removes
				// one, and the column shows only at zero. Two hides therefore need two shows.
				return vVisibleCount == 0;
			}
			set
			{
				if (vGrid != null)
				{
					// Width reads 0 while hidden, so comparing before and after shows whether the
					// visible width really changed. Without a grid, the setter does nothing.
					int oldW = Width;
					if (value)
					{
						vVisibleCount--;
					}
					else
					{
						vVisibleCount++;
					}
					// Extra shows cannot push the counter below zero.
					if (vVisibleCount < 0)
					{
						vVisibleCount = 0;
					}
					if (oldW != Width && vGrid != null)
					{
						vGrid.ColWidthChanged(Index);
						Invalidate();
					}
				}
			}
		}
		
		[Category("Behavior")]
		[Description("Bestimmt die Breite der Zeile.")]
		public int Width
		{
			get
			{
				if (Visible)
				{
					return vWidth;
				}
				return 0;
			}
			set
			{
				// The value is stored even while hidden or detached. Layout and repaint run only
				// when it changed on an attached column whose index is not -1.
				bool redraw = vWidth != value && vGrid != null && vCol != -1;
				
				vWidth = value;
				
				if (redraw)
				{
					// BeginUpdate/EndUpdate group the column-position update and the cell repaints
					// below into one update.
					vGrid.BeginUpdate();
					vGrid.ColWidthChanged(Index);
					
					//* Die Zeilen der Spalte aktualisieren
					int maxRow = vGrid.Rows.Count;
					int minRow = 0;
					
					// For a fixed column, the fixed rows at the top are repainted, up to the first
					// non-fixed row.
					if (vFixed)
					{
						while (minRow < maxRow && vGrid.Rows[minRow].Fixed)
						{
							vGrid.Rows[minRow++].Invalidate();
						}
					}
					minRow = 0;
					
					// Every cell in the column recomputes its span area, because a width change
					// moves span boundaries. Cells are repainted only when the grid uses cell
					// spanning or the row merges cells.
					for (int row = minRow; row <= vGrid.Rows.Count - 1; row++)
					{
						vGrid[vCol, row].SpanArea();
						if (vGrid.CellSpan || vGrid.Rows[row].CellMerge)
						{
							vGrid[vCol, row].Invalidate();
						}
					}
					
					Invalidate();
					vGrid.EndUpdate();
				}
			}
		}
		
		public void ResetWidth()
		{
			// 80 pixels is the width when no grid is attached; otherwise the grid's preferred
			// column width is used.
			Width = (vGrid == null ? 80 : vGrid.PreferredColWidth);
		}
		
		/// <summary>
		/// Only a manually set width that differs from the default is persisted; widths computed by
		/// auto width are never serialized.
		/// </summary>
		internal bool ShouldSerializeWidth()
		{
			if (vGrid == null)
			{
				return Width != 80 && AutoWidth == eWidthType.None;
			}
			else
			{
				return Width != vGrid.PreferredColWidth && AutoWidth == eWidthType.None;
			}
		}
		
		[Category("Behavior")]
		[Description("Bestimmt die berechnete Spaltebreite als Prozentwert relativ zur Gesamtbreite")]
		[DefaultValue(0.0F)]
		public float WidthPercent
		{
			get
			{
				return vWidthPercent;
			}
			// Only repaints a visible, attached column.
			set
			{
				if (vWidthPercent != value)
				{
					vWidthPercent = value;
					if (Visible && vGrid != null)
					{
						Invalidate();
					}
				}
			}
		}
		
		public void ResetWidthPercent()
		{
			WidthPercent = 0.0F;
		}

		[Category("Color")]
		[Description("Bestimmt die Hintergrundfarbe der Spalte.")]
		public Color BackColorCell
		{
			get
			{
				return vBackColorCell;
			}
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
			return BackColorCell != Color.Empty;
		}
		
		[Category("Color")]
		[Description("Bestimmt die zweite Hintergrundfarbe der Zellen für den Farbverlauf.")]
		public Color BackColorCellGradient
		{
			get
			{
				return vBackColorCellGradient;
			}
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
		public bool ShouldSerializeBackColorCellGradient()
		{
			return (vBackColorCellGradient != Color.Empty);
		}
		
		[Category("Color")]
		[Description("Bestimmt die Vordergrundfarbe (Textfarbe) der Spalte.")]
		public Color ForeColorCell
		{
			get
			{
				return vForeColorCell;
			}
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
			return ForeColorCell != Color.Empty;
		}
		
		[Category("Color")]
		[Description("Bestimmt die Hintergrundfarbe der fixierten Spalten.")]
		public Color BackColorFixed
		{
			get
			{
				return vBackColorFixed;
			}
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
			return BackColorFixed != Color.Empty;
		}
		
		[Category("Color")]
		[Description("Bestimmt die zweite Hintergrundfarbe der fixierten Zellen für den Farbverlauf.")]
		public Color BackColorFixedGradient
		{
			get
			{
				return vBackColorFixedGradient;
			}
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
			return (vBackColorFixedGradient != Color.Empty);
		}

		
		[Category("Color")]
		[Description("Bestimmt die Vordergrundfarbe (Textfarbe) der fixierten Spalte.")]
		public Color ForeColorFixed
		{
			get
			{
				return vForeColorFixed;
			}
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
			return ForeColorFixed != Color.Empty;
		}
		
		[Category("Color")]
		[Description("Bestimmt die Hintergrundgrundfarbe der fokusierten Zelle.")]
		public Color BackColorFocus
		{
			get
			{
				return vBackColorFocus;
			}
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
			return BackColorFocus != Color.Empty;
		}
		
		[Category("Color")]
		[Description("Bestimmt die Vordergrundgrundfarbe (Textfarbe) der fokusierten Zelle.")]
		public Color ForeColorFocus
		{
			get
			{
				return vForeColorFocus;
			}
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
			return ForeColorFocus != Color.Empty;
		}
		
		[Category("Color")]
		[Description("Bestimmt die Hintergrundgrundfarbe der Zelle unter dem Mauszeiger.")]
		public Color BackColorHover
		{
			get
			{
				return vBackColorHover;
			}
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
			get
			{
				return vForeColorHover;
			}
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
		
		[Category("Color")]
		[Description("Bestimmt die Hintergrundgrundfarbe der markierten Spalte.")]
		public Color BackColorHighlight
		{
			get
			{
				return vBackColorHighlight;
			}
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
			return BackColorHighlight != Color.Empty;
		}
		
		[Category("Color")]
		[Description("Bestimmt die Vordergrundgrundfarbe (Textfarbe) der markierten Spalte.")]
		public Color ForeColorHighlight
		{
			get
			{
				return vForeColorHighlight;
			}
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
			return ForeColorHighlight != Color.Empty;
		}
		
		[Category("Color")]
		[Description("Bestimmt die Farbe der Linien für die Strukturansicht in der Spalte")]
		public Color OutlineColor
		{
			get
			{
				return vOutlineColor;
			}
			set
			{
				if (value != vOutlineColor)
				{
					vOutlineColor = value;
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
			return OutlineColor != Color.Empty;
		}
		
		[Category("Color")]
		[Description("Bestimmt die Farbe der Rahmen für die Zellen der Spalte.")]
		public Color CellFrameColor
		{
			get
			{
				return vCellFrameColor;
			}
			set
			{
				if (value != vCellFrameColor)
				{
					vCellFrameColor = value;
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
			return CellFrameColor != Color.Empty;
		}

		/// <summary>
		/// The central repaint hook of the setters above; it does nothing for a detached column or
		/// while the grid is disposing, so settings can be changed before the column is attached.
		/// </summary>
		public void Invalidate()
		{
			if (vGrid != null && !vGrid.vDisposing)
			{
				vGrid._InvalidateCol(vCol);
			}
		}
		#endregion
	}
}
