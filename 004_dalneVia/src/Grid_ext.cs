/*
 * Provides live views of a grid's selected columns and cells, cell padding that reports size
 * changes to its parent, color and border components, and typed collections for colors, borders
 * and columns. The two selection views store nothing: every call rescans the rectangle in
 * vSel.vSelection and reads or toggles each item's Selected flag. GridColCollection keeps its name
 * map in vKeyList in step with the list. Through the CollectionBase hooks, each column insert,
 * remove, replace or clear is carried into every row's cell list. It then calls
 * vGrid.ColWidthChanged and refreshes the selection and focus.
 */
namespace dalneVia {
    using System;
using System.Collections;
	  using System.Drawing;	
		using System.ComponentModel;


#region GridSelection
//	
// GridSelColCollection
//		
		public class GridSelColCollection : IList, IEnumerator {
			/// <summary>
			/// Each enumeration gets a fresh view of its own as its enumerator, so two enumerations
			/// at the same time do not share this position.
			/// </summary>
			private GridSelection	vSel;
			/// <summary>
			/// Grid column index of the current enumeration position; -1 means before the first
			/// column or past the last.
			/// </summary>
			private int			vCurr;   

			/// <summary>
			/// The same class serves as list and enumerator, so a new instance starts before the
			/// first column.
			/// </summary>
			internal GridSelColCollection(GridSelection sel) {
				vSel = sel;
				vCurr = -1;
			}

			public int Count {
				get { return ((ICollection)this).Count; }
			}
            
			/// <summary>
			/// Adding only marks the column selected; the returned position is -1 when the column
			/// lies outside the selection rectangle.
			/// </summary>
			public int Add(GridCol Col) {
				return ((IList)this).Add(Col);
			}


			public void Clear() {
				((IList)this).Clear(); 
			}

			public bool Contains(GridCol Col) {
				return ((IList)this).Contains(Col);
			}

			public int IndexOf(GridCol Col) {
				return ((IList)this).IndexOf(Col);
			}

			public void Remove(GridCol Col) {
				((IList)this).Remove(Col);
			}

			public void RemoveAt(int ColIndex) {
				((IList)this).RemoveAt(ColIndex);
			}

			/// <summary>
			/// Positions count only selected columns inside the rectangle, so index 0 is the
			/// leftmost selected column, not grid column 0.
			/// </summary>
			public GridCol this[int index] {
				get { return ((IList)this)[index] as GridCol; }
			}

#region Explicit Interface
			/// <summary>
			/// Copies the selected columns inside the selection rectangle into the array, the same
			/// columns that Count counts.
			/// </summary>
			void ICollection.CopyTo( Array array, int index) {
				// Count is taken first so the checks can demand room for every selected column
				// from index on. Example: array length 5, index 3 and 3 selected columns gives 6 >
				// 5, so ArgumentException.
				int itms = ((ICollection)this).Count;
				if( array == null) {
					throw new System.ArgumentNullException();
				}
				if( index < 0) {
					throw new System.ArgumentOutOfRangeException();
				}
				if(( array.Rank != 1) || ( index >= array.Length )) {
					throw new System.ArgumentException(); 
				}
				if(( index + itms) > array.Length) {
					throw new System.ArgumentException();
				}
				// Only grid columns from sel.Left up to, but not including, sel.Right are scanned,
				// the same span Count uses.
				Rectangle sel = vSel.vSelection;
				for( int i = sel.Left; i < sel.Right; i++) {
					if( vSel.vGrid.Cols[i].Selected) {
						array.SetValue(vSel.vGrid.Cols[i], index++);
					}
				}			
			}

			/// <summary>
			/// Recomputed on each read. Example: Left 2, Right 5 scans columns 2, 3 and 4; if 2 and
			/// 4 are selected, Count is 2.
			/// </summary>
			int ICollection.Count {
				get {
				Rectangle sel = vSel.vSelection;
				int cnt = 0;
				for( int i = sel.Left; i < sel.Right; i++) {
					if( vSel.vGrid.Cols[i].Selected) {
						cnt++;
					}
				}
				return cnt; }
			}
			bool ICollection.IsSynchronized {
				get { return false; }
			}
            
			object ICollection.SyncRoot {
				// Callers that lock on SyncRoot get NotSupportedException instead of a lock
				// object.
				get { throw new System.NotSupportedException(); }
			}
			int IList.Add( object obj) {
				// The exact type test rejects subclasses of GridCol, and a null obj fails at
				// GetType with NullReferenceException.
				if(( obj.GetType() != typeof( GridCol))) {
					throw new System.ArgumentException();
				}
				if( !((GridCol)obj).Selected) {
					((GridCol)obj).Selected = true;
				}
				return ((IList)this).IndexOf(obj);
			}

			/// <summary>
			/// Only columns inside the rectangle are unselected; selected columns outside it keep
			/// their flags.
			/// </summary>
			void IList.Clear() {
				Rectangle sel = vSel.vSelection;
				for( int i = sel.Left; i < sel.Right; i++) {
					if( vSel.vGrid.Cols[i].Selected) {
						vSel.vGrid.Cols[i].Selected = false;
					}
				}
			}

			bool IList.Contains( object obj) {
				Rectangle sel = vSel.vSelection;
				for( int i = sel.Left; i < sel.Right; i++) {
					// Compares by reference, so a selected column outside the rectangle is
					// reported as absent.
					if(( vSel.vGrid.Cols[i].Selected) && ( (object)vSel.vGrid.Cols[i] == obj)) {
						return true;
					}
				}
				return false;
			}

