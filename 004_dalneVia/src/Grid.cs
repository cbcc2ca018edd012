/*
 * Defines the grid control's public events, its private state, and how it is built and torn down.
 * The events cover selection, outline expand/collapse, column and row move, resize, sort, value
 * change, focus and cell mouse/edit actions. The state is the column, row and cell collections, a
 * sorted key list, scroll positions, focus and mouse-tracking points, drag temporaries, colours
 * and layout options. The constructor runs InitializeComponent and then Init, which does all setup
 * between BeginUpdate and EndUpdate. Dispose calls Close first, which raises vDisposing so
 * IsDisposed reports true while the owned collections are disposed and cleared.
 */
using System;
using System.Drawing;
using System.Drawing.Design;
using System.IO;
using System.Reflection;
using System.Collections;
using System.Windows.Forms;
using System.ComponentModel;
using System.Runtime.InteropServices;

namespace dalneVia {
	/// <summary>
	/// Grid Control
	/// </summary>
	[ToolboxBitmap(typeof(dalneVia.Grid), "dalneVia.bmp"), 
	  DefaultProperty("Rows"), 
	  DefaultEvent("CellClick"),
	  Designer(typeof(GridDesigner)), 
	  ComVisible(false)]
	public partial class Grid : UserControl, iGridParent {

		#region Events

		#region Selection
		/// <summary>
		/// Selection events come as a before/after pair around a single change and a start/end pair
		/// around a selection run.
		/// </summary>
		[Category("Selection"), 
		 Description("Wird gefeuert, bevor die Selektion sich ändert...")]
		public event OnBeforeSelectionChange BeforeSelectionChange;
		[Category("Selection"), 
		 Description("Wird gefeuert, nachdem die Selektion sich geändert hat...")]
		public event OnAfterSelectionChange AfterSelectionChange;
		[Category("Selection"), 
		 Description("Wird gefeuert, bevor wenn die Selektion beginnt...")]
		public event OnSelectionStart SelectionStart;
		[Category("Selection"), 
		 Description("Wird gefeuert, nachdem die Selektion beendet wurde...")]
		public event OnSelectionEnd SelectionEnd;
		#endregion

		#region Outline
		/// <summary>
		/// Outline events come as before/after pairs for one node and start/end pairs for changes
		/// spanning several nodes.
		/// </summary>
		[Category("Outline"), 
		 Description("Wird gefeuert, bevor Mama ihre Kinder zeigt... :-)")]
		public event OnBeforeExpand BeforeExpand;
		[Category("Outline"), 
		 Description("Wird gefeuert, nachdem Mama ihre Kinder gezeigt hat... :-)")]
		public event OnAfterExpand AfterExpand;
		[Category("Outline"), 
		 Description("Wird gefeuert, bevor mehrere Strukturknoten vom geschlossenen zum geöffneten Zustand wechseln.")]
		public event OnExpandStart ExpandStart;
		[Category("Outline"), 
		 Description("Wird gefeuert, nachdem mehrere Strukturknoten vom geschlossenen zum geöffneten Zustand gewechselt haben.")]
		public event OnExpandEnd ExpandEnd;
		[Category("Outline"), 
		 Description("Wird gefeuert, bevor Mama ihre Kinder versteckt... :-)")]
		public event OnBeforeCollapse BeforeCollapse;
		[Category("Outline"), 
		 Description("Wird gefeuert, nachdem Mama ihre Kinder versteckt hat... :-)")]
		public event OnAfterCollapse AfterCollapse;
		[Category("Outline"), 
		 Description("Wird gefeuert, bevor mehrere Strukturknoten vom geschlossenen zum geöffneten Zustand wechseln.")]
		public event OnCollapseStart CollapseStart;
		[Category("Outline"), 
		 Description("Wird gefeuert, nachdem mehrere Strukturknoten vom geöffneten zum geschlossenen Zustand gewechselt haben.")]
		public event OnCollapseEnd CollapseEnd;
		#endregion

		#region ColumnMove
		/// <summary>
		/// Fired before and after a column is moved to another position.
		/// </summary>
		[Category("ColumnMove"), 
		 Description("Wird gefeuert, bevor eine Spalte verschoben wird...")]
		public event OnBeforeColumnMove BeforeColumnMove;
		[Category("ColumnMove"), 
		 Description("Wird gefeuert, nachdem eine Spalte verschoben wurde...")]
		public event OnAfterColumnMove AfterColumnMove;
		#endregion

