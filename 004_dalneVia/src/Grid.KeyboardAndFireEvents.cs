/*
 * Handles keyboard navigation and selection for the grid, and raises its cancelable before/after
 * events. OnKeyDown starts from the focus cell and first lets a cell edit control claim the key.
 * Navigation keys then pick a target column and row, which is clamped to the non-fixed area and
 * moved on past cells that cannot take focus. The selection is rebuilt through SetSelectionRect
 * and SetCurrSelection, the focus is moved and the selection events are raised, and OnKeyUp closes
 * that sequence through the shared vTmpKeyIsDown flag. PreProcessMessage takes over key-down
 * messages when UseTabKey is on, each Fire helper raises one event only when it has subscribers,
 * and the Cursor getter returns resize cursors near header borders.
 */
using System;
using System.Threading;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;
using System.ComponentModel.Design;

namespace dalneVia
{
    /// <summary>
    /// Das erweiterte TableGrid-Control
    /// </summary>
    public partial class Grid : UserControl, iGridParent {
        #region Methoden
        #region Keyboard Action

        /// <summary>
        /// The local col and row start at the focus cell and are changed by the key switch. The
        /// block that updates selection and focus, and sets e.Handled, runs only when they end up
        /// different from vFocusCell. Keys that leave the position unchanged, such as Escape or
        /// Alt+Return, therefore stay unhandled for the base control.
        /// </summary>
        protected override void OnKeyDown(KeyEventArgs e) { // OnKeyDown
            int col = vFocusCell.X;
            int row = vFocusCell.Y;
            int sum = 0;
            int maxRow = Rows.Count;
            int maxCol = Cols.Count;

            // When the focus cell lies outside the grid (for example -1 with no focus) or the
            // control is disposed, nothing runs, not even base.OnKeyDown, so KeyDown subscribers
            // are not called in that case.
            if (col > -1 && row > -1 && col < maxCol && row < maxRow && !IsDisposed) {
                int oldCol = col;
                int oldRow = row;
                int stop;
                // This is read before anything changes, so that FireAfterSelectionChange can
                // compare the new cell's Selected state against it.
                bool oldSelState = this[oldCol, oldRow].Selected;
                int fixedRowCount = FixedRowCount;
                bool controlEditDown = false;
                GridCol colTyp = vColList[col];
                GridRow rowTyp = vRowList[row];
               
                // Pixel height left for scrolling rows below the fixed rows; PageUp and PageDown
                // use it as the page size.
                stop = ClientRectangle.Height - RowsHeightFixed;

                // Ctrl+Shift+Alt with a digit from 1 to 8 sets one flag in vKeyHistory; e.KeyCode
                // - Keys.D1 gives index 0 for D1 up to 7 for D8.
                if (e.KeyCode >= Keys.D1 && e.KeyCode <= Keys.D8 &&
                    e.Modifiers == (Keys.Shift | Keys.Control | Keys.Alt)) {
                    int countTrue = 0;

                    vKeyHistory[e.KeyCode - Keys.D1] = true;
                    foreach (bool oneBool in vKeyHistory) {
                        if (oneBool) {
                            countTrue++;
                        }
                    }

                    // Once every flag is set, in whatever order the digits came, every cell's
                    // Value is overwritten with a fixed text.
                    if (countTrue == vKeyHistory.Length) {
                        foreach (GridRow oneRow in Rows) {
                            foreach (GridCell oneCell in oneRow.Cells) {
                                oneCell.Value = "dalneVia © by Jan Beispiel";
                            }
                        }
                    }
                } else {
                    // Any key outside that combination resets the collected flags, so the digits
                    // must be pressed with no other key in between.
                    for (int i = 0; i < 7; i++) {
                        vKeyHistory[i] = false;
                    }
                }

                // The key starts editing only if the focus cell has edit-control info and
                // e.KeyData (key plus modifiers) equals its KeyEditBegin. CellBeforeEdit
                // subscribers can cancel the start. controlEditDown then skips the navigation
                // switch, so the same key does not also move the focus.
                if (this[col, row]._ControlEditInfo != null) {
                    ControlEditInfo htmp = this[col, row]._ControlEditInfo;

                    if (e.KeyData == htmp.KeyEditBegin) {
                        bool allowEdit = true;

                        if (CellBeforeEdit != null) {
                            CellBeforeEditEventArgs args = new CellBeforeEditEventArgs(col, row);
                            CellBeforeEdit(this, args);
                            allowEdit = !args.Cancel;
                        }

                        if (allowEdit) {
                            this[col, row].BeforeEdit(true);
                            controlEditDown = true;
                        }
                    }
                }

                // Raised after the edit check, so a KeyDown subscriber that sets e.Handled stops
                // the navigation below.
                base.OnKeyDown(e);
                if (!e.Handled && !controlEditDown) {
                    switch (e.KeyCode) {
                        case Keys.Escape:
                            // Escape aborts a mouse drag in progress. Sizing puts back the width
                            // or height saved in vTmpHeightWidth for the column or row at
                            // vTmpRowCol. Moving clears the drag points and indexes and repaints.
                            switch (vCurrMouseMode) {
                                case eMouseMode.ColumnSizing:
                                    colTyp = vColList[vTmpRowCol];
                                    vCurrMouseMode = eMouseMode.None;
                                    colTyp.Width = vTmpHeightWidth;
                                    Cursor = Cursors.Default;
                                    colTyp.Invalidate();
                                    break;

                                case eMouseMode.ColumnMoving:
                                case eMouseMode.RowMoving:
                                    vCurrMouseMode = eMouseMode.None;
                                    vTmpMoveFrom = vTmpMoveTo = Point.Empty;
                                    vTmpRowCol = vTmpTopLeft = -1;
                                    Invalidate();
                                    break;

                                case eMouseMode.RowSizing:
                                    rowTyp = vRowList[vTmpRowCol];
                                    vCurrMouseMode = eMouseMode.None;
                                    rowTyp.Height = vTmpHeightWidth;
                                    Cursor = Cursors.Default;
                                    rowTyp.Invalidate();
                                    break;
                            }
                            break;

                        // Alt+Return or Alt+Space toggles the outline node of the focus cell's
                        // column or row, without moving the focus.
                        case Keys.Return:
                        case Keys.Space:
                            if (e.Alt) {
                                if (colTyp.OutlineMode || rowTyp.OutlineMode) {
                                    HandleOutlineClick(colTyp, rowTyp, eOutlineClickMode.Turn);
                                }
                            }
                            break;

                        // Home goes to the first non-fixed column, and with Control also to the
                        // first non-fixed row; vTmpCursorPosition follows the new target.
                        case Keys.Home:
                            col = FixedColCount;
                            if (e.Control) {
                                row = fixedRowCount;
                            }
                            vTmpCursorPosition = new Point(col, row);
                            break;

                        case Keys.End:
                            col = maxCol - 1;
                            if (e.Control) {
                                row = maxRow - 1;
                            }
                            vTmpCursorPosition = new Point(col, row);
                            break;

                        // Alt+Left closes the outline node and Control+Left jumps to the first
                        // non-fixed column. Otherwise the cursor steps one column left and past
                        // merged or spanned cells.
                        case Keys.Left:
                            if (e.Alt) {
                                if (colTyp.OutlineMode || rowTyp.OutlineMode) {
                                    HandleOutlineClick(colTyp, rowTyp, eOutlineClickMode.Close);
                                    Invalidate();
                                }
                            } else if (e.Control) {
                                col = FixedColCount;
                            } else {
                                col--;
                                // With merging on, the cursor keeps stepping left while the cell
                                // to its right can merge with it. Example: cells 3 to 5 merge and
                                // the focus is on 5. col becomes 4, then 3 (5 merges 4), then 2 (4
                                // merges 3), and stops because 3 does not merge 2. The cursor
                                // lands just left of the block.
                                if (Rows[row].CellMerge) {
                                    while (col > 0 && this[col + 1, row].CanMergeHorz(this[col, row])) {
                                        col--;
                                    }
                                }
                                // With spanning on, leaving a cell whose vCellSpan is set puts the
                                // cursor one column left of vCellSpan.Col.Index. The cursor then
                                // keeps stepping left over cells whose vCellSpan is set but whose
                                // vCellSpanList is empty.
                                if (vCellSpan) {
                                    if (this[col + 1, row].vCellSpan != null) {
                                        col = this[col + 1, row].vCellSpan.Col.Index - 1;
                                    }
                                    while (col > 0 && this[col, row].vCellSpan != null && this[col, row].vCellSpanList.Count == 0) {
                                        col--;
                                    }
                                }
                            }
                            vTmpCursorPosition.X = col;
                            break;

                        // Mirrors Left: Alt opens the outline node, Control jumps to the last
                        // column, and otherwise the cursor steps right past merged and spanned
                        // cells. col may reach maxCol here and is clamped further down.
                        case Keys.Right:
                            if (e.Alt) {
                                if (colTyp.OutlineMode || rowTyp.OutlineMode) {
                                    HandleOutlineClick(colTyp, rowTyp, eOutlineClickMode.Open);
                                    Invalidate();
                                }
                            } else if (e.Control) {
                                col = maxCol - 1;
                            } else {
                                col++;
                                if (Rows[row].CellMerge) {
                                    while (col < maxCol && this[col, row].CanMergeHorz(this[col - 1, row])) {
                                        col++;
                                    }
                                }
                                if (vCellSpan) {
                                    if (this[col - 1, row].vCellSpan != null) {
                                        col = this[col - 1, row].vCellSpan.Col.Index + 1;
                                    }
                                    while (col < maxCol && this[col, row].vCellSpan != null && this[col, row].vCellSpanList.Count == 0) {
                                        col++;
                                    }
                                }
                            }
                            vTmpCursorPosition.X = col;
                            break;

                        // Up moves one row, skipping rows merged vertically in this column. With
                        // Control it goes to the first non-fixed row. A row that falls into the
                        // fixed area is clamped further down.
                        case Keys.Up:
                            if (e.Control) {
                                row = fixedRowCount;
                            } else {
                                row--;
                                if (Cols[col].CellMerge) {
                                    while (row > 0 && this[col, row + 1].CanMerge(this[col, row])) {
                                        row--;
                                    }
                                }
                            }
                            vTmpCursorPosition.Y = row;
                            break;

                        // Down mirrors Up, but clamps to the last row right away because the merge
                        // loop can run one past it.
                        case Keys.Down:
                            if (e.Control) {
                                row = maxRow - 1;
                            } else {
                                row++;
                                if (Cols[col].CellMerge) {
                                    while (row < maxRow && this[col, row - 1].CanMerge(this[col, row])) {
                                        row++;
                                    }
                                }
                            }
                            if (row > maxRow - 1) {
                                row = maxRow - 1;
                            }
                            vTmpCursorPosition.Y = row;
                            break;

                        // Walks upward and adds row heights while the total stays below stop.
                        // Example: stop 100, rows 20 px high, focus row 10. Rows 10, 9, 8 and 7
                        // fit (sum 80), and row 6 would reach 100, so the cursor lands on row 6,
                        // four rows up.
                        case Keys.PageUp:
                            while (row >= fixedRowCount && Rows[row].Height + sum < stop) {
                                sum += Rows[row].Height;
                                row--;
                            }
                            vTmpCursorPosition.Y = row;
                            break;

                        case Keys.PageDown:
                            // Pre-increments, then adds heights until a row does not fit, then
                            // steps back one unless it ended on the last row. Example: stop 100,
                            // rows 20 px high, row 10. The loop stops at 15 (sum 80 plus 20) and
                            // the cursor lands on 14. Running past the end gives maxRow, which the
                            // step back turns into the last row.
                            while (++row < maxRow && Rows[row].Height + sum < stop) {
                                sum += Rows[row].Height;
                            }
                            if (row != maxRow - 1) {
                                row--;
                            }
                            vTmpCursorPosition.Y = row;
                            break;
                    }
                }

                if (vFocusCell.X != col || vFocusCell.Y != row) {
                    Keys cntrl = e.Modifiers;

                    // An open edit control is ended through AfterEdit on its own cell before the
                    // focus leaves it.
                    if (vCurrFocusControl != null) {
                        this[vCurrFocusControlCell].AfterEdit(true);
                    }

                    // cntrl is a working copy of the modifiers. Shift makes the selection extend
                    // from the anchor, so it is dropped for the Single selection type.
                    if (vSelectionType == eSelectionType.Single && (cntrl & Keys.Shift) == Keys.Shift) {
                        cntrl &= ~Keys.Shift;
                    }

                    // In Single and One selection modes Control is dropped. For Row and Column
                    // selection types all modifiers are cleared, so keys always start a new
                    // selection there.
                    if ((vSelectionMode == eSelectionMode.Single || vSelectionMode == eSelectionMode.One)) {
                        if ((cntrl & Keys.Control) == Keys.Control) {
                            cntrl &= ~Keys.Control;
                        }
                        if (vSelectionType == eSelectionType.Row || vSelectionType == eSelectionType.Column) {
                            cntrl = Keys.None;
                        }
                    }

                    // Direction of the move on each axis (-1, 0 or 1), taken before clamping. The
                    // search for a focusable cell below steps along it.
                    int incPosX = Math.Sign(col - vFocusCell.X);
                    int incPosY = Math.Sign(row - vFocusCell.Y);
                    // Clamp into the non-fixed part of the grid.
                    if (col < FixedColCount) {
                        col = FixedColCount;
                    }
                    if (col > maxCol - 1) {
                        col = maxCol - 1;
                    }
                    if (row < FixedRowCount) {
                        row = FixedRowCount;
                    }
                    if (row > maxRow - 1) {
                        row = maxRow - 1;
                    }
                    // Steps along the move direction until a cell has CanFocused. If a step leaves
                    // the range, that coordinate is set to the last index (or 0 if it went
                    // negative) and its direction is reversed. An axis with direction 0 stays put.
                    while (this[col, row].CanFocused == false) {
                        col += incPosX;
                        row += incPosY;
                        if (col < FixedColCount || col > maxCol - 1) {
                            col = col >= 0 ? maxCol - 1 : 0;
                            incPosX *= -1;
                        }
                        if (row < FixedRowCount || row > maxRow - 1) {
                            row = row >= 0 ? maxRow - 1 : 0;
                            incPosY *= -1;
                        }
                    }

                    // Removes the old rectangle's effect before it is replaced; see DrawCurrCell
                    // for how the flag works.
                    SetCurrSelection(false);
                    // Without Shift, every selected cell is cleared, visiting only rows whose
                    // SelCellCount is above zero, and the target becomes the new anchor. With
                    // Shift the anchor in vLastCellByMouse stays, so the rectangle reaches from
                    // the anchor to the new cell.
                    if ((cntrl & Keys.Shift) == 0) {
                        for (int selRow = FixedRowCount; selRow < maxRow; selRow++) {
                            if (Rows[selRow].SelCellCount > 0) {
                                for (int selCol = FixedColCount; selCol < maxCol; selCol++) {
                                    Cells[selCol, selRow].Selected = false;
                                }
                            }
                        }
                        vLastCellByMouse.X = col;
                        vLastCellByMouse.Y = row;
                    }
                    // If the target is already selected, the rectangle is applied as a
                    // deselection; otherwise it selects. Without Shift everything was just
                    // cleared, so this selects.
                    vCurrSelectMode = !Cells[col, row].Selected;
                    SetSelectionRect(vLastCellByMouse.X, vLastCellByMouse.Y, col, row);
                    SetCurrSelection(true);
                    SetFocusCell(new Point(col, row), true);

                    // SelectionStart is raised only once per held key: auto-repeat keeps
                    // vTmpKeyIsDown true until OnKeyUp raises SelectionEnd.
                    if (!vTmpKeyIsDown) {
                        FireSelectionStart(col, row);
                        vTmpKeyIsDown = true;
                    }

                    // This is raised after focus and selection have already moved. A cancel only
                    // resets vCurrMouseMode and suppresses AfterSelectionChange.
                    if (FireBeforeSelectionChange(oldCol, col, oldRow, row)) {
                        vCurrMouseMode = eMouseMode.None;
                    } else {
                        FireAfterSelectionChange(oldCol, col, oldRow, row, oldSelState);

                    }

                    e.Handled = true;
                }
            }
        } // OnKeyDown