			/// <summary>
			/// Returns the position among selected columns in the rectangle. Example: Left 0, Right
			/// 4, columns 1 and 3 selected: IndexOf(column 3) is 1, an unselected column gives -1.
			/// </summary>
			int IList.IndexOf( object obj) {
				Rectangle sel = vSel.vSelection;
				int ret = 0;
				for( int i = sel.Left; i < sel.Right; i++) {
					if( vSel.vGrid.Cols[i].Selected) {
						if( (object)vSel.vGrid.Cols[i] == obj) {
							return ret;
						}
						ret++;
					}
				}
				return -1;
			}

			/// <summary>
			/// Positions follow grid column order, so inserting at a chosen position is not
			/// supported.
			/// </summary>
			void IList.Insert( int index, object obj) {
				throw new System.NotSupportedException();
			}
			bool IList.IsFixedSize {
				get{return false;}
			}
			bool IList.IsReadOnly {
				get{return false;}
			}
			/// <summary>
			/// Removing only clears the Selected flag; an unselected column is left as it is.
			/// </summary>
			void IList.Remove( object obj) {
				if( obj.GetType() != typeof( GridCol)) {
					throw new System.ArgumentException();
				}
				if( ((GridCol)obj).Selected) {
					((GridCol)obj).Selected = false;
				}
			}
            
			/// <summary>
			/// The index is checked against vSel.Cols, and the column found there is unselected.
			/// </summary>
			void IList.RemoveAt( int index) {
				if( index < 0 || index >= vSel.Cols.Count) {
					throw new System.ArgumentOutOfRangeException();
				}
				if( vSel.Cols[index].Selected) {
					vSel.Cols[index].Selected = false;
				}
			}
            
			object IList.this[ int index] {
				get { 
				  // Walks the selected columns, counting index down to zero. Example: columns 1
				  // and 3 selected, index 1 skips column 1 and returns column 3.
				  Rectangle sel = vSel.vSelection;
					if( index < 0 || index >= vSel.Cols.Count) {
						throw new System.ArgumentOutOfRangeException();
					}
					for( int i = sel.Left; i < sel.Right; i++) {
						if( vSel.vGrid.Cols[i].Selected) {
							if( index == 0) {
								return vSel.vGrid.Cols[i];
							}
							index--;
						}    
					}
					return null;
				}
                
				set {
					throw new System.NotSupportedException();
				}
			}

			/// <summary>
			/// Each enumeration gets a new instance sharing vSel, with its own position starting at
			/// -1.
			/// </summary>
			IEnumerator IEnumerable.GetEnumerator() {
				return new GridSelColCollection(vSel);
			}

			void IEnumerator.Reset() {
				vCurr = -1;
			}
        
			object IEnumerator.Current {
				get { 
					// -1 means MoveNext has not been called yet or already returned false.
					if( vCurr == -1 ) {
						throw new System.InvalidOperationException();
					}
					else {
					 return vSel.vGrid.Cols[vCurr]; 
					}
				}
			}
        
			/// <summary>
			/// From -1 the position starts just left of sel.Left, then steps right past unselected
			/// columns. Example: Left 2, Right 5, only column 3 selected: the first call passes 2
			/// and stops at 3 (true); the next passes 4, reaches 5 and returns false.
			/// </summary>
			bool IEnumerator.MoveNext() {
			 Rectangle sel = vSel.vSelection;
				do {
					if( vCurr == -1) {
						vCurr = sel.Left - 1;
					}
					vCurr += 1;
					// Going back to -1 at sel.Right lets a later MoveNext start again from the
					// left without Reset.
					if( vCurr == sel.Right) {
						vCurr = -1;
						return false;
					}
				}
				while( !vSel.vGrid.Cols[vCurr].Selected);
				
				return true;
			}
#endregion

		} // End Class GridSelColCollection

//	
// GridSelCellCollection
//		
		public class GridSelCellCollection : IList, IEnumerator {
			private GridSelection	vSel;
			/// <summary>
			/// Current cell as (column X, row Y) inside the selection rectangle; vEmpty means there
			/// is no current cell.
			/// </summary>
			private Point		vCurr;   
			/// <summary>
			/// Shared sentinel; Point is a value type, so Equals compares both coordinates.
			/// </summary>
			private static		Point vEmpty = new Point(-1,0);

			internal GridSelCellCollection(GridSelection sel) {
				vSel = sel;
				vCurr = new Point(-1,0);
			}

			public int Count {
				get { return ((ICollection)this).Count; }
			}
            
			/// <summary>
			/// Adding only marks the cell selected; the returned row-major position is -1 when the
			/// cell is outside the rectangle.
			/// </summary>
			public int Add(GridCell Cell) {
				return ((IList)this).Add(Cell);
			}


			public void Clear() {
				((IList)this).Clear(); 
			}

			public bool Contains(GridCell Cell) {
				return ((IList)this).Contains(Cell);
			}

			public int IndexOf(GridCell Cell) {
				return ((IList)this).IndexOf(Cell);
			}

			public void Remove(GridCell Cell) {
				((IList)this).Remove(Cell);
			}

			/// <summary>
			/// The index counts selected cells in row-major order, as in the indexer.
			/// </summary>
			public void RemoveAt(int ColIndex) {
				((IList)this).RemoveAt(ColIndex);
			}

			public GridCell this[int index] {
				get { return ((IList)this)[index] as GridCell; }
			}

#region Explicit Interface
			/// <summary>
			/// Unlike the column view, copying to an array is not supported here.
			/// </summary>
			void ICollection.CopyTo( Array array, int index) {
				throw new System.NotSupportedException();
			}