		#region RowMove
		/// <summary>
		/// Fired before and after a row is moved to another position.
		/// </summary>
		[Category("RowMove"), 
		 Description("Wird gefeuert, bevor eine Zeile verschoben wird...")]
		public event OnBeforeRowMove BeforeRowMove;
		[Category("RowMove"), 
		 Description("Wird gefeuert, nachdem eine Zeile verschoben wurde...")]
		public event OnAfterRowMove AfterRowMove;
		#endregion
		
		#region ColumnSize
		/// <summary>
		/// Event feuert, bevor ein Spalte in der Breite geändert wird.
		/// </summary>
		[Category("ColumnSize"), 
		 Description("Wird gefeuert, bevor die Spaltenweite geändert wird...")]
		public event OnBeforeColumnSize BeforeColumnSize;
		/// <summary>
		/// OnColumnSizeStart
		/// </summary>
		[Category("ColumnSize"), 
		 Description("Wird gefeuert, bevor die Spaltenweiten mehrerer Spalten geändert wird...")]
		public event OnColumnSizeStart ColumnSizeStart;
		/// <summary>
		/// OnColumnSizeEnd
		/// </summary>
		[Category("ColumnSize"), 
		 Description("Wird gefeuert, nachdem die Spaltenweiten mehrerer Spalten geändert wurden...")]
		public event OnColumnSizeEnd ColumnSizeEnd;
		/// <summary>
		/// Event feuert, nachdem ein Spalte in der Breite geändert wurde.
		/// </summary>
		[Category("ColumnSize"), 
		 Description("Wird gefeuert, nachdem die Spaltenbreite geändert wurde...")]
		public event OnAfterColumnSize AfterColumnSize;
		#endregion

		#region RowSize
		/// <summary>
		/// Event feuert, bevor ein Zeile in der Höhe geändert wird.
		/// </summary>
		[Category("RowSize"), 
		 Description("Wird gefeuert, bevor die Zeilenhöhe geändert wird...")]
		public event OnBeforeRowSize BeforeRowSize;
		/// <summary>
		/// OnRowSizeStart
		/// </summary>
		[Category("RowSize"), 
		 Description("Wird gefeuert, bevor die Höhen mehrerer Zeilen geändert werden...")]
		public event OnRowSizeStart RowSizeStart;
		/// <summary>
		/// OnRowSizeEnd
		/// </summary>
		[Category("RowSize"), 
		 Description("Wird gefeuert, nachdem die Höhen mehrerer Zeilen geändert wurden...")]
		public event OnRowSizeEnd RowSizeEnd;
		/// <summary>
		/// Event feuert, nachdem ein Zeile in der Höhe geändert wurde.
		/// </summary>
		[Category("RowSize"), 
		 Description("Wird gefeuert, nachdem die Zeilenhöhe geändert wurde...")]
		public event OnAfterRowSize AfterRowSize;
		#endregion

		#region Column & Row Sort
		/// <summary>
		/// Fired before and after the grid sorts by a column.
		/// </summary>
		[Category("Action"), 
		 Description("Wird gefeuert, bevor nach einer Spalte sortiert wird...")]
		public event OnBeforeColumnSort BeforeColumnSort;
		[Category("Action"), 
		 Description("Wird gefeuert, nachdem nach einer Spalte sortiert wurde...")]
		public event OnAfterColumnSort AfterColumnSort;
		#endregion
		
		#region Property Changed
		/// <summary>
		/// Fired when a cell's Value property changes.
		/// </summary>
		[Category("Property Changed"), 
		 Description("Wird gefeuert, wenn die Zell-Eigenschaft 'Value' sich ändert...")]
		public event OnValueChanged ValueChanged;
		#endregion
		
		#region Cell Action/Control
		/// <summary>
		/// Fired when the focused cell moves to another cell.
		/// </summary>
		[Category("Action"), 
		 Description("Wird gefeuert, wenn die fokusierte Zelle sich ändert...")]
		public event OnFocusCellChanged FocusCellChanged;