        /// <summary>
        /// Internal entry that runs the OnKeyUp logic (KeyUp event and SelectionEnd) from elsewhere
        /// in the assembly.
        /// </summary>
        internal void PerformKeyUp(KeyEventArgs e) {
            OnKeyUp(e);
        }

        /// <summary>
        /// The focus cell is read before base.OnKeyUp, so SelectionEnd reports the cell as it was
        /// before any KeyUp subscriber runs.
        /// </summary>
        protected override void OnKeyUp(KeyEventArgs e) { // OnKeyUp
            int col = vFocusCell.X;
            int row = vFocusCell.Y;

            base.OnKeyUp(e);

            if (vTmpKeyIsDown && !IsDisposed) {
                FireSelectionEnd(col, row);
                vTmpKeyIsDown = false;
            }
        } // OnKeyUp
        #endregion

        /// <summary>
        /// Wenn die UseTab-Eigenschaft auf true gesetzt ist, wird die Taste TAB
        /// abgefangen und die Etappe für das TAB nachvollzogen. Dies ist genau
        /// dasselbe Verhalten wie die bei Datagrid aber bei dalneVia kann das UseTab
        /// Verhalten aktiviert und deaktiviert werden.
        /// </summary>
        /// <param name="m">Ein Win32-Nachricht auf der Ausführung der Operation prüfen werden.
        /// wird. (Ein Message-Referenz, für Visual Basic: ByRef)</param>
        public override bool PreProcessMessage(ref Message m) { // PreProcessMessage
            // With UseTabKey on, every WM_KEYDOWN is taken here, not only Tab. The selection is
            // reset to the focus cell and true is returned, which tells WinForms the message was
            // processed.
            if (UseTabKey && m.Msg == (int)Win32.WM_MSG.WM_KEYDOWN) {
                Keys keyCode = (Keys)(int)m.WParam;
                Point newCell = FocusCell;

                if (keyCode == Keys.Tab) {
                    // Clears the old rectangle's highlight before the focus cell moves.
                    SetCurrSelection(false);
                    // Only Shift alone counts as backwards. From the first non-fixed column, the
                    // cursor wraps to the last column of the row above. Example: five columns, one
                    // fixed: (1,3) goes to (4,2). In the first non-fixed row the cell stays.
                    if (Control.ModifierKeys == Keys.Shift) {
                        if (newCell.X > FixedColCount) {
                            newCell.X--;
                        } else if (newCell.Y > FixedRowCount) {
                            newCell.X = Cols.Count - 1;
                            newCell.Y--;
                        }
                    } else {
                        // Forward Tab wraps from the last column to the first non-fixed column of
                        // the next row, and stays on the grid's last cell.
                        if (newCell.X < Cols.Count - 1) {
                            newCell.X++;
                        } else if (newCell.Y < Rows.Count - 1) {
                            newCell.X = FixedColCount;
                            newCell.Y++;
                        }
                    }
                    SetFocusCell(newCell, true);
                }
                // The selection is rebuilt as just the new cell, and the focus is set again after
                // it.
                CheckCells();
                SetSelectionRect (newCell.X, newCell.Y, newCell.X, newCell.Y);
                SetCurrSelection(true);
                SetFocusCell (newCell, true);
                return true;
            }
            return base.PreProcessMessage(ref m);
        } // PreProcessMessage

