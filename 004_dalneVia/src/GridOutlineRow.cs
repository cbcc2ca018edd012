/*
 * Keeps the outline (tree) state of one grid row and navigates a tree that is stored flat. Rows
 * sit in grid order and each has a Level; a row's descendants are the following rows with a
 * greater level, up to the next row whose level is equal or lower. Parent, children and siblings
 * are all found by scanning Rows forward or backward from the row's Index. Expanding and
 * collapsing shift the vVisibleCount counter of every descendant row and fire the grid's before
 * and after events, and the before event can cancel. AddChilds inserts new rows into that layout
 * and sets their level and counter, and node pictures are kept as private copies that are disposed
 * on replacement.
 */
using System;
using System.ComponentModel;
using System.Drawing;

namespace dalneVia {
    /// <summary>
    /// Outline Zeilen
    /// </summary>
    public class GridOutlineRow{
        // Membervariablen
        private GridRow vRow;
        /// <summary>
        /// Explicit marker that makes HasChild true even when no deeper row follows; otherwise the
        /// getter derives the answer from the next row.
        /// </summary>
        private bool    vHasChild;
        /// <summary>
        /// State as set by _OpenChild and _CloseChild, which test this flag; the public IsOpen
        /// instead derives its answer from the first child's visibility.
        /// </summary>
        private bool    vIsOpen;
        /// <summary>
        /// Depth in the tree, 0 for top-level rows; only _Level writes it.
        /// </summary>
        private int     vLevel;
        private int     vOpenCounter;
        private Bitmap  vImageOpen;
        private Bitmap  vImageClose;
        private Bitmap  vImageNone;
        private Bitmap  vImagePlus;
        private Bitmap  vImageMinus;
        private Bitmap  vImageEmpty;
        private object  vTag;