		/// <summary>
		/// Click and double-click notifications for a single cell.
		/// </summary>
		[Category("Action"), 
		 Description("Wird gefeuert, wenn in die Zelle geklickt wird...")]
		public event OnCellClick CellClick;
		[Category("Action"), 
		 Description("Wird gefeuert, wenn in die Zelle doppelgeklickt wird...")]
		public event OnCellDoubleClick CellDoubleClick;
		/// <summary>
		/// Mouse enter, hover and leave are reported per cell.
		/// </summary>
		[Category("Mouse"), 
		 Description("Tritt ein, wenn der Mauszeiger in den Bereich der Zelle eintritt.")]
		public event OnCellMouseEnter CellMouseEnter;
		[Category("Mouse"), 
		 Description("Tritt ein, wenn mit dem Mauszeiger auf die Zelle gezeigt wird.")]
		public event OnCellMouseHover CellMouseHover;
		[Category("Mouse"), 
		 Description("Tritt ein, wenn der Mauszeiger den Bereich der Zelle verlässt.")]
		public event OnCellMouseLeave CellMouseLeave;
		/// <summary>
		/// Fired before and after the user edits a cell.
		/// </summary>
		[Category("Control"), 
		 Description("Tritt ein, bevor der Benutzer eine Zelle bearbeitet.")]
		public event OnCellBeforeEdit CellBeforeEdit;
		[Category("Control"), 
		 Description("Tritt ein, nachdem der Benutzer eine Zelle bearbeitet hat.")]
		public event OnCellAfterEdit CellAfterEdit;
		#endregion
		
		#endregion Events

		#region Variables

		/// <summary>
		/// Tool tip component for the control.
		/// </summary>
		private System.Windows.Forms.ToolTip tipToolTip;
		/// <summary>
		/// Container for designer-created components; Dispose disposes it only when called with
		/// disposing true.
		/// </summary>
		private System.ComponentModel.IContainer components;

		/// <summary>
		/// Liste der Spalten
		/// </summary>
		private GridColCollection vColList;
		/// <summary>
		/// Liste der Zeilen
		/// </summary>
		private GridRowCollection vRowList;
		/// <summary>
		/// Liste der Zellen
		/// </summary>
		private GridCellCollection vCellList;
		/// <summary>
		/// Speichert die Keys der anzuzeigenden Zellen.
		/// </summary>
		internal System.Collections.SortedList vCellKeyList;

		/// <summary>
		/// Aktuelle Selektion des Grids.
		/// </summary>		
		internal GridSelection vSelection;

		/// <summary>
		/// Horizontale Scrollposition
		/// </summary>
		private int vPosX;
		/// <summary>
		/// Vertikale Scrollposition
		/// </summary>
		private int vPosY;

		/// <summary>
		/// 	Alte Position des Scrollbalken
		/// </summary>
		private int vPosScrollOldY;
		/// <summary>
		/// Horizontal counterpart of vPosScrollOldY.
		/// </summary>
		private int vPosScrollOldX;

		/// <summary>
		/// Letzte Zelle, die fokusiert wurde. GridControl only.
		/// </summary>
		private Point vLastFocusCell;
		/// <summary>
		/// Control, das aktuell fokusiert ist. GridControl only.
		/// </summary>
		internal Control vCurrFocusControl;
		/// <summary>
		/// Zelle, die aktuell fokusiert ist. GridControl only.
		/// </summary>
		internal Point vCurrFocusControlCell;

		/// <summary>
		/// Speichert die zuletzt angeklickte Zelle.
		/// </summary>
		private Point vLastCellByMouse;
		/// <summary>
		/// 	Speichert die zuletzt mit der Maus bewegte Zelle.
		/// </summary>
		private Point vLastCellByMouseMove;

		/// <summary>
		/// Speichert vorrübergehend die Breite einer Spalte oder Höhe einer Zeile während OnMouseMove
		/// </summary>
		private int vTmpHeightWidth;
		/// <summary>
		/// Source point of a drag move in progress.
		/// </summary>
		private Point vTmpMoveFrom;
		/// <summary>
		/// Target point of a drag move in progress.
		/// </summary>
		private Point vTmpMoveTo;
		/// <summary>
		/// Starts at -1, a value no row or column index takes.
		/// </summary>
		private int vTmpRowCol = -1;
		/// <summary>
		/// Starts at -1 like vTmpRowCol.
		/// </summary>
		private int vTmpTopLeft = -1;
		private bool vTmpKeyIsDown;
		/// <summary>
		/// Internal so other grid types can read and update it.
		/// </summary>
		internal int vTmpPaintCount = 0;
		private Point vTmpMouseDownPos;
		/// <summary>
		/// Initialised at construction, so it holds a real time before the first mouse press.
		/// </summary>
		private DateTime vTmpMouseDownTime = DateTime.Now;
		private Point vTmpCursorPosition;
		/// <summary>
		/// Drawing surface held for other grid types, which can reach it because it is internal.
		/// </summary>
		internal Graphics vTmpGraphics;
		internal Bitmap vTmpRowGradientImage;
		internal bool vTmpMustResize;
		/// <summary>
		/// True only while Close is running; IsDisposed reads it.
		/// </summary>
		internal bool vDisposing;