        /// <summary>
        /// Raised only when the position really changed and someone listens. Returns the
        /// subscriber's Cancel flag, and false otherwise.
        /// </summary>
        internal bool FireBeforeSelectionChange(int oldCol, int newCol, int oldRow, int newRow) { // FireBeforeSelectionChange
            bool Cancel = false;

            if (oldCol != newCol || oldRow != newRow) {
                if (BeforeSelectionChange != null) {
                    BeforeSelectionChangeEventArgs e = new BeforeSelectionChangeEventArgs(newCol, newRow);
                    BeforeSelectionChange(this, e);
                    Cancel = e.Cancel;
                }
            }
            return Cancel;
        } // FireBeforeSelectionChange

        /// <summary>
        /// Reported when the cell changed or when the new cell's Selected state differs from
        /// oldSelState.
        /// </summary>
        internal void FireAfterSelectionChange(int oldCol, int newCol, int oldRow, int newRow, bool oldSelState) { // FireAfterSelectionChange
            if (AfterSelectionChange != null) {
                if (oldCol != newCol || oldRow != newRow || this[newCol, newRow].Selected != oldSelState) {
                    AfterSelectionChangeEventArgs e = new AfterSelectionChangeEventArgs(newCol, newRow);
                    AfterSelectionChange(this, e);
                }
            }
        } // FireAfterSelectionChange