			int ICollection.Count {
				get {
				// Scans row by row from sel.Top to sel.Bottom - 1 and, within a row, columns
				// sel.Left to sel.Right - 1. Example: a 2 by 3 rectangle with 4 selected cells
				// gives 4.
				Rectangle sel = vSel.vSelection;
				int cnt = 0;
				for( int i = sel.Top; i < sel.Bottom; i++) {
					for( int j = sel.Left; j < sel.Right; j++) {
						// The column index j comes first and the row index i second.
						if( vSel.vGrid[j,i].Selected) {
							cnt++;
						}
					}
				}
				return cnt; }
			}
			bool ICollection.IsSynchronized {
				get { return false; }
			}
            
			object ICollection.SyncRoot {
				get { throw new System.NotSupportedException(); }
			}
			int IList.Add( object obj) {
				if(obj.GetType() != typeof( GridCell)) {
					throw new System.ArgumentException();
				}
				if( !((GridCell)obj).Selected) {
					((GridCell)obj).Selected = true;
				}
				return ((IList)this).IndexOf(obj);
			}

			/// <summary>
			/// Only cells inside the rectangle are unselected; selected cells outside it keep their
			/// flags.
			/// </summary>
			void IList.Clear() {
				Rectangle sel = vSel.vSelection;
				for( int i = sel.Top; i < sel.Bottom; i++) {
					for( int j = sel.Left; j < sel.Right; j++) {
							if( vSel.vGrid.Cells[j,i].Selected) {
								vSel.vGrid.Cells[j,i].Selected = false;
							}
					}
				}
			}

			bool IList.Contains( object obj) {
				Rectangle sel = vSel.vSelection;
				for( int i = sel.Top; i < sel.Bottom; i++) {
					for( int j = sel.Left; j < sel.Right; j++) {
						// Reference comparison; a selected cell outside the rectangle counts as
						// absent.
						if( vSel.vGrid.Cells[j,i].Selected && ((object)vSel.vGrid.Cells[j,i] == obj)) {
							return true;
						}
					}
				}
				return false;
			}

			/// <summary>
			/// Row-major position among selected cells. Example: rectangle columns 0–1, rows 0–1,
			/// cells (1,0) and (0,1) selected: IndexOf of (0,1) is 1.
			/// </summary>
			int IList.IndexOf( object obj) {
				Rectangle sel = vSel.vSelection;
				int ret = 0;
				for( int i = sel.Top; i < sel.Bottom; i++) {
					for( int j = sel.Left; j < sel.Right; j++) {
						if( vSel.vGrid.Cells[j,i].Selected) {
							if( (object)vSel.vGrid.Cells[j,i] == obj) {
								return ret;
							}
							ret++;
						}
					}
				}
				return -1;
			}

			void IList.Insert( int index, object obj) {
				throw new System.NotSupportedException();
			}
			bool IList.IsFixedSize {
				get{return false;}
			}
			bool IList.IsReadOnly {
				get{return false;}
			}
			/// <summary>
			/// Removing only clears the cell's Selected flag; nothing is stored in this view.
			/// </summary>
			void IList.Remove( object obj) {
				if( obj.GetType() != typeof( GridCell)) {
					throw new System.ArgumentException();
				}
				if( ((GridCell)obj).Selected) {
					((GridCell)obj).Selected = false;
				}
			}
            
			void IList.RemoveAt( int index) {
				// The index is checked against vSel.Cells, and the cell found there is unselected.
				if( index < 0 || index >= vSel.Cells.Count) {
					throw new System.ArgumentOutOfRangeException();
				}
				if( vSel.Cells[index].Selected) {
					vSel.Cells[index].Selected = false;
				}
			}
            
			object IList.this[ int index] {
				get { 
				  Rectangle sel = vSel.vSelection;
					if( index < 0 || index >= vSel.Cells.Count) {
						throw new System.ArgumentOutOfRangeException();
					}
					// Counts index down over selected cells in row-major order, returning the cell
					// where it reaches zero.
					for( int i = sel.Top; i < sel.Bottom; i++) {
						for( int j = sel.Left; j < sel.Right; j++) {
							if( vSel.vGrid.Cells[j,i].Selected) {
								if( index == 0) {
									return vSel.vGrid.Cells[j,i];
								}
								index--;
							}    
						}
					}
					return null;
				}
                
				set {
					throw new System.NotSupportedException();
				}
			}

			/// <summary>
			/// A new instance per enumeration, sharing vSel, with its own position at vEmpty.
			/// </summary>
			IEnumerator IEnumerable.GetEnumerator() {
				return new GridSelCellCollection(vSel);
			}

			void IEnumerator.Reset() {
				vCurr = new Point(-1, 0);
			}
        
			object IEnumerator.Current {
				get { 
					// vEmpty means no MoveNext yet or the walk already ended.
					if( vCurr.Equals(vEmpty)){
						throw new System.InvalidOperationException();
					}
					else {
					 return vSel.vGrid.Cells[vCurr]; 
					}
				}
			}
        