        /// <summary>
        /// #(Nicht verwenden)
        /// </summary>
        private GridOutlineRow(){
            // Only the internal constructor that receives a row is usable; this one throws
            // NotSupportedException if it is ever reached.
            throw new NotSupportedException("GridOutline-#ctor-Exception");
        }
        /// <summary>
        /// Intern: Initialisierung mit Row-Objekt
        /// </summary>
        internal GridOutlineRow( GridRow row){
            // Every member below reaches the grid through this row, so vRow must be set while they
            // are used.
            vRow = row;
        }
        /// <summary>
        /// Aufruf beim Schließen des Grid-Objektes
        /// </summary>
        internal void Dispose() {
            // The picture resets run before vRow is cleared because each setter calls
            // vRow.Invalidate.
            ResetPictureClose();
            ResetPictureNone();
            ResetPictureOpen();
            vRow = null;
        }
        /// <summary>
        /// interner Verwendung
        /// </summary>
        internal int _OpenCounter {
            // Plain storage with no logic of its own; ResetOpenCounter sets it back to 0.
            get {
                return vOpenCounter;
            }
            set {
                vOpenCounter = value;
            }
        }
        /// <summary>
        /// interner Verwendung
        /// </summary>
        internal bool _OpenChild(GridCol col, bool recursiv) {
            // result reports whether at least one descendant is Visible after its counter is
            // lowered; cancel starts true, so a row without children or already open skips the
            // state change and the after event at the end.
            bool result = false;
            bool cancel = true;

            Grid grd = vRow._Grid;

            if (HasChild) {                                         // und nur AusDoPos
                if (!vIsOpen) {
                    // The before event gets the column index, or -1 when no column is given, and
                    // its return value is the cancel flag.
                    cancel = grd.FireBeforeExpand(col == null ? -1 : col.Index, vRow.Index);
                    if (!cancel) {
                        // alle Datensätze mit dieser Ebene wieder anzeigen lassen
                        for (int i = vRow.Index+1; i < grd.Rows.Count && grd.Rows[i].Outline.Level > Level; i++) {
                            // The loop covers every deeper row, not only direct children. A
                            // counter instead of a flag keeps nested collapses apart: with this
                            // row and its child B both closed, a row under B was raised twice, so
                            // opening this row lowers it once and it still carries B's step.
                            grd.Rows[i].vVisibleCount--;
                            if (grd.Rows[i].Visible) {
                                grd.Rows[i].Invalidate();
                                result = true;
                            }
                        }
                    }
                }
                // Recursion runs even when this row was already open or its before event was
                // cancelled, and visits only direct children (Level + 1) that have children of
                // their own; their results are not added to this row's result.
                if (recursiv && LastChild != null) {
                    // für alle Kind-Objekte aufrufen
                    for (int i = FirstChild.Row; i <= LastChild.Row; i++) {
                        if (grd.Rows[i].Outline.Level == Level + 1 && grd.Rows[i].Outline.HasChild) {
                            grd.Rows[i].Outline._OpenChild(col, recursiv);
                        }
                    }
                }
                // vIsOpen changes only on an uncancelled expand of a closed row; the AutoWidth
                // update is limited to the given column and only runs when rows became visible.
                if (!cancel) {
                    vIsOpen = true;
                    if (result && col != null && col.AutoWidth == eWidthType.AutoWidth) { col.AutoWidthUpdate(); }
                    vRow.Invalidate();
                    grd.RowHeightChanged(vRow.Row);
                    // The after event receives -1 as the column index, whatever column the before
                    // event got.
                    grd.FireAfterExpand(-1, vRow.Index);
                }
            }
            return result;
        }
        /// <summary>
        /// interner Verwendung
        /// </summary>
        internal bool _CloseChild(GridCol col, bool recursiv) {
            // Follows the same pattern as _OpenChild: the before event can cancel, and recursion
            // and the final state change obey the same conditions.
            bool result = false;
            bool cancel = true;

            Grid grd = vRow._Grid;

            if (HasChild) {                                                     // und nur AusDoPos or Out
                if (vIsOpen) {
                    cancel = grd.FireBeforeCollapse(col == null ? -1 : col.Index, vRow.Index);
                    if (!cancel) {
                        // Datensätze mit dieser Ebene ausblenden
                        for (int i = vRow.Index+1; i < grd.Rows.Count && grd.Rows[i].Outline.Level > Level; i++) {
                            // Raising the counter of each deeper row hides the whole subtree; rows
                            // already hidden under a closed child get a second step, which a later
                            // expand of this row removes again.
                            grd.Rows[i].vVisibleCount++;
                            if (!grd.Rows[i].Visible) {
                                grd.Rows[i].Invalidate();
                                result = true;
                            }
                        }
                    }
                }
                // Collapsing inner nodes too means their descendants keep one counter step from
                // the inner collapse after a later non-recursive expand of this row.
                if (recursiv && LastChild != null) {
                    // für alle Kind-Objekte aufrufen
                    for (int i = FirstChild.Row; i <= LastChild.Row; i++) {
                        if (grd.Rows[i].Outline.Level == Level + 1 && grd.Rows[i].Outline.HasChild) {
                            grd.Rows[i].Outline._CloseChild(col, recursiv);
                        }
                    }
                }
                if (!cancel) {
                    // Marked closed only when the collapse went ahead.
                    vIsOpen = false;
                    if (result && col != null && col.AutoWidth == eWidthType.AutoWidth) { col.AutoWidthUpdate(); }
                    vRow.Invalidate();
                    grd.RowHeightChanged(vRow.Row);
                    grd.FireAfterCollapse(-1, vRow.Index);
                }
            }
            return result;
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/HasChild/*' />
        public bool HasChild {
            get {
                // dynamisch
                if (vHasChild) {
                    return true;
                }
                // Without the marker the row has children exactly when the very next row is
                // deeper; the last row in the grid never does.
                int rowCount = vRow._Grid.Rows.Count;
                int i = vRow.Index+1;

                return i < rowCount && vRow._Grid.Rows[i].Outline.Level > vLevel;
            }
            set {
                // Only the marker changes; clearing it does not hide real child rows, which still
                // make the getter return true.
                if (vHasChild != value) {
                    vHasChild = value;
                    vRow.Invalidate();
                }
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/IsOpen/*' />
        public bool IsOpen {
            get {
                // True only when a child row exists and the first one is visible, so a row marked
                // through HasChild but without child rows reads as closed.
                if (HasChild && FirstChild != null && FirstChild.Visible) {
                    return true;
                } else {
                    return false;
                }
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/Level/*' />
        public int Level {
            get {
                return vLevel;
            }
        }
        /// <summary>
        /// intern verwendet
        /// </summary>
        internal int _Level {
            // Internal writable view of the same field; AddChilds uses it to place new rows one
            // level below their parent.
            get {
                return vLevel;
            }
            set {
                vLevel = value;
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/Count/*' />
        public int Count {
            get {
                Grid       grid  = vRow._Grid;
                int        count = 0;
                int        l     = grid.Rows.Count;
                GridRow    row;

                // Counts direct children only: rows exactly one level deeper are counted, deeper
                // ones are skipped, and the scan stops at the first row at this level or above.
                // For levels 0,1,2,1,0 read from the first row the result is 2.
                for(int i = vRow.Row + 1; i < l; i++) {
                    row = grid.Rows[i];

                    if (row.Outline.Level == vRow.Outline.Level + 1)
                        count++;
                    else if (row.Outline.Level <= vRow.Outline.Level)
                        break;
                }

                return count;
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/NextVisibleRow/*' />
        [Browsable(false)]
        public GridRow NextVisibleRow {
            get {
                int i = vRow.Index + 1;
                var rows = vRow._Grid.Rows;
                while (i < rows.Count) {
                    // Returns the next visible sibling, skipping deeper rows and hidden siblings;
                    // a shallower row ends the parent's block, so null comes back.
                    if (rows[i].Outline.Level == vLevel && rows[i].Visible) {
                        return rows[i];
                    } else if (rows[i].Outline.Level < vLevel) {
                        break;
                    }
                    i++;
                }
                return null;
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/PrevVisibleRow/*' />
        [Browsable(false)]
        public GridRow PrevVisibleRow {
            get {
                GridRowCollection rows  = vRow._Grid.Rows;
                int               count = vRow._Grid.Rows.Count;

                // Same search backward: the first visible row at this level found before a
                // shallower row is reached.
                for(int i = vRow.Index - 1; i >= 0; i--) {
                    int level = rows[i].Outline.Level;
                    if (level == vLevel && rows[i].Visible)
                        return rows[i];
                    else if (level < vLevel)
                        break;
                }

                return null;
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/Parent/*' />
        [Browsable(false)]
        public GridRow Parent {
            get {
                // Top-level rows have no parent; otherwise the nearest earlier row with a lower
                // level is returned, so a level-2 row right after a level-0 row gets the level-0
                // row.
                if (vLevel > 0) {
                    for(int i = vRow.Index - 1; i >= 0; i--) {
                        if (vRow._Grid.Rows[i].Outline.Level < vLevel) {
                            return vRow._Grid.Rows[i];
                        }
                    }
                }
                return null;
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/FirstChild/*' />
        [Browsable(false)]
        public GridRow FirstChild {
            get {
                // The index check keeps the last row from reading past the end; any deeper level
                // qualifies here, while LastChild only looks at Level + 1.
                if (vRow.Index < vRow._Grid.Rows.Count - 1 && vRow._Grid.Rows[vRow.Index + 1].Outline.Level > vLevel) {
                    return vRow._Grid.Rows[vRow.Index + 1];
                } else {
                    return null;
                }
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/LastChild/*' />
        [Browsable(false)]
        public GridRow LastChild {
            get {
                GridRowCollection rows = vRow._Grid.Rows;
                int i;
                int l = rows.Count;
                int level;
                GridRow lastRow = null;

                // Keeps the last row at Level + 1 seen before the block ends, so for levels
                // 0,1,2,1,2 read from the first row it returns the fourth row; null when there is
                // none.
                for(i = vRow.Index + 1; i < l; i++) {
                    level = rows[i].Outline.Level;

                    if (level <= vLevel) {
                        break;
                    } else if (level == vLevel + 1) {
                        lastRow = rows[i];
                    }
                }
                return lastRow;
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/PrevRow/*' />
        [Browsable(false)]
        public GridRow PrevRow {
            get {
                GridRowCollection rows = vRow._Grid.Rows;
                int               l    = rows.Count;

                // Same sibling search as PrevVisibleRow, but visibility is ignored.
                for(int i = vRow.Index - 1; i >= 0; i--) {
                    int level = rows[i].Outline.Level;

                    if (level == vLevel)
                        return rows[i];
                    else if (level < vLevel)
                        break;

                }

                return null;
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/NextRow/*' />
        [Browsable(false)]
        public GridRow NextRow {
            get {
                GridRowCollection rows = vRow._Grid.Rows;
                int               l    = rows.Count;

                // Next sibling regardless of visibility; AddChilds walks children with it and uses
                // it to find where this row's block ends.
                for(int i = vRow.Index + 1; i < rows.Count; i++) {
                    int level = rows[i].Outline.Level;

                    if (level == vLevel)
                        return rows[i];
                    else if (level < vLevel)
                        break;

                }
                return null;
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/FullPath/*' />
        [Browsable(false)]
        public string FullPath(int columnIndex) {
            // Joins the levels with "/".
            return FullPath(columnIndex, "/");
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/FullPath/*' />
        [Browsable(false)]
        public string FullPath(int columnIndex, string pathSeparator) {
            string outline   = "";
            string thisvalue;
            GridRow    row   = vRow;

            // A null separator becomes empty, so the parts are simply joined.
            if (pathSeparator == null) { pathSeparator = ""; }
            do {
                // A row whose cell Value is null contributes the literal "<null>"; any other row
                // contributes the cell's Text.
                if (row.Cells[columnIndex].Value == null) {
                    thisvalue = "<null>";
                } else {
                    thisvalue = row.Cells[columnIndex].Text;
                }
                // Each step prepends the text, so the path reads from the top level down: with
                // root text A and child text B, outline goes from "B/" to "A/B/".
                outline  = thisvalue + pathSeparator + outline;
                row      = row.Outline.Parent;
            } while (row != null);

            if (outline.Length > 0) {
                // Strips the separator left at the end by the first iteration, turning "A/B/" into
                // "A/B"; an empty separator removes nothing.
                outline = outline.Remove(outline.Length - pathSeparator.Length, pathSeparator.Length);
            }
            return outline;
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/PictureClose/*' />
        public Bitmap PictureClose{
            get{
                return vImageClose;
            }
            set{
                // Reference comparison against the stored copy: passing the same source bitmap
                // again still replaces the copy with a new one, while assigning null when nothing
                // is held does nothing.
                if (vImageClose != value) {
                    if (vImageClose != null) {
                        vImageClose.Dispose();
                    }
                    // klonen, sonst im VS2022 veränderbar !!
                    vImageClose = value == null ? null : new Bitmap((Image)value);
                    // The copy, not the caller's bitmap, is made transparent and later disposed,
                    // so the caller keeps ownership of what it passed.
                    vImageClose?.MakeTransparent();
                    // Only this row is repainted, unlike the grid-wide pictures in GridOutline,
                    // which invalidate the whole grid.
                    vRow.Invalidate();
                }
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/ResetPictureClose/*' />
        public void ResetPictureClose(){
            // Disposes the held copy through the setter.
            PictureClose = null;
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/PictureOpen/*' />
        public Bitmap PictureOpen{
            get{
                return vImageOpen;
            }
            set{
                if (vImageOpen != value) {
                    if (vImageOpen != null) {
                        vImageOpen.Dispose();
                    }
                    // Same copying rule as PictureClose: a private copy is stored, made
                    // transparent and disposed on replacement.
                    vImageOpen = value == null ? null : new Bitmap((Image)value);
                    vImageOpen?.MakeTransparent();
                    vRow.Invalidate();
                }
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/ResetPictureOpen/*' />
        public void ResetPictureOpen(){
            PictureOpen = null;
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/PictureNone/*' />
        public Bitmap PictureNone{
            get{
                return vImageNone;
            }
            set{
                if (vImageNone != value) {
                    if (vImageNone != null) {
                        vImageNone.Dispose();
                    }
                    // Same copy, transparency and repaint sequence as the other pictures.
                    vImageNone = value == null ? null : new Bitmap((Image)value);
                    vImageNone?.MakeTransparent();
                    vRow.Invalidate();
                }
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/ResetPictureNone/*' />
        public void ResetPictureNone(){
            PictureNone = null;
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/PicturePlus/*' />
        public Bitmap PicturePlus{
            get{
                return vImagePlus;
            }
            set{
                if (vImagePlus != value) {
                    if (vImagePlus != null) {
                        vImagePlus.Dispose();
                    }
                    // Same copying rule; the caller's bitmap stays untouched.
                    vImagePlus = value == null ? null : new Bitmap((Image)value);
                    vImagePlus?.MakeTransparent();
                    vRow.Invalidate();
                }
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/ResetPicturePlus/*' />
        public void ResetPicturePlus(){
            PicturePlus = null;
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/PictureMinus/*' />
        public Bitmap PictureMinus{
            get{
                return vImageMinus;
            }
            set{
                if (vImageMinus != value) {
                    if (vImageMinus != null) {
                        vImageMinus.Dispose();
                    }
                    // Same copying rule; null only disposes the held copy.
                    vImageMinus = value == null ? null : new Bitmap((Image)value);
                    vImageMinus?.MakeTransparent();
                    vRow.Invalidate();
                }
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/ResetPictureMinus/*' />
        public void ResetPictureMinus(){
            PictureMinus = null;
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/PictureEmpty/*' />
        public Bitmap PictureEmpty{
            get{
                return vImageEmpty;
            }
            set{
                if (vImageEmpty != value) {
                    if (vImageEmpty != null) {
                        vImageEmpty.Dispose();
                    }
                    // Same copying rule as the other five row pictures.
                    vImageEmpty = value == null ? null : new Bitmap((Image)value);
                    vImageEmpty?.MakeTransparent();
                    vRow.Invalidate();
                }
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/ResetPictureEmpty/*' />
        public void ResetPictureEmpty(){
            PictureEmpty = null;
        }
		/// <include file='Grid.xml'
		///  path='Grid/GridOutlineRow/Tag/*' />
		[Description("Benutzerdefinierte Daten"), DefaultValue(null)]
		public object Tag {
			get {
				// Held for the caller only; nothing in this class reads it.
				return this.vTag;
			}
			set {
				this.vTag = value;
			}
		}
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/AddChilds/*' />
        public int AddChilds(int count) {
            // Appends after the last direct child, since Count is the largest start position the
            // other overload accepts.
            return AddChilds(count, Count);
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/AddChilds/*' />
        public int AddChilds(int count, int startRow) {
            Grid       grid;
            GridRow    row;
            GridRow    start;
            int        index;
            int        c;
            bool       open;

            grid = vRow._Grid;
            // FirstChild, Count and IsOpen are read before any row is inserted, so they describe
            // the children as they were.
            start = FirstChild;

            c = Count;
            open = IsOpen;
            try {
                // startRow may equal Count, meaning after the last child; for a row with 3
                // children 0 to 3 are allowed and 4 throws.
                if (startRow < 0 || startRow > c) {
                    throw (new ArgumentOutOfRangeException("StartRow", startRow, "Index von 0 bis ChildCount"));
                } // if
                if (count <= 0) {
                    throw (new ArgumentOutOfRangeException("Count", count, "Anzahl muss größer 0 sein"));
                } // if

                // The insertion and the level and counter changes are batched between BeginUpdate
                // and the EndUpdate in finally.
                grid.BeginUpdate();

                // A row without children yet is marked closed, so a later _OpenChild on it goes
                // through the expand.
                if (!HasChild) { vIsOpen = false; }

                // den ersten für die Position ermitteln
                while(startRow > 0 && start != null) {
                    // Walks startRow siblings forward from the first child; when startRow equals
                    // the child count this runs off the end and start becomes null.
                    start = start.Outline.NextRow;
                    startRow--;
                }

                // Indexposition ermitteln
                if (start == null) {
                    // am Ende Hinzufügen
                    if (NextRow != null) {
                        // New rows go just before this row's next sibling, which is after all of
                        // its descendants.
                        index = NextRow.Index;
                    } else {
                        // letzte Zeile mit größerer Ebene prüfen
                        index = vRow.Index;
                        // Without a next sibling the scan stops at the first shallower row or the
                        // grid's end. Example: with levels 0,1,1,0, for the level-1 row at index 2
                        // the row at index 3 is level 0, so the new rows go in at 3.
                        for(index = vRow.Index; index < grid.Rows.Count; index++) {
                            if (grid.Rows[index].Outline.Level < vLevel) { break; }
                        }
                    }
                } else {
                    // Indexposition der Zeile zum einfügen
                    index = start.Index;
                }
                grid.AddRows(count, index, false);

                for(int i = 0; i < count; i++) {
                    row = grid.Rows[index + i];
                    row.Outline._Level = Level + 1;
                    // When the children are showing, new rows start with counter 0; under a closed
                    // parent they get one step more than the parent's own counter, as if that
                    // collapse had already been applied to them.
                    row.vVisibleCount = open ? 0 : vRow.vVisibleCount + 1;
                } // for
                // The first new row sits at this index, and the others follow at consecutive
                // indexes.
                return index;
            } finally { grid.EndUpdate(); }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/CloseChild/*' />
        public void CloseChild() {
            // Uses the column of the focused cell for the events and the AutoWidth update; with no
            // columns the call does nothing.
            if (vRow._Grid.Cols.Count > 0) {
                _CloseChild(vRow._Grid.Cols[vRow._Grid.FocusCell.X], false);
            } // if
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/CloseChildAll/*' />
        public void CloseChildAll() {
            // Recursive variant: inner nodes with children are collapsed as well.
            if (vRow._Grid.Cols.Count > 0) {
                _CloseChild(vRow._Grid.Cols[vRow._Grid.FocusCell.X], true);
            } // if
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/OpenChild/*' />
        public void OpenChild() {
            // Expands only this row, using the focused cell's column.
            if (vRow._Grid.Cols.Count > 0) {
                _OpenChild(vRow._Grid.Cols[vRow._Grid.FocusCell.X], false);
            } // if
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/OpenChildAll/*' />
        public void OpenChildAll() {
            // Recursive variant: inner nodes with children are expanded as well.
            if (vRow._Grid.Cols.Count > 0) {
                _OpenChild(vRow._Grid.Cols[vRow._Grid.FocusCell.X], true);
            } // if
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutlineRow/ResetOpenCounter/*' />
        public void ResetOpenCounter() {
            // Only zeroes the counter; nothing else in this class changes it apart from the
            // _OpenCounter setter.
            this.vOpenCounter = 0;
        }
    } // class
} // namespace