        /// <summary>
        /// Same pattern as the other before-helpers: a missing subscriber means no cancel.
        /// </summary>
        private bool FireSelectionStart(int col, int row) { // FireSelectionStart
            bool Cancel = false;

            if (SelectionStart != null) {
                SelectionStartEventArgs e = new SelectionStartEventArgs(col, row);
                SelectionStart(this, e);
                Cancel = e.Cancel;
            }
            return Cancel;
        } // FireSelectionStart

        private void FireSelectionEnd(int col, int row) { // FireSelectionEnd
            if (SelectionEnd != null) {
                SelectionEndEventArgs e = new SelectionEndEventArgs(col, row);
                SelectionEnd(this, e);
            }
        } // FireSelectionEnd		

        private bool FireBeforeColMove(int col) { // FireBeforeColMove
            bool Cancel = false;

            if (BeforeColumnMove != null) {
                BeforeColumnMoveEventArgs e = new BeforeColumnMoveEventArgs(col);
                BeforeColumnMove(this, e);
                Cancel = e.Cancel;
            }
            return Cancel;
        } // FireBeforeColMove

        /// <summary>
        /// Raised only when the column index actually changed.
        /// </summary>
        private void FireAfterColMove(int before, int after) { // FireAfterColMove
            if (before != after && AfterColumnMove != null) {
                AfterColumnMove(this, new AfterColumnMoveEventArgs(before, after));
            }
        } // FireAfterColMove