		/// <summary>
		/// Timer driving scrolling; other grid types can reach it because it is internal.
		/// </summary>
		internal System.Windows.Forms.Timer tmeScrollTimer;

		/// <summary>
		/// Both offsets are set to 2 in Init.
		/// </summary>
		private int vOffsetX;
		private int vOffsetY;

		/// <summary>
		/// SortImages
		/// </summary>
		internal Image vSortUpImage;
		/// <summary>
		/// Stays null if the matching embedded icon is not found.
		/// </summary>
		internal Image vSortDownImage;

		/// <summary>
		/// Init allocates it with eight entries.
		/// </summary>
		private bool[] vKeyHistory;

		#region Color Properties
		/// <summary>
		/// Colour fields get their starting values from the Reset calls in Init, not from field
		/// initialisers.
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

		private Color vCellFrameColor;
		private Color vBackColorApp;
		private Color vBackColorRowAlt;
		private Color vForeColorRowAlt;
		private Color vBackColorColAlt;
		private Color vForeColorColAlt;
		#endregion Color Properties

		private eWidthType vAutoWidth;
		private eHeightType vAutoHeight;
		private eImageLayout vBackgroundImageLayout;
		private int vBeginUpdateCount;
		private System.Windows.Forms.BorderStyle vBorderStyle;
		private bool vCellHomeVisible;
		private eGradientMode vCellGradientMode;
		private int vCellFrameWidth;
		private eCellFrameType vCellFrameType;
		private eDashStyle vCellFrameDashStyle;
		private bool vCellSelected;
		private bool vCellSpan;
		internal ControlDisplayInfo vControlDisplayInfo;
		internal ControlEditInfo vControlEditInfo;
		private eMouseMode vCurrMouseMode;
		private bool vCurrSelectMode;
		internal Cursor vCursor;
		private GridExport vExport;
		private eFixedColType vFixedColType;
		private eFixedRowType vFixedRowType;
		private eCellFrameType vFixedFrameType;
		private eGradientMode vFixedGradientMode;
		private Point vFocusCell;
		private eFocusCellDraw vFocusCellDraw;
		private string vFormatString;
		private eHighlight vHideSelection;
		private eContentAlign vImageAlignHorz;
		private eContentAlign vImageAlignVert;
		private ImageList vImageList;
		private int vImageIndex;
		private int vMinColWidth;
		private int vMaxColWidth;
		private int vMinRowHeight;
		private int vMaxRowHeight;
		private int vPreferredColWidth;
		private int vPreferredRowHeight;
		private GridOutline vOutline;
		private eOptimizeColWidth vOptimizeColWidth;
		private eOptimizeRowHeight vOptimizeRowHeight;
		private GridCellPadding vCellPadding;
		private eScrollbar vScrollbar;
		private eScrollbarVisible vScrollbarVisible;
		private eScrollMode vScrollMode;
		private int vScrollSmooth;
		private Rectangle vSelectionRect;
		private eSelectionType vSelectionType;
		private eSelectionMode vSelectionMode;
		private Color vSelectionFrameColor;
		private int vSelectionFrameWidth;
		private eDashStyle vSelectionDashStyle;
		private eSortMode vSortMode;
		private eSortVisual vSortVisual;
		private eContentAlign vStringAlignHorz;
		private eContentAlign vStringAlignVert;
		private StringTrimming vStringTrimming;
		private string vToolTipText;
		private bool vUseTabKey;
		private System.Windows.Forms.VScrollBar scrVert;
		private System.Windows.Forms.HScrollBar scrHorz;

		#endregion Variables

		#region Initialisation/Shutdown