			/// <summary>
			/// Cells are walked row by row inside the selection rectangle. vEmpty (-1,0) marks the
			/// state before the first cell or after the last one. A rectangle without cells yields none.
			/// </summary>
			bool IEnumerator.MoveNext() {
				Rectangle sel = vSel.vSelection;
				if( sel.Width <= 0 || sel.Height <= 0) {
					vCurr = vEmpty;
					return false;
				}
				// Example: Left 1, Right 3, Top 0, Bottom 2 visits (1,0), (2,0), (1,1), (2,1),
				// stopping at each selected cell.
				do {
					if( vCurr.Equals(vEmpty)) {
						vCurr = new Point(sel.Left - 1, sel.Top);
					}
					vCurr.X += 1;
					if( vCurr.X == sel.Right) {
						// Wrapping resets X to sel.Left, so later rows are scanned from the
						// rectangle's first column.
						vCurr.X = sel.Left;
						vCurr.Y += 1;
						// Ending on vEmpty lets a later MoveNext restart at the top-left cell
						// without Reset.
						if( vCurr.Y == sel.Bottom) {
							vCurr = vEmpty;
							return false;
						}
					}
				}
				while( !vSel.vGrid.Cells[vCurr].Selected);
				
				return true;
			}
#endregion

		} // End Class GridSelCellCollection
#endregion


#region GridCellPadding
	/// <summary>
	/// Keeps four padding values. After a change with a parent set, it passes the change in Width
	/// (Left + Right) and Height (Top + Bottom) to vParent.AutoWidthHeightDiff and then calls
	/// vParent.Invalidate.
	/// </summary>
	public class GridCellPadding {

		private int vLeft;
		private int vTop;
		private int vRight;
		private int vBottom;
		/// <summary>
		/// May be null; then values are only stored and nothing is reported.
		/// </summary>
		private iGridParent vParent;

		/// <summary>
		/// Fields start at 0, so Reset moves Width and Height from 0 to 2 and reports (2, 2) to a
		/// non-null parent.
		/// </summary>
		internal GridCellPadding( iGridParent prnt) {
			vParent = prnt;
			Reset();
		}

		/// <summary>
		/// Gives "(None)" when all sides are 1, otherwise e.g. "2; 1; 2; 1" in Left, Top, Right,
		/// Bottom order.
		/// </summary>
		public override string ToString() {
			if( IsDefault) {
				return("(None)");
			}
			return Left + "; " + Top + "; " + Right + "; " + Bottom;
		}

		/// <summary>
		/// Assigns all four sides first, then reports the width and height changes in separate
		/// calls, each only when non-zero. Example: from 1,1,1,1 to 3,1,2,1 Width goes from 2 to 5,
		/// reporting (3, 0). Invalidate runs even when nothing changed; values are not
		/// range-checked.
		/// </summary>
		public void SetBounds( int left, int top, int right, int bottom) {
			int oldWidth = Width;
			int oldHeight = Height;
			vLeft = left;
			vTop = top;
			vRight = right;
			vBottom = bottom;
			if( vParent != null) {
				if( oldWidth != Width) {
					vParent.AutoWidthHeightDiff( Width - oldWidth, 0);
				}
				if( oldHeight != Height) {
					vParent.AutoWidthHeightDiff( 0, Height - oldHeight);
				}
				vParent.Invalidate();
			}
		}

		[Browsable(false)]
		public bool IsDefault {
			// The default of 1 on every side is the state Reset sets.
			get { return (vLeft == 1 && vTop == 1 && vRight == 1 && vBottom == 1); }
		}

		/// <summary>
		/// Reports both changes in one call, and only when at least one is non-zero.
		/// </summary>
		public void Reset() {
			int oldWidth = Width;
			int oldHeight = Height;
			vLeft = vTop = vRight = vBottom = 1;
			if( vParent != null) {
			 if( oldWidth != Width || oldHeight != Height) {
					vParent.AutoWidthHeightDiff( Width - oldWidth, Height - oldHeight);
			 }
			 vParent.Invalidate(); 
			}
		}

		[RefreshProperties(RefreshProperties.Repaint)]
		public int All {
		 get {
			if( Left == Top && Left == Right && Left == Bottom) {
				return Left;
			}
			else {		
				return 0;
			}}
			set { 
				// Example: all sides 1 set to 3: Width and Height each go from 2 to 6, reporting
				// (4, 4).
				if( vLeft != value || vTop != value || vRight != value || vBottom != value) {
				 int oldWidth = Width;
				 int oldHeight = Height;
				 vLeft = vTop = vRight = vBottom = value;
				 if( vParent != null) {
				  // This call is made even when both changes are zero, e.g. Left 0, Right 2, Top
				  // 0, Bottom 2 set to 1.
				  vParent.AutoWidthHeightDiff( Width - oldWidth, Height - oldHeight);
				  vParent.Invalidate();
				 }
				}
			}
		}

		/// <summary>
		/// The designer writes All only when the sides match; the per-side methods below are its
		/// complement, so exactly one form is persisted.
		/// </summary>
		internal bool ShouldSerializeAll() {
			return(( Left == Top) && ( Left == Right) && ( Left == Bottom));
		}

		[RefreshProperties(RefreshProperties.Repaint)]
		public int Left {
			get { return vLeft; }
			// Reports only the horizontal change. Example: Left 1 set to 4 reports (3, 0).
			set { 
				if( vLeft != value) {
				 int oldValue = vLeft;
				 vLeft = value;
				 if( vParent != null) {
				  vParent.AutoWidthHeightDiff( vLeft - oldValue, 0);
				  vParent.Invalidate();
				 }
				}
			}
		}

		internal bool ShouldSerializeLeft() {
			return(!(( Left == Top) && ( Left == Right) && ( Left == Bottom)));
		}

		[RefreshProperties(RefreshProperties.Repaint)]
		public int Top {
			get { return vTop; }
			// Reports only the vertical change.
			set { 
				if( vTop != value) {
				 int oldValue = vTop;
				 vTop = value;
				 if( vParent != null) {
				  vParent.AutoWidthHeightDiff( 0, vTop - oldValue);
				  vParent.Invalidate();
				 }
				}
			}
		}
		
		internal bool ShouldSerializeTop() {
			return(!(( Left == Top) && ( Left == Right) && ( Left == Bottom)));
		}