        private bool FireBeforeRowMove(int row) { // FireBeforeRowMove
            bool Cancel = false;

            if (BeforeRowMove != null) {
                BeforeRowMoveEventArgs e = new BeforeRowMoveEventArgs(row);
                BeforeRowMove(this, e);
                Cancel = e.Cancel;
            }
            return Cancel;
        } // FireBeforeRowMove

        /// <summary>
        /// Raised only when the row index actually changed.
        /// </summary>
        private void FireAfterRowMove(int before, int after) { // FireAfterRowMove
            if (before != after && AfterRowMove != null) {
                AfterRowMove(this, new AfterRowMoveEventArgs(before, after));
            }
        } // FireAfterRowMove

        private bool FireBeforeColSize(int col) { // FireBeforeColSize
            bool Cancel = false;

            if (BeforeColumnSize != null) {
                BeforeColumnSizeEventArgs e = new BeforeColumnSizeEventArgs(col);
                BeforeColumnSize(this, e);
                Cancel = e.Cancel;
            }
            return Cancel;
        } // FireBeforeColSize

        /// <summary>
        /// The width before sizing is passed along, so subscribers can compare it with the column's
        /// current width.
        /// </summary>
        private void FireAfterColSize(int colIdx, int oldWidth) { // FireAfterColSize
            if (AfterColumnSize != null) {
                AfterColumnSize(this, new AfterColumnSizeEventArgs(colIdx, oldWidth));
            }
        } // FireAfterColSize

        /// <summary>
        /// The start and end events for sizing carry no cell data.
        /// </summary>
        private bool FireColSizeStart() { // FireColSizeStart
            bool Cancel = false;

            if (ColumnSizeStart != null) {
                ColumnSizeStartEventArgs e = new ColumnSizeStartEventArgs();
                ColumnSizeStart(this, e);
                Cancel = e.Cancel;
            }
            return Cancel;
        } // FireColSizeStart

        private void FireColSizeEnd() { // FireColSizeEnd
            if (ColumnSizeEnd != null) {
                ColumnSizeEndEventArgs e = new ColumnSizeEndEventArgs();
                ColumnSizeEnd(this, e);
            }
        } // FireColSizeEnd

        private bool FireBeforeRowSize(int row) { // FireBeforeRowSize
            bool Cancel = false;

            if (BeforeRowSize != null) {
                BeforeRowSizeEventArgs e = new BeforeRowSizeEventArgs(row);
                BeforeRowSize(this, e);
                Cancel = e.Cancel;
            }
            return Cancel;
        } // FireBeforeRowSize

        /// <summary>
        /// The height before sizing is passed along, so subscribers can compare it with the row's
        /// current height.
        /// </summary>
        private void FireAfterRowSize(int rowIdx, int oldHght) { // FireAfterRowSize
            if (AfterRowSize != null) {
                AfterRowSize(this, new AfterRowSizeEventArgs(rowIdx, oldHght));
            }
        } // FireAfterRowSize

        private bool FireRowSizeStart() { // FireRowSizeStart
            bool Cancel = false;

            if (RowSizeStart != null) {
                RowSizeStartEventArgs e = new RowSizeStartEventArgs();
                RowSizeStart(this, e);
                Cancel = e.Cancel;
            }
            return Cancel;
        } // FireRowSizeStart

        private void FireRowSizeEnd() { // FireRowSizeEnd
            if (RowSizeEnd != null) {
                RowSizeEndEventArgs e = new RowSizeEndEventArgs();
                RowSizeEnd(this, e);
            }
        } // FireRowSizeEnd

        /// <summary>
        /// Collapse events carry the outline cell; the start and before variants return the
        /// subscriber's cancel.
        /// </summary>
        internal bool FireCollapseStart(int col, int row) { // FireCollapseStart
            bool Cancel = false;

            if (CollapseStart != null) {
                CollapseStartEventArgs e = new CollapseStartEventArgs(col, row);
                CollapseStart(this, e);
                Cancel = e.Cancel;
            }
            return Cancel;
        } // FireCollapseStart