		/// <summary>
		/// Standard Konstruktor
		/// </summary>
		public Grid() {
			
			// InitializeComponent must run before Init, because Init uses scrHorz and scrVert
			// straight away.
			InitializeComponent();
			Init();
		}
		/// <summary>
		/// Close runs for both explicit disposal and finalisation; components is disposed only on
		/// the explicit path.
		/// </summary>
		protected override void Dispose(bool disposing) {

			Close();			
			if (disposing && (components != null)) {				
				components.Dispose();
			}
			base.Dispose(disposing);
		}
		/// <summary>
		/// Standard Initialisations
		/// </summary>
		private void Init() {

			// The try/finally makes EndUpdate run even if a step throws, so the BeginUpdate below
			// is always balanced.
			try {

				this.BeginUpdate();
				
				// if values are false, .NET subclasses the control
				this.SetStyle(ControlStyles.UserPaint, true);
				// AllPaintingInWmPaint with DoubleBuffer draws everything in one off-screen pass;
				// Opaque skips background erasing, so the paint code must cover every pixel
				// itself.
				this.SetStyle(ControlStyles.AllPaintingInWmPaint, true);
				this.SetStyle(ControlStyles.DoubleBuffer, true);
				this.SetStyle(ControlStyles.Opaque, true);
				this.SetStyle(ControlStyles.Selectable, true);
				this.SetStyle(ControlStyles.StandardClick, true);
				this.SetStyle(ControlStyles.StandardDoubleClick, true);
				// UpdateStyles applies the style bits set above to the window.
				this.UpdateStyles();
				// The whole control is invalidated on every resize, not just the newly exposed
				// area.
				this.ResizeRedraw = true;

				// Keeps both scrollbars on top of any child controls in the z-order.
				scrHorz.BringToFront();
				scrVert.BringToFront();

				// One arrow click scrolls 16 units on either bar.
				this.scrHorz.SmallChange = this.scrVert.SmallChange = 16;
				this.ResetScrollMode();
				this.ResetScrollSmooth();

				vKeyHistory = new bool[8];

				// The collections are given this grid as owner and are created before the Reset
				// calls and SetFocusCell below.
				vRowList = new GridRowCollection(this);
				vColList = new GridColCollection(this);
				vCellList = new GridCellCollection(this);
				vCellKeyList = new System.Collections.SortedList();

				this.vBorderStyle = BorderStyle.Fixed3D;

				vOffsetX = vOffsetY = 2;

				// Width and height limits are reset here, before ResizeColumns runs further down.
				this.ResetMaxColWidth();
				this.ResetMinColWidth();
				this.ResetMaxRowHeight();
				this.ResetMinRowHeight();
				this.ResetPreferredColWidth();
				this.ResetPreferredRowHeight();

				this.ResetImageList();
				this.ResetImageIndex();

				this.ResetSelectionDashStyle();
				this.ResetSelectionFrameWidth();

				this.ResetBackgroundImageLayout();

				this.ResetCellFrameType();
				this.ResetFixedFrameType();
				this.ResetCellFrameWidth();
				this.ResetCellFrameDashStyle();

				this.ResetCellHomeVisible();

				this.ResetScrollbar();
				this.ResetScrollbarVisible();

				
				#region Color Properties

				this.ResetBackColorCell();
				this.ResetBackColorCellGradient();
				this.ResetBackColorRowAlternate();
				this.ResetBackColorColAlternate();
				this.ResetBackColorFixed();
				this.ResetBackColorFixedGradient();
				this.ResetBackColorFocus();
				this.ResetBackColorHover();
				this.ResetBackColorHighlight();

				this.ResetForeColorCell();
				this.ResetForeColorRowAlternate();
				this.ResetForeColorColAlternate();
				this.ResetForeColorFixed();
				this.ResetForeColorFocus();
				this.ResetForeColorHover();
				this.ResetForeColorHighlight();

				this.ResetBackColorApp();
				this.ResetCellFrameColor();
				this.ResetSelectionFrameColor();
				#endregion Color Properties

				this.ResetCellGradientMode();
				this.ResetFixedGradientMode();
				this.ResetFixedColType();
				this.ResetFixedRowType();
				this.ResetFormatString();
				this.ResetStringAlignHorz();
				this.ResetStringAlignVert();
				this.ResetStringTrimming();
				this.ResetSelectionMode();
				this.ResetSelectionType();
				this.ResetHideSelection();
				this.ResetSortMode();
				this.ResetSortVisual();

				this.ResetOptimizeColWidth();
				this.ResetOptimizeRowHeight();

				// Padding is built with this grid as its owner.
				vCellPadding = new GridCellPadding(this);

				// vFocusCell is first set to (-1,-1), a position no cell has. SetFocusCell is then
				// asked for column FixedColCount and row FixedRowCount, the first cell after the
				// fixed headers. With one fixed column and one fixed row this is (1,1).
				vFocusCell = new Point(-1,-1);
				this.SetFocusCell(new Point(FixedColCount, FixedRowCount));
				vFocusCellDraw = eFocusCellDraw.Medium;

				// The selection starts as a zero-size rectangle anchored at the new focus cell. It
				// reads FocusCell after SetFocusCell, so it picks up the cell actually set.
				vSelectionRect = new Rectangle(FocusCell.X, FocusCell.Y, 0, 0);
				vCellSelected = false;

				// The last-focus and mouse-tracking points are seeded with copies of the focus
				// cell.
				vLastFocusCell = new Point(this.vFocusCell.X, this.vFocusCell.Y);
				vLastCellByMouse = new Point(this.vFocusCell.X, this.vFocusCell.Y);
				vLastCellByMouseMove = new Point(this.vFocusCell.X, this.vFocusCell.Y);
				vTmpCursorPosition = Point.Empty;
				vTmpCursorPosition = new Point(this.vFocusCell.X, this.vFocusCell.Y);
				

				// Automatic height and width sizing start switched off.
				this.vAutoHeight = eHeightType.None;
				this.vAutoWidth = eWidthType.None;
				
				// Runs after all width limits and preferred sizes have been reset.
				this.ResizeColumns();

				// Sort Images
				Stream s = null;
				// Each sort icon is looked up by manifest resource name in this assembly. A
				// missing resource gives a null stream, which leaves the image null.
				Assembly assembly;
				try {

					assembly = Assembly.GetAssembly(typeof(Grid));

					s = assembly.GetManifestResourceStream("dalneVia.sortUp.ico");
					if (s != null ) {
						// The icon is converted to a bitmap, and the stream is closed at once
						// because s is reused for the next resource.
						this.vSortUpImage = new Icon(s).ToBitmap();
						s.Close();
					}

					s = assembly.GetManifestResourceStream("dalneVia.sortDown.ico");
					if (s != null ) {
						// This second stream is closed by the finally block below.
						this.vSortDownImage = new Icon(s).ToBitmap();
					}

				}	finally {
					// Closes whichever stream s holds at the end, including when loading throws.
					if (s != null)
						s.Close();
				}

				
			}	finally {
				// Ends the update begun at the top of Init.
				this.EndUpdate();
			}
		}
		/// <summary>
		/// Standard Shutdown
		/// </summary>
		private void Close() {
			
			try {
				// Raised first, so IsDisposed reports true while the child objects are being
				// released.
				vDisposing = true;
				// Update mode is entered before anything is released.
				this.BeginUpdate();

				// The outline is released first, then rows, columns and cells. Each field is set
				// to null after disposal, so a second Close skips it.
				if (vOutline != null) {
					vOutline.Dispose();
					vOutline = null;
				}
				if (vRowList != null) {
					vRowList.Dispose();
					vRowList = null;
				}
			
				if (vColList != null) {
					vColList.Dispose();
					vColList = null;
				}
			
				if (vCellList != null) {
					vCellList.Dispose();
					vCellList = null;
				}

				// The key list and selection are only dropped, not disposed.
				vCellKeyList = null;
				vSelection = null;
				// Lowered again once teardown ends; after base.Dispose the base IsDisposed flag
				// takes over.
				vDisposing = false;
			
			} catch
			{}
		}
		/// <summary>
		/// Liefert true, wenn das Grid gerade freigegeben wird oder freigegeben wurde.
		/// </summary>
		internal new bool IsDisposed {
			// Declared with new and internal, so it applies only to calls made through a Grid
			// reference. A call through a Control reference reaches the base property instead.
			get { return vDisposing || base.IsDisposed; }
		}
		#endregion

		#region DefaultSize
		/// <summary>
		/// Grösse des Grid Controls
		/// </summary>
		protected override Size DefaultSize {
			// 200 by 200 pixels, used when no size is given.
			get { return new Size(200,200); }
		}
		#endregion

	}
}