		[RefreshProperties(RefreshProperties.Repaint)]
		public int Right {
			get { return vRight; }
			// Reports only the horizontal change, like Left.
			set { 
				if( vRight != value) {
				 int oldValue = vRight;
				 vRight = value;
				 if( vParent != null) {
				  vParent.AutoWidthHeightDiff( vRight - oldValue, 0);
				  vParent.Invalidate();
				 }
				}
			}
		}

		internal bool ShouldSerializeRight() {
			return(!(( Left == Top) && ( Left == Right) && ( Left == Bottom)));
		}

		[RefreshProperties(RefreshProperties.Repaint)]
		public int Bottom {
			get { return vBottom; }
			// Reports only the vertical change, like Top.
			set { 
				if( vBottom != value) {
				 int oldValue = vBottom;
				 vBottom = value;
				 if( vParent != null) {
				  vParent.AutoWidthHeightDiff( 0, vBottom - oldValue);
				  vParent.Invalidate();
				 }
				}
			}
		}

		internal bool ShouldSerializeBottom() {
			return(!(( Left == Top) && ( Left == Right) && ( Left == Bottom)));
		}

		/// <summary>
		/// Sums of opposite sides; the setters report changes in these totals.
		/// </summary>
		internal int Width {
			get { return vLeft + vRight; }
		}

		internal int Height {
			get { return vTop + vBottom; }
		}

	} // End Class CellPadding
#endregion

//
// GridColor 
// GridCellBorder
#region Color & Border

	[DesignTimeVisible(false)]
	public class GridColor : Component {

		private Color vBackColorCell;
		private Color vForeColorCell;

		public GridColor() {
			vBackColorCell = SystemColors.Window;
			vForeColorCell = SystemColors.WindowText;
		}

		public GridColor( System.Drawing.Color backColor) {
			vBackColorCell = backColor;
			// Given only a back color, the fore color keeps the system window text default.
			vForeColorCell = SystemColors.WindowText;
		}

		public GridColor( System.Drawing.Color backColor, System.Drawing.Color foreColor) {
			vBackColorCell = backColor;
			vForeColorCell = foreColor;
		}


    [Browsable(true), Category("Color"), Description("Farbe für die Ebene")]
		public Color BackColorCell {
			get { return vBackColorCell; }
			set { vBackColorCell = value; }
		}

		internal bool ShouldSerializeBackColorCell() {
			// The designer persists the color only when it differs from the parameterless
			// constructor's default.
			return( SystemColors.Window != vBackColorCell);
		}

    [Browsable(true), Category("Color"), Description("Farbe für die Ebene")]
		public Color ForeColorCell {
			get { return vForeColorCell; }
			set { vForeColorCell = value; }
		}

		internal bool ShouldSerializeForeColorCell() {
			// Persisted only when it differs from SystemColors.WindowText.
			return( SystemColors.WindowText != vForeColorCell);
		}

	} // End Class GridColor

	[DesignTimeVisible(false)]
	public class GridCellBorder : Component {
		
		private eDashStyle		vStyle;
		private Color			vColor;
		private int				vWidth;
		private eCellBorderSide	vSide;

		/// <summary>
		/// Defaults: left side, SystemColors.WindowFrame, width 1, solid.
		/// </summary>
		public GridCellBorder() {
			Init( eCellBorderSide.Left, SystemColors.WindowFrame, 1, eDashStyle.Solid);
		}

		public GridCellBorder( eCellBorderSide side, Color color) {
			Init( side, color, 1, eDashStyle.Solid);
		}

		public GridCellBorder( eCellBorderSide side, Color color, int width) {
			Init( side, color, width, eDashStyle.Solid);
		}

		public GridCellBorder( eCellBorderSide side, Color color, int width, eDashStyle style) {
			Init( side, color, width, style);
		}

		/// <summary>
		/// Every constructor goes through here, so a width outside 1–8 (e.g. 0 or 9) throws before
		/// any field is set.
		/// </summary>
		private void Init( eCellBorderSide side, Color color, int width, eDashStyle style) {
			if( width < 1 || width > 8) {
				throw new System.ArgumentOutOfRangeException( "Width", width, "Breite muß zwischen 1 und 8 sein");
			}
			vSide = side;
			vColor = color;
			vWidth = width;
			vStyle = style;
		}

		public eCellBorderSide BorderSide {
			get { return vSide; }
			set { vSide = value; }
		}

		public Color Color {
			get { return vColor; }
			set { vColor = value; }
		}

    internal bool ShouldSerializeBackColor() {
        // True when the color differs from SystemColors.WindowFrame, the default set by the
        // parameterless constructor.
        return( SystemColors.WindowFrame != vColor);
    }

		public int Width {
			get { return vWidth; }
			// Same range as Init: 1 to 8 inclusive, otherwise ArgumentOutOfRangeException.
			set { if( value < 1 || value > 8) {
							throw new System.ArgumentOutOfRangeException( "Width", value, "Breite muß zwischen 1 und 8 sein");
						}
						vWidth = value; }
		}

		internal bool ShouldSerializeWidth() {
			// Width 1 and solid style are the defaults, so only other values are persisted.
			return(!( vWidth == 1));
		}

		public eDashStyle Style {
			get { return vStyle; }
			set { vStyle = value; }
		}

		internal bool ShouldSerializeStyle() {
			return(!( vStyle == eDashStyle.Solid));
		}

	} // End Class CellBorder

	/// <summary>
	/// Typed list of borders over CollectionBase, accepting only items whose type is exactly
	/// GridCellBorder.
	/// </summary>
	public class GridCellBorderCollection : CollectionBase {

		private Grid	vGrid;
		
		internal GridCellBorderCollection() {
		}

		internal GridCellBorderCollection( Grid grd) {
			vGrid = grd;
		}