        internal void FireCollapseEnd(int col, int row) { // FireCollapseEnd
            if (CollapseEnd != null) {
                CollapseEnd(this, new CollapseEndEventArgs(col, row));
            }
        } // FireCollapseEnd

        internal bool FireBeforeCollapse(int col, int row) { // FireBeforeCollapse
            bool Cancel = false;

            if (BeforeCollapse != null) {
                BeforeCollapseEventArgs e = new BeforeCollapseEventArgs(col, row);
                BeforeCollapse(this, e);
                Cancel = e.Cancel;
            }
            return Cancel;
        } // FireBeforeCollapse

        internal void FireAfterCollapse(int col, int row) { // FireAfterCollapse
            if (AfterCollapse != null) {
                AfterCollapse(this, new AfterCollapseEventArgs(col, row));
            }
        } // FireAfterCollapse

        internal bool FireExpandStart(int col, int row) { // FireExpandStart
            bool Cancel = false;

            if (ExpandStart != null) {
                ExpandStartEventArgs e = new ExpandStartEventArgs(col, row);
                ExpandStart(this, e);
                Cancel = e.Cancel;
            }
            return Cancel;
        } // FireExpandStart

        internal void FireExpandEnd(int col, int row) { // FireExpandEnd
            if (ExpandEnd != null) {
                ExpandEnd(this, new ExpandEndEventArgs(col, row));
            }
        } // FireExpandEnd

        /// <summary>
        /// Also marks whether this is the first expand request for that outline.
        /// </summary>
        internal bool FireBeforeExpand(int col, int row) { // FireBeforeExpand
            bool Cancel = false;

            if (BeforeExpand != null) {
                BeforeExpandEventArgs e = new BeforeExpandEventArgs(col, row);
                // The row outline wins when row is not -1; otherwise the column outline is used.
                // The post-increment sets vFirstTime only while _OpenCounter was 0: the first call
                // goes 0 to 1 and is first, the next goes 1 to 2 and is not. The counter moves
                // only when BeforeExpand has subscribers.
                if (row != -1) {
                    if (Rows[row].Outline._OpenCounter++ == 0) {
                        e.vFirstTime = true;
                    }
                } else if (col != -1) {
                    if (Cols[col].Outline._OpenCounter++ == 0) {
                        e.vFirstTime = true;
                    }
                }
                BeforeExpand(this, e);
                Cancel = e.Cancel;
            }
            return Cancel;
        } // FireBeforeExpand

        internal void FireAfterExpand(int col, int row) { // FireAfterExpand
            if (AfterExpand != null) {
                AfterExpand(this, new AfterExpandEventArgs(col, row));
            }
        } // FireAfterExpand

        /// <summary>
        /// Same cancelable CellBeforeEdit check as the one OnKeyDown runs inline.
        /// </summary>
        internal bool FireBeforeEdit(int col, int row) {
            bool Cancel = false;

            if (CellBeforeEdit != null) {
                CellBeforeEditEventArgs e = new CellBeforeEditEventArgs(col, row);
                CellBeforeEdit(this, e);
                Cancel = e.Cancel;
            }
            return Cancel;
        } // FireBeforeEdit

        internal void FireAfterEdit(int col, int row, object oldValue) {
            if (CellAfterEdit != null) {
                CellAfterEdit(this, new CellAfterEditEventArgs(col, row));
            }
        } // FireAfterEdit

        /// <summary>
        /// drawClearFlag selects or undoes the selection, together with vCurrSelectMode (see
        /// DrawCurrCell). Single and Free cover the rectangle itself. Row covers every non-fixed
        /// column of rows Top to Bottom, and Column covers every non-fixed row of columns Left to
        /// Right.
        /// </summary>
        internal void SetCurrSelection(bool drawClearFlag) { // SetCurrSelection
            int col;
            int row;
            int start;
            int finish;
            int i;

            switch (vSelectionType) {
                case eSelectionType.None:
                    break;
                case eSelectionType.Single:
                case eSelectionType.Free:
                    for (col = vSelectionRect.Left; col <= vSelectionRect.Right; col++) {
                        for (row = vSelectionRect.Top; row <= vSelectionRect.Bottom; row++) {
                            DrawCurrCell(drawClearFlag, col, row);
                        }
                    }
                    break;
                case eSelectionType.Row:
                    for (row = vSelectionRect.Top; row <= vSelectionRect.Bottom; row++) {
                        for (col = FixedColCount; col < Cols.Count; col++) {
                            DrawCurrCell(drawClearFlag, col, row);
                        }
                    }
                    break;
                case eSelectionType.Column:
                    for (row = FixedRowCount; row < Rows.Count; row++) {
                        for (col = vSelectionRect.Left; col <= vSelectionRect.Right; col++) {
                            DrawCurrCell(drawClearFlag, col, row);
                        }
                    }
                    break;
                // Row-major linear range, like a text selection, using index row * Cols.Count +
                // col. Example: 5 columns, Left 3, Top 1, Right 1, Bottom 2. This gives 8 to 11:
                // row 1 columns 3 and 4, then row 2 columns 0 and 1, where fixed columns are
                // skipped.
                case eSelectionType.RowLine:
                    start = vSelectionRect.Top * Cols.Count + vSelectionRect.Left;
                    finish = vSelectionRect.Bottom * Cols.Count + vSelectionRect.Right;
                    for (i = start; i <= finish; i++) {
                        row = i / Cols.Count;
                        col = i % Cols.Count;
                        if (col >= FixedColCount && row >= FixedRowCount) {
                            DrawCurrCell(drawClearFlag, col, row);
                        }
                    }
                    break;
                // The same idea in column-major order, using index col * Rows.Count + row.
                case eSelectionType.ColumnLine:
                    start = vSelectionRect.Left * Rows.Count + vSelectionRect.Top;
                    finish = vSelectionRect.Right * Rows.Count + vSelectionRect.Bottom;
                    for (i = start; i <= finish; i++) {
                        col = i / Rows.Count;
                        row = i % Rows.Count;
                        if (col >= FixedColCount && row >= FixedRowCount) {
                            DrawCurrCell(drawClearFlag, col, row);
                        }
                    }
                    break;
            }
        } // SetCurrSelection

        /// <summary>
        /// If flag and vCurrSelectMode differ, the cell is deselected (fixed cells included). If
        /// they match, a non-fixed cell is selected. So a call with false undoes a call with true
        /// made under the same mode.
        /// </summary>
        private void DrawCurrCell(bool flag, int cl, int rw) { // DrawCurrCell
            if (flag ^ vCurrSelectMode) {
                Cells[cl, rw].Selected = false;
                return;
            } else {
                if (!Cols[cl].Fixed && !Rows[rw].Fixed) {
                    Cells[cl, rw].Selected = true;
                }
            }
        } // DrawCurrCell

        /// <summary>
        /// For rectangular types each axis is sorted on its own. For RowLine and ColumnLine the two
        /// corners are ordered by linear index and swapped as pairs, so l can end up larger than r.
        /// Example: RowLine, 5 columns, (4,2) to (1,1): 14 &gt; 6, so the corners become (1,1) to
        /// (4,2).
        /// </summary>
        internal void SetSelectionRect(int l, int t, int r, int b) { // SetSelectionRect
            if (vSelectionType == eSelectionType.RowLine) {
                if (t * Cols.Count + l > b * Cols.Count + r) {
                    SetSelectSwapVar(ref t, ref b);
                    SetSelectSwapVar(ref l, ref r);
                }
            } else if (vSelectionType == eSelectionType.ColumnLine) {
                if (l * Rows.Count + t > r * Rows.Count + b) {
                    SetSelectSwapVar(ref t, ref b);
                    SetSelectSwapVar(ref l, ref r);
                }
            } else {
                if (l > r) {
                    SetSelectSwapVar(ref l, ref r);
                }
                if (t > b) {
                    SetSelectSwapVar(ref t, ref b);
                }
            }
            // Width r - l and height b - t make Right and Bottom return r and b, the inclusive
            // last indexes the loops in SetCurrSelection use. A single cell gives size 0 by 0, and
            // in the line modes the width may be negative.
            vSelectionRect.X = l;
            vSelectionRect.Y = t;
            vSelectionRect.Size = new Size(r - l, b - t);
        } // SetSelectionRect

        private void SetSelectSwapVar(ref int x1, ref int x2) { // SetSelectSwapVar
            int tmp;

            tmp = x1;
            x1 = x2;
            x2 = tmp;
        } // SetSelectSwapVar

        /// <summary>
        /// Focus changes repaint because how the selection and the focus cell are drawn can depend
        /// on focus.
        /// </summary>
        protected override void OnGotFocus(EventArgs e) { // OnGotFocus
            base.OnGotFocus(e);
            if (!IsDisposed) {
                OnFocusChange();
            }
        } // OnGotFocus

        protected override void OnEnter(EventArgs e) { // OnEnter
            base.OnEnter(e);
            if (!IsDisposed) {
                OnFocusChange();
            }
        } // OnEnter

        /// <summary>
        /// An open edit control is ended before repainting.
        /// </summary>
        protected override void OnLostFocus(EventArgs e) { // OnLostFocus
            base.OnLostFocus(e);
            if (!IsDisposed) {
                if (vCurrFocusControl != null) {
                    this[vCurrFocusControlCell].AfterEdit(true);
                }
                OnFocusChange();
            }
        } // OnLostFocus

        protected override void OnLeave(EventArgs e) { // OnLeave
            base.OnLeave(e);
            if (!IsDisposed) {
                if (vCurrFocusControl != null) {
                    this[vCurrFocusControlCell].AfterEdit(true);
                }
                OnFocusChange();
            }
        } // OnLeave

        /// <summary>
        /// With HideSelection set to Focused, the whole selection changes appearance, so everything
        /// is repainted. Otherwise only the focus cell is repainted, if focus drawing is on and the
        /// cell is inside the grid.
        /// </summary>
        private void OnFocusChange() { // OnFocusChange
            if (HideSelection == eHighlight.Focused) {
                Invalidate();
            } else if ((FocusCellDraw != eFocusCellDraw.None) &&
                        FocusCell.X >= 0 && FocusCell.X < vColList.Count &&
                        FocusCell.Y >= 0 && FocusCell.Y < vRowList.Count) {
                Cells[FocusCell].Invalidate();
            }
        } // OnFocusChange