		internal void Dispose() {
		}

		public GridCellBorder this[ int idx] {
			get { return List[ idx] as GridCellBorder; }
			set { List[ idx] = value;}
		}

		public int Add( object obj) {
			if( obj == null) {
				throw new System.ArgumentException();
			}
			if( obj.GetType() != typeof( GridCellBorder)) {
				throw new System.ArgumentException();
			}
			return List.Add( obj);
		}

		/// <summary>
		/// Every item is checked before any is added, so one wrong item leaves the list unchanged;
		/// a null item throws NullReferenceException at GetType.
		/// </summary>
		public void AddRange( object[] itms) {
			if( itms == null) {
				throw new System.ArgumentNullException();
			}
			foreach( object itm in itms) {
				if( itm.GetType() != typeof( GridCellBorder)) {
					throw new System.ArgumentException();
				}
			}
			foreach( object itm in itms) {
				List.Add(itm);
			}
		}

	} // End Class CellBorderCollection
#endregion

	/// <summary>
	/// Typed list of colors over CollectionBase, accepting only items whose type is exactly
	/// GridColor.
	/// </summary>
	public class GridColorCollection : CollectionBase {

		private Grid	vGrid;
		
		internal GridColorCollection() {
		}

		internal GridColorCollection( Grid grd) {
			vGrid = grd;
		}

		internal void Dispose() {
		}

		public GridColor this[ int idx] {
			get { return List[ idx] as GridColor; }
			set { List[ idx] = value;}
		}

		public int Add( object obj) {
			if( obj == null) {
				throw new System.ArgumentException();
			}
			if( obj.GetType() != typeof( GridColor)) {
				throw new System.ArgumentException();
			}
			return List.Add( obj);
		}

		/// <summary>
		/// Every item is checked before any is added, so one wrong item leaves the list unchanged.
		/// </summary>
		public void AddRange( object[] itms) {
			if( itms == null) {
				throw new System.ArgumentNullException();
			}
			foreach( object itm in itms) {
				if( itm.GetType() != typeof( GridColor)) {
					throw new System.ArgumentException();
				}
			}
			foreach( object itm in itms) {
				List.Add(itm);
			}
		}

	} // End Class GridColorCollection

	/// <summary>
	/// Holds no cells itself: each indexer goes through vGrid.Rows[row].Cells[column], taking the
	/// column argument first and the row second.
	/// </summary>
	public class GridCellCollection  {

		internal Grid	vGrid;
		internal SortedList			vKeyList;

    internal GridCellCollection( Grid grid) {
				vGrid = grid;
				vKeyList = new SortedList();
		}

    internal GridCellCollection( ) {
				vGrid = null;
				vKeyList = new SortedList();
		}
		/// <summary>
		/// Clears and drops the key list; a second call does nothing.
		/// </summary>
		internal void Dispose() {
			if( vKeyList != null) {
				vKeyList.Clear();
				vKeyList = null;
			}
		}

		public GridCell this[ int colIndex, int rowIndex] {
			get { return vGrid.Rows[rowIndex].Cells[colIndex]; }
		}

		public GridCell this[ string colKey, int rowIndex] {
			get { return vGrid.Rows[rowIndex].Cells[colKey]; }
		}

		public GridCell this[ int colIdx, string rowKey] {
			get { return vGrid.Rows[rowKey].Cells[colIdx]; }
		}

		public GridCell this[ string colKey, string rowKey] {
			get { return vGrid.Rows[rowKey].Cells[colKey]; }
		}

		/// <summary>
		/// X is the column and Y the row.
		/// </summary>
		public GridCell this[ Point pt] {
			get { return vGrid.Rows[pt.Y].Cells[pt.X]; }
		}

	} // End Class GridCellCollection

	/// <summary>
	/// Columns of a grid. vKeyList maps each non-empty column Name to its column, and the
	/// CollectionBase hooks keep every row's cell list the same length and order as this list.
	/// </summary>
	public class GridColCollection : CollectionBase {

		/// <summary>
		/// Kept in step by NameChanged and the insert, remove, set and clear hooks; null after
		/// Dispose.
		/// </summary>
		internal SortedList			vKeyList;
		internal Grid	vGrid;

		internal GridColCollection( Grid grd) {
				vKeyList = new SortedList();
				vGrid = grd;
		}

		/// <summary>
		/// Nulling vKeyList first makes OnClear skip its dispose loop, so each column is disposed
		/// once here before Clear empties the rows.
		/// </summary>
		public void Dispose() {
			if( vKeyList != null) {
				vKeyList.Clear();
				vKeyList = null;
			}
			foreach( GridCol col in List) {
				col.Dispose();
			}
			Clear();
		}

		public GridCol this[ int idx] {
			get { return List[ idx] as GridCol; }
			set { List[ idx] = value;}
		}

		public GridCol this[ string key] {
			get {
				// A null or empty key, or a name not in vKeyList, throws ArgumentException.
				if( key == null || key == "") 
								throw new System.ArgumentException();
				
				int index = vKeyList.IndexOfKey(key);
				if (index == -1) 
								throw new System. ArgumentException();

				return vKeyList[key] as GridCol; 
			}
			set {
				if( key == null || key == "" || value == null) 
								throw new System.ArgumentException();
				
				if( value.GetType() != typeof( GridCol)) {
					throw new System.ArgumentException();
				}
				// Converts the name to the column's position in the list.
				int index = Search(key);
				if (index == -1) 
								throw new System. ArgumentException();
				// Setting by key replaces the column at its place in the grid.
				this[index] = value;
			}
		}