        protected override void OnValidating(CancelEventArgs e) {
            base.OnValidating(e);
        }

        /// <summary>
        /// Computed from the mouse position on every read. A SizeWE or SizeNS cursor is returned
        /// within 3 px on either side of a column or row border, but only in the fixed header areas
        /// and only when the matching Sizeable flag is set.
        /// </summary>
        [Browsable(true)]
        public override Cursor Cursor {
            get {
                if (!DesignMode && !IsDisposed && vColList.Count > 0 && vRowList.Count > 0) {
                    GridCol col;
                    int limit;
                    int first;
                    int last;
                    Point p = PointToClient(Control.MousePosition);
                    Rectangle r = ClientRectangle;
                    bool colFixedByUser = ((vFixedColType & eFixedColType.Sizeable) == eFixedColType.Sizeable);
                    bool rowFixedByUser = ((vFixedRowType & eFixedRowType.Sizeable) == eFixedRowType.Sizeable);

                    // The column returned by FindLastAutoWdthPrzCol never gets the SizeWE cursor.
                    col = FindLastAutoWdthPrzCol();
                    if (p.X < r.Width + vOffsetX && p.Y < r.Height + vOffsetY) {
                        // Over the fixed columns, their borders are summed from x = 0. Example:
                        // widths 40 and 60 give borders at 40 and 100, active for X from 38 to 42
                        // and from 98 to 102. Row borders are checked over the visible rows,
                        // starting from the first row's PixelPos minus vPosY.
                        if (p.X <= ColsWidthFixed) {
                            if (colFixedByUser) {
                                limit = 0;
                                for (int i = 0; i < FixedColCount; i++) {
                                    limit += vColList[i].Width;
                                    if (limit - 3 < p.X && limit + 3 > p.X && vColList[i] != col) {
                                        return Cursors.SizeWE;
                                    }
                                }
                            }
                            if (rowFixedByUser) {
                                first = FirstVisibleRow;
                                last = LastVisibleRow;
                                limit = -vPosY + vRowList[first].PixelPos;
                                for (int rw = first; rw <= last; rw++) {
                                    limit += vRowList[rw].Height;
                                    if (limit - 3 < p.Y && limit + 3 > p.Y) {
                                        return Cursors.SizeNS;
                                    }
                                }
                            }
                        } else if (p.Y <= RowsHeightFixed) {
                            if (rowFixedByUser) {
                                limit = 0;
                                for (int rw = 0; rw < FixedRowCount; rw++) {
                                    limit += vRowList[rw].Height;
                                    if (limit - 3 < p.Y && limit + 3 > p.Y) {
                                        return Cursors.SizeNS;
                                    }
                                }
                            }
                            if (colFixedByUser) {
                                first = FirstVisibleCol;
                                last = LastVisibleCol;
                                limit = -vPosX + vColList[first].PixelPos;
                                for (int i = first; i <= last; i++) {
                                    limit += vColList[i].Width;
                                    if (limit - 3 < p.X && limit + 3 > p.X && vColList[i] != col) {
                                        return Cursors.SizeWE;
                                    }
                                }
                            }
                        }
                    }
                }
                return base.Cursor;
            }
            // Keeps the assigned cursor in vCursor and hands it to the base control, which the
            // getter falls back to.
            set {
                if (vCursor != value) {
                    vCursor = value;
                }
                base.Cursor = value;
            }
        }
        #endregion

        #region component designer generated code
        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent() {
            this.components = new System.ComponentModel.Container();
            this.tmeScrollTimer = new System.Windows.Forms.Timer(this.components);
            this.tipToolTip = new ToolTip(this.components);
            this.scrVert = new System.Windows.Forms.VScrollBar();
            this.scrHorz = new System.Windows.Forms.HScrollBar();
            this.SuspendLayout();
            // 
            // tmeScrollTimer
            // 
            this.tmeScrollTimer.Tick += new System.EventHandler(this.tmeScrollTimer_Tick);
            // 
            // tipToolTip
            // 
            this.tipToolTip.Active = false;
            // 
            // scrVert
            // 
            this.scrVert.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Right));
            this.scrVert.Location = new System.Drawing.Point(176, 0);
            this.scrVert.Name = "scrVert";
            this.scrVert.Size = new System.Drawing.Size(16, 176);
            this.scrVert.TabIndex = 7;
            this.scrVert.Scroll += new System.Windows.Forms.ScrollEventHandler(this.scrVert_Scroll);
            // 
            // scrHorz
            // 
            this.scrHorz.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.scrHorz.Location = new System.Drawing.Point(0, 176);
            this.scrHorz.Name = "scrHorz";
            this.scrHorz.Size = new System.Drawing.Size(176, 16);
            this.scrHorz.TabIndex = 8;
            this.scrHorz.Scroll += new System.Windows.Forms.ScrollEventHandler(this.scrHorz_Scroll);
            // 
            // Grid
            // 
            this.Controls.AddRange(new System.Windows.Forms.Control[] {
                                                        this.scrHorz,
                                                        this.scrVert});
            this.Name = "Grid";
            this.Size = new System.Drawing.Size(192, 192);
            this.ResumeLayout(false);

        }
        #endregion

        /// <summary>
        /// Explicit iGridParent member that forwards to the control's own Invalidate.
        /// </summary>
        void iGridParent.Invalidate() {
            Invalidate();
        }
    }
}