		/// <summary>
		/// Only the exact GridCol type is accepted; inserting runs OnInsert and OnInsertComplete,
		/// which set up the column and give every row a new cell.
		/// </summary>
		public int Add( object itm) {
			if( itm == null) {
				throw new System.ArgumentNullException();
			}
			if( itm.GetType() != typeof( GridCol)) {
				throw new System.ArgumentException();
			}
			return List.Add( itm);
		}

		public void AddRange( object[] itms) {
			if( itms == null) {
				throw new System.ArgumentNullException();
			}
			foreach( object itm in itms) {
				if( itm.GetType() != typeof( GridCol)) {
					throw new System.ArgumentException();
				}
			}
			foreach( object itm in itms) {
				List.Add(itm);
			}
		}

		/// <summary>
		/// BinarySearch compares xPos with the columns in list order. When not found, ~index is the
		/// insertion point, and one less picks the column before it. Example: insertion point 3
		/// gives 2; a position before the first column gives -1.
		/// </summary>
		internal int Search( int xPos) {
			int index = InnerList.BinarySearch(xPos); 
			if (index < 0) {
          index = ~index-1;
      }
			return index;
		}

		/// <summary>
		/// Name to key-list slot to column object to list position; -1 for an unknown name.
		/// </summary>
		internal int Search( string colKey) {
			int index = vKeyList.IndexOfKey(colKey);
			return index == -1 ? -1 : List.IndexOf(vKeyList.GetByIndex(index));
		}

		public void Insert( int index, object col) {
			if( col == null) {
				throw new System.ArgumentNullException();
			}
			if( col.GetType() != typeof( GridCol)) {
				throw new System.ArgumentException();
			}
			List.Insert( index, col);
		}

		public void MoveTo( int moveFrom, int moveTo) {
			Move( moveFrom, moveTo);
		}

		/// <summary>
		/// Moves the column at moveFrom, together with the directly following columns of deeper
		/// Outline.Level, to moveTo, carrying each row's cells along. Levels shift by colLevelDiff,
		/// so the moved column takes the level of the column at the target, or 0 at the end.
		/// InnerList is used, so the remove and insert hooks do not dispose the cells or create new
		/// ones.
		/// </summary>
		internal void Move( int moveFrom, int moveTo) {
			GridCol col = this[moveFrom];
			GridCell cell;
			int colLevel = col.Outline.Level;
			int colLevelDiff;
			int remIdx = moveFrom;
			System.Collections.ArrayList cols = new System.Collections.ArrayList();
			System.Collections.ArrayList cells = new System.Collections.ArrayList();
			cells.Add( new System.Collections.ArrayList());
			ArrayList tmp;

			// Alle Zellen in Array laden
			foreach( GridRow row in vGrid.Rows) {
				// Each removal shifts the next column into the same slot, so moveFrom and remIdx
				// are not advanced.
				cell = row[moveFrom];
				row.Cells.RemoveAt(remIdx);
				(cells[0] as System.Collections.ArrayList).Add(cell);
			}
			// Read before any column leaves the list, so moveTo still refers to the original
			// column order.
			if( moveTo < Count) {
				colLevelDiff = this[moveTo].Outline.Level - colLevel;
			}
			else {
				colLevelDiff = -colLevel;
			}
			InnerList.RemoveAt(moveFrom);
			cols.Add( col);

			// Each removal in front of the target shifts it left by one, so moveTo keeps pointing
			// at the same destination.
			if( moveTo > moveFrom) {
				moveTo--;
			}
			// Example: A(0), B(1), C(1), D(0) with Move(0, 4): A, B and C are taken out (moveTo
			// falls to 1), and D's level 0 ends the loop.
			while( moveFrom < Count && this[moveFrom].Outline.Level > colLevel) {
				foreach( GridRow row in vGrid.Rows) {
					cell = row[moveFrom];
					row.Cells.RemoveAt(remIdx);
					(cells[cells.Count-1] as System.Collections.ArrayList).Add(cell);
				}
				col = this[moveFrom];
				cells.Add( new System.Collections.ArrayList());
				InnerList.RemoveAt(moveFrom);
				cols.Add( col);
				if( moveTo > moveFrom) {
					moveTo--;
				}
			}
			
			// Columns are put back last-first at the same moveTo, so each earlier one pushes the
			// later ones right and the original order returns. In the example the result is D, A,
			// B, C.
			while( cols.Count > 0) {
				tmp = cells[cells.Count-1] as ArrayList;
				while( tmp.Count > 0) {
					cell = tmp[tmp.Count-1] as GridCell;
					tmp.RemoveAt(tmp.Count-1);
					// Each cell goes back into its own row at moveTo, so the order across rows
					// does not matter.
					cell.Row.Cells.InnerList.Insert(moveTo, cell);
				}
				cells.RemoveAt(cells.Count-1);
				col = cols[cols.Count-1] as GridCol;
				col.Outline._Level += colLevelDiff;
				cols.RemoveAt(cols.Count-1);
				InnerList.Insert(moveTo, col);
			}
			// Widths are recomputed from the leftmost position the move touched.
			vGrid.ColWidthChanged(System.Math.Min( moveFrom, moveTo));
		}
		
		/// <summary>
		/// Re-keys a renamed column; empty names are never keyed. A newName already in the map
		/// makes SortedList.Add throw ArgumentException.
		/// </summary>
		internal void NameChanged( GridCol col, string oldName, string newName) {
			if( oldName != null && oldName != "") {
				vKeyList.Remove( oldName);
			}
			if( newName != null && newName != "") {
				vKeyList.Add(newName, col);
			}
		}

		public void Remove( object col) {
			if( col == null) {
				throw new System.ArgumentException();
			}
			// Goes through CollectionBase, so OnRemove and OnRemoveComplete drop the column's
			// cells and key, and a column not in the list throws ArgumentException.
			List.Remove( col);
		}

		public void Remove( string key) {
			int index = vKeyList.IndexOfKey(key);
			if (index == -1) 
					throw new System. ArgumentException();
			Remove(vKeyList[key]);
		}

		/// <summary>
		/// Both ends are inclusive and removal runs high to low so lower indexes stay valid.
		/// Example: 2 to 4 removes 4, 3, then 2.
		/// </summary>
		public void RemoveRange( int indexFrom, int indexTo) {
			for( int i = indexTo; i >= indexFrom; i--) {
				RemoveAt(i);
			}
		}

		/// <summary>
		/// Removes columns from the end until a Fixed column or an empty list; the update bracket
		/// groups the removals. With no grid nothing happens.
		/// </summary>
		public void RemoveNoneFixed() {
			if( vGrid != null) {
				vGrid.BeginUpdate();
				while( Count > 0 && !this[ Count - 1].Fixed ) {
					RemoveAt( Count-1);
				}
				vGrid.EndUpdate();
			}
		}

		
		/// <summary>
		/// Runs before the column enters the list, so Init already receives its final index.
		/// </summary>
		protected override void OnInsert(int index, object value) {
			GridCol col = value as GridCol;
			
			base.OnInsert (index, value);
			col.Init( vGrid, index);
		}
		/// <summary>
		/// Runs before the column leaves the list; each row's cell at that index is disposed and
		/// removed so rows keep matching the columns.
		/// </summary>
		protected override void OnRemove(int index, object value) {
			foreach( GridRow row in vGrid.Rows) {
				row.Cells[index].Dispose();
				row.Cells.RemoveAt(index);
			}
			base.OnRemove (index, value);
		}
		
		/// <summary>
		/// Runs once the column is in the list: it keys the name, inserts a new cell for the column
		/// at the same index in each row, then recomputes widths from index. A duplicate name makes
		/// SortedList.Add throw ArgumentException.
		/// </summary>
		protected override void OnInsertComplete(int index, object vl) {
			if( vl != null) {
				GridCol col = vl as GridCol;

				base.OnInsertComplete(index, vl);
				
				if( col.Name != null && col.Name != "") {
					vKeyList.Add(col.Name, col);
				}
				
				foreach( GridRow row in vGrid.Rows) {
					row.Cells.Insert( index, new GridCell(col, row));
				}
				vGrid.ColWidthChanged(index);
				col.Invalidate();
			}
		}

		protected override void OnRemoveComplete(int index, object value) {
			if( value != null) {
				GridCol col = value as GridCol;
				// Read before the base call, with the focused row; afterwards focus is put back on
				// the same column index when that cell is still valid, i.e. on the column that
				// moved into the removed one's place.
				int oldIndex = col.Index;
				int rowIndex = vGrid.FocusCell.Y;
				if( col.Name != null && col.Name != "") {
					vKeyList.Remove(col.Name);
				}					

				base.OnRemoveComplete(index, value);

				vGrid.ColWidthChanged(index);
				vGrid.Selection.CheckValid();
				if( vGrid.IsValidCell( oldIndex, rowIndex)) {
					vGrid.SetFocusCell( new Point( oldIndex, rowIndex), true);
				}
				vGrid.Invalidate();
			}
		}

		/// <summary>
		/// Disposes every column while the list still holds them; skipped after Dispose has nulled
		/// vKeyList.
		/// </summary>
		protected override void OnClear() {
			if( vKeyList != null) {
				for( int i = 0; i < List.Count; i++) {
					this[i].Dispose();
				}
			}
			base.OnClear();
		}

		/// <summary>
		/// Runs after the list is emptied: the name map is cleared, every row's cells are disposed
		/// and cleared, widths are recomputed from 0, and the selection is checked again.
		/// </summary>
		protected override void OnClearComplete() {
 			if( vKeyList != null) {
				vKeyList.Clear();
			}
			for( int i = 0; i < List.Count; i++) {
				this[i].Dispose();
			}
			GridRow row;
			for( int j = 0; j < vGrid.Rows.Count; j++) {
				row = vGrid.Rows[j];
				for( int i = 0; i < row.Cells.Count; i++) {
					row.Cells[i].Dispose();
				}
				row.Cells.Clear();
			}
			base.OnClearComplete ();
			vGrid.ColWidthChanged(0);
			vGrid.Selection.CheckValid();
			vGrid.Invalidate();
		}
		
		/// <summary>
		/// Runs after this[index] = value replaced a column. The old column's name is unkeyed and
		/// the new one is set up at index and keyed. Widths are recomputed only when the width
		/// differs from the old column's, or from 0 when there was none.
		/// </summary>
		protected override void OnSetComplete(int index, object oldValue, object newValue) {
			GridCol col;
			int oldWidth = 0;

			if( newValue == null) {
				throw new System.ArgumentNullException( "newValue");
			}
			if( newValue.GetType() != typeof( GridCol)) {
				throw new System.ArgumentException();
			}
			if( oldValue != null) {
				col = oldValue as GridCol;
				oldWidth = col.Width;
				if( col.Name != null && col.Name != "") {
					vKeyList.Remove( col.Name);
				}					
			}			

			col = newValue as GridCol;
			col.Init( vGrid, index);
			if( col.Name != null && col.Name != "") {
				vKeyList.Add( col.Name, col);
			}
			base.OnSetComplete (index, oldValue, newValue);
			if( col.Width != oldWidth) {
				vGrid.ColWidthChanged(index);
			}
		}

	} // End Class GridColCollection


} // End Namespace
