/*
 * Handles the grid's mouse-move, mouse-up, wheel and auto-scroll input. MouseMoveEvent and
 * MouseUpEvent branch on vCurrMouseMode, which is set when a button goes down, and hand off to one
 * helper per mode for selecting, resizing or moving rows and columns. With no button held,
 * MouseMoveEvent tracks the hovered cell for hover colours, enter/leave events, tooltip and
 * cursor. The drag fields (vTmpRowCol, vTmpTopLeft, vTmpMoveFrom/To, vTmpHeightWidth) are shared
 * by these handlers, and MouseUpEvent's finally block always resets them. tmeScrollTimer is
 * switched on by drag selection and off on mouse up; while running, it keeps feeding the pointer
 * position into the selection code.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.Win32;
using System.Drawing.Text;

namespace dalneVia {
	//** ----------------------------------------------------------------
	//** dalneVia.Grid
	//** ----------------------------------------------------------------
	public partial class Grid : UserControl, iGridParent {
		//** ================================================================
		//** Internal
		//** ================================================================
		private void MouseMoveEvent(int x, int y, MouseButtons btn) {
			GridCell tmpCell;
			Cursor tmpCursor;
			int row;
			int col;
			bool flag;

			if(DesignMode == false) {
				if(btn == System.Windows.Forms.MouseButtons.Left) {
					// Moveable flags decide whether dragging inside a fixed header reorders
					// columns or rows, or starts a range selection instead.
					bool moveablecolsinrow = (vFixedColType & eFixedColType.Moveable) == eFixedColType.Moveable;
					bool moveablerowsincol = (vFixedRowType & eFixedRowType.Moveable) == eFixedRowType.Moveable;

					switch(vCurrMouseMode) {
						case eMouseMode.Selection:
							// A press that began in the fixed header rows (vTmpTopLeft holds its
							// x) only counts as a drag after moving more than 4 px. Otherwise
							// selection is clamped to RowsHeightFixed + 10, which is inside the
							// first scrolling row band.
							if(y < RowsHeightFixed &
								vTmpTopLeft != -1) {
								if(Math.Abs(x - vTmpTopLeft) > 4) {
									if(moveablecolsinrow) {
										MouseDownForColMoving(x, y, btn);
									} else {
										// start selection
										MouseMoveForSelection(x, RowsHeightFixed + 10, btn);
									}
								}
							} else if(x < ColsWidthFixed &
								vTmpTopLeft != -1) {
									// Same rule for the fixed header columns, measured along y and
									// clamped to ColsWidthFixed + 10.
									if(Math.Abs(y - vTmpTopLeft) > 4) {
										if(moveablerowsincol) {
											MouseDownForRowMoving(x, y, btn);
										} else {
											// start selection
											MouseMoveForSelection(ColsWidthFixed + 10, y, btn);
										}
									}
								} else {
								// selection
								MouseMoveForSelection(x, y, btn);
							}
							break;
						case eMouseMode.ColumnMoving:
							MouseMoveForColMoving(x, y, btn);
							break;
						case eMouseMode.ColumnSizingInit:
							// Only the first move after a press on a border reaches the Init mode.
							// A true result from the before-event cancels the resize and puts back
							// vTmpHeightWidth, the size saved at press time. Otherwise the drag
							// continues in ColumnSizing.
							if(FireBeforeColSize(vTmpRowCol)) {
								GridCol col2 = vColList[vTmpRowCol];
								vCurrMouseMode = eMouseMode.None;
								col2.Width = vTmpHeightWidth;
								this.Cursor = Cursors.Default;
								col2.Invalidate();
							} else vCurrMouseMode = eMouseMode.ColumnSizing;
							break;
						case eMouseMode.ColumnSizing:
							MouseMoveForColSizing(x, y, btn);
							break;
						case eMouseMode.RowSizingInit:
							// Same veto step for rows: a true result restores the saved height and
							// ends the drag.
							if(FireBeforeRowSize(vTmpRowCol)) {
								GridRow row2 = vRowList[vTmpRowCol];
								vCurrMouseMode = eMouseMode.None;
								row2.Height = vTmpHeightWidth;
								this.Cursor = Cursors.Default;
								row2.Invalidate();
							} else vCurrMouseMode = eMouseMode.RowSizing;
							break;
						case eMouseMode.RowSizing:
							MouseMoveForRowSizing(x, y, btn);
							break;
						case eMouseMode.RowMoving:
							MouseMoveForRowMoving(x, y, btn);
							break;
					}
				} else if(btn == System.Windows.Forms.MouseButtons.None) {
					// Hover tracking: vLastCellByMouseMove holds the cell under the pointer on the
					// previous move, stored as (first MouseToCell output, second output).
					Point lastcelltmp = vLastCellByMouseMove;
					Rectangle r = ClientRectangle;

					if(x < r.Width + vOffsetX & y < r.Height + vOffsetY) {
						// On the same cell, only CellMouseHover fires. On a new cell, the code
						// repaints, fires leave/enter, then updates the tooltip and cursor.
						if(MouseToCell(x, y, out row, out col) == true) {
							// mouse over a cell...
							if(lastcelltmp.X == row & lastcelltmp.Y == col) {
								// ... but not over another cell
								if(CellMouseHover != null) {
									CellMouseEventArgs ce = new CellMouseEventArgs(lastcelltmp.X, lastcelltmp.Y);
									CellMouseHover(this, ce);
								}
							} else {
								// ... over another cell: repaint the previous one
								if(IsValidCell(lastcelltmp)) {
									tmpCell = this[lastcelltmp];
									// Invalidated only when the cell has a hover back or fore
									// colour, because other cells look the same hovered or not.
									flag = (tmpCell._BackColorHover != Color.Empty|tmpCell._ForeColorHover != Color.Empty);
									if(flag) {
										this[lastcelltmp].Invalidate();
									}
								}

								// repaint the new one
								if(IsValidCell(row, col)) {
									tmpCell = this[row, col];
									flag = (tmpCell._BackColorHover != Color.Empty|tmpCell._ForeColorHover != Color.Empty);
									if(flag) {
										this[row, col].Invalidate();
									}
								}

								CellMouseEventArgs ce;
								if(CellMouseLeave != null) {
									ce = new CellMouseEventArgs(lastcelltmp.X, lastcelltmp.Y);
									CellMouseLeave(this, ce);
								}

								if(CellMouseEnter != null) {
									ce = new CellMouseEventArgs(row, col);
									CellMouseEnter(this, ce);
								}

								string tmpToolTip = Cells[row, col]._ToolTipText;

								// With no cell tooltip, the tooltip is cleared. If SortVisual is
								// Tooltip, the sort tip of the column indexed by the first
								// coordinate is shown instead.
								if(tmpToolTip == null | tmpToolTip == "") {
									this.tipToolTip.RemoveAll();
									this.tipToolTip.Active = false;
									if(SortVisual == eSortVisual.Tooltip) {
										if(Cols[row].vSortTip != null) {
											this.tipToolTip.SetToolTip(this, Cols[row].vSortTip);
											this.tipToolTip.Active = true;
										}
									}
								} else {
									// Reassigned only when the text differs, so moving between
									// cells with the same tip does not restart it.
									if(this.tipToolTip.GetToolTip(this) != tmpToolTip) {
										this.tipToolTip.RemoveAll();
										this.tipToolTip.SetToolTip(this, tmpToolTip);
										this.tipToolTip.Active = true;
									}
								}

								tmpCursor = Cells[row, col]._Cursor;
								// Cursor assigned only on change, so the control's Cursor property
								// is not re-set on every move.
								if(this.Cursor.Equals(tmpCursor) == false) {
									this.Cursor = tmpCursor;
								}

								// Updated last, so the leave event above still gets the previous
								// coordinates.
								vLastCellByMouseMove.X = row;
								vLastCellByMouseMove.Y = col;
							}
						}
					}
				}
			}
		}

		// ------------------------------------------------------------
		// MouseMoveForSelection()
		// ------------------------------------------------------------
		private void MouseMoveForSelection(int x, int y, MouseButtons btn) {
			// The auto-scroll timer keeps calling this method while the button is held, so
			// selection keeps growing when the pointer leaves the client area.
			if(tmeScrollTimer.Enabled == false) {
				tmeScrollTimer.Enabled = true;
			}

			int row;
			int col;

			if(PointToCell(x, y, out row, out col) == true) {
				// The first PointToCell output is paired with vFocusCell.X and bounded by
				// FixedColCount and Cols.Count, so it acts as the column index despite its name.
				if(vFocusCell.X != row | vFocusCell.Y != col) {
					int tmpfocuscol = vFocusCell.X;
					int tmpfocusrow = vFocusCell.Y;
					bool tmpselected = this[tmpfocuscol, tmpfocusrow].Selected;

					if(row > -1 & col > -1) {
						// A true result vetoes the change: the mode is set to None, so the block
						// below is skipped and later moves are ignored until mouse up.
						if(FireBeforeSelectionChange(tmpfocuscol, row, tmpfocusrow, col)) {
							vCurrMouseMode = eMouseMode.None;
						}

						if(vCurrMouseMode == eMouseMode.Selection) {
							switch(vSelectionType) {
								case eSelectionType.Free:
									PointToCell(x, y, out row, out col);
									// Free selection that reaches the fixed columns is clamped to
									// the first scrolling column, and the anchor jumps to the last
									// column. Dragging into a header thus spans full rows; the
									// fixed-row case does the same for columns.
									if(row < FixedColCount) {
										row = FixedColCount;
										vLastCellByMouse.X = this.Cols.Count - 1;
									} else if(col < FixedRowCount) {
										col = FixedRowCount;
										vLastCellByMouse.Y = this.Rows.Count - 1;
									}
									break;
								case eSelectionType.Single:
									vLastCellByMouse.X = row;
									vLastCellByMouse.Y = col;
									break;
								case eSelectionType.Row:
								case eSelectionType.Column:
									if(vSelectionMode == eSelectionMode.Single) {
										vLastCellByMouse.X = row;
										vLastCellByMouse.Y = col;
									}
									break;
							}

							// Order matters: the old selection is cleared
							// (SetCurrSelection(false)) before the rectangle from anchor
							// vLastCellByMouse to the new cell is set and marked.
							SetFocusCell(new Point(row, col));
							SetCurrSelection(false);
							SetSelectionRect(vLastCellByMouse.X,
								vLastCellByMouse.Y, row, col);
							SetCurrSelection(true);
							FireAfterSelectionChange(tmpfocuscol, row, tmpfocusrow, col, tmpselected);
						}
					}
				}
			}
		}

		// ------------------------------------------------------------
		// MouseMoveForColSizing()
		// ------------------------------------------------------------
		private void MouseMoveForColSizing(int x, int y, MouseButtons btn) {
			GridCol col;
			float tmppercent;
			int tmpposition;
			int cnt;
			float tmpsumpercent;
			float tmpnewpercent;
			int tmpsumpixel;
			int validcolpixelsize;
			Rectangle r;
			int tmppixelpos;

			if(vTmpRowCol != -1) {
				col = vColList[vTmpRowCol];
				// Distance from the pointer, in content coordinates, to the column's right edge.
				// Example: PixelPos 100, Width 50, scroll 20, x 140 gives 140+20-100-50 = 10, so
				// the column grows 10 px.
				tmppixelpos = x + scrHorz.Value - col.PixelPos - col.Width;
				if(tmppixelpos != 0) {
					BeginUpdate();
					if(col.AutoWidth == eWidthType.Percent) {
						// tmpsumpercent includes this column. Pixel-width columns are summed
						// separately so only the remaining client width is shared by percent.
						tmpsumpercent = 0;
						tmpsumpixel = 0;
						// sum up fixed equipercent sizes and fixed pixel sizes
						foreach(GridCol gridCol in this.Cols) {
							if(gridCol.AutoWidth == eWidthType.Percent) {
								tmpsumpercent += gridCol.WidthPercent;
							} else {
								tmpsumpixel += gridCol.Width;
							}
						}

						// get the valid pixel size
						r = ClientRectangle;
						validcolpixelsize = r.Width - tmpsumpixel;
						tmppercent = col.WidthPercent;
						// Example: sum 100 %, 400 px available, width 100 and delta 20 give
						// (120)*100/400 = 30 %.
						tmpnewpercent = (float)(col.Width + tmppixelpos) * tmpsumpercent / validcolpixelsize;
						col.WidthPercent = tmpnewpercent;

						// if the percent value has changed, the other optimized columns uptdate their sizes
						// until the overall sums are equal
						if(tmppercent != col.WidthPercent) {
							foreach(GridCol gridCol in Cols) {
								if((object)gridCol != (object)col & gridCol.AutoWidth == eWidthType.Percent) {
									// The other percent columns scale by (sum - new)/(sum - old)
									// so the total stays the same. With old 25, new 30 and another
									// column at 75: 75*70/75 = 70, total 100.
									tmpnewpercent = gridCol.WidthPercent * (tmpsumpercent - col.WidthPercent) / (tmpsumpercent - tmppercent);
									gridCol.WidthPercent = tmpnewpercent;
								}
							}
							this.ResizeColumns();
						}
					} else {
						// Computed before the width changes, to check whether the view was
						// scrolled to the right end.
						tmpposition = scrHorz.Value + ClientRectangle.Width - ColsWidthFixed;
						// Delta is clamped so the width stays at least vMinColWidth and at least
						// 1. The maximum check comes last, so vMaxColWidth wins if the limits
						// conflict.
						if(col.Width + tmppixelpos < vMinColWidth)
							tmppixelpos = -(col.Width - vMinColWidth);
						if(col.Width + tmppixelpos < 1)
							tmppixelpos = -(col.Width - 1);
                        if(col.Width + tmppixelpos > vMaxColWidth)
                            tmppixelpos = -(col.Width - vMaxColWidth);
						col.Width += tmppixelpos;

						// When scrolled fully right, columns from LeftCol up to the resized one
						// move on screen, so they are repainted.
						if(tmpposition == scrHorz.Maximum) {
							for(cnt = LeftCol.Column; cnt < vTmpRowCol; cnt++)
								Cols[cnt].Invalidate();
						}

						UpdateScrollbarHorz();
						// If any percent-width column exists, percent widths are recomputed after
						// the pixel change.
						if(FindLastAutoWdthPrzCol() != null) {
							ResizeColumns();
						}
					}
					// Stores the pointer x reached by this step.
					vTmpTopLeft = x;
					EndUpdate();
					this.Update();
				}
			}
		}
		// ------------------------------------------------------------
		// MouseMoveForColMoving()
		// ------------------------------------------------------------
		private void MouseMoveForColMoving(int x, int y, MouseButtons btn) {
			// Repaints the fixed-row strip at the top on each move while a column is dragged.
			this.Invalidate(new Rectangle(vOffsetX, vOffsetY, this.Width, this.RowsHeightFixed));
		}

		// ------------------------------------------------------------
		// MouseMoveForColSorting()
		// ------------------------------------------------------------
		private void MouseMoveForColSorting(int x, int y, MouseButtons btn) {
		}

		// ------------------------------------------------------------
		// MouseMoveForRowSizing()
		// ------------------------------------------------------------
		private void MouseMoveForRowSizing(int x, int y, MouseButtons btn) {
			GridRow row;
			int tmppixelpos;
			int cnt;
			if(vTmpRowCol != -1) {
				// Unlike columns, the delta is taken from the last recorded y. vTmpTopLeft then
				// moves only by the delta actually applied, so any clamped part stays pending.
				tmppixelpos = y - vTmpTopLeft;
				int tmpposition = scrVert.Value + ClientRectangle.Height - this.RowsHeightFixed;
				row = vRowList[vTmpRowCol];
				if(tmppixelpos != 0) {
					BeginUpdate();
					// Same clamp order as columns: minimum, then 1 px, then maximum.
					if(row.Height + tmppixelpos < vMinRowHeight)
						tmppixelpos = -(row.Height - vMinRowHeight);
					if(row.Height + tmppixelpos < 1)
						tmppixelpos = -(row.Height - 1);
                    if (row.Height + tmppixelpos > vMaxRowHeight)
                        tmppixelpos = -(row.Height - vMaxRowHeight);
					// A fixed row may only grow while all fixed rows stay at least 2 px shorter
					// than the client height.
					if(row.Fixed == false || this.RowsHeightFixed + tmppixelpos < ClientRectangle.Height - 2) {
						row.Height += tmppixelpos;
                        vTmpTopLeft += tmppixelpos;
					}
					// When scrolled to the bottom, rows from TopRow up to the resized one are
					// repainted.
					if(tmpposition == scrVert.Maximum) {
						for(cnt = TopRow.Row; cnt < vTmpRowCol; cnt++)
							Rows[cnt].Invalidate();
					}
					EndUpdate();
					this.Update();
				}
			}
		}

		// ------------------------------------------------------------
		// MouseMoveForRowMoving()
		// ------------------------------------------------------------
		private void MouseMoveForRowMoving(int x, int y, MouseButtons btn) {
			// Repaints the fixed-column strip down the left side on each move while a row is
			// dragged.
			this.Invalidate(new Rectangle(vOffsetX, vOffsetY, this.ColsWidthFixed, this.Height));
		}

		//** ----------------------------------------------------------------
		//** MouseUpEvent()
		//** ----------------------------------------------------------------
		private void MouseUpEvent(int x, int y, MouseButtons btn) {
			int tmpRow;
			int tmpCol;
			int cnt;
			int iCol, iRow;
			GridCol newcol;
			GridRow newrow;
			GridCell tmpCell;
			bool fireclick = false;

			try {
				if(DesignMode == false) {
					// vTmpMouseDownTime and vTmpMouseDownPos are set in the finally block of the
					// previous mouse up. The click test therefore compares this release with the
					// last one.
					TimeSpan duration = DateTime.Now - vTmpMouseDownTime;
					this.ClientRectangle.Offset(vOffsetX, vOffsetY);

					if(MouseToCell(x, y, out tmpCol, out tmpRow) == true) {
						CellClickEventArgs e = new CellClickEventArgs(btn, tmpCol, tmpRow);

						// Slower than the system double-click time: plain CellClick. Otherwise a
						// double click needs a Cell hit, movement within DoubleClickSize and the
						// same cell as last time.
						if(System.Windows.Forms.SystemInformation.DoubleClickTime < duration.TotalMilliseconds) {
							if(CellClick != null) {
								CellClick(this, e);
							}
						} else {
							Size tmpsize = new Size(x - vTmpMouseDownPos.X, y - vTmpMouseDownPos.Y);
							int oldcol;
							int oldrow;

							GridHitTestInfo tmpHitTestInfo = HitTest(new Point(x, y));
							if(tmpHitTestInfo.Type == eHitTestType.Cell) {
								// DoubleClick
								if(Math.Abs(tmpsize.Width) <= System.Windows.Forms.SystemInformation.DoubleClickSize.Width) {
									if(Math.Abs(tmpsize.Height) <= System.Windows.Forms.SystemInformation.DoubleClickSize.Height) {
										if(MouseToCell(vTmpMouseDownPos, out oldcol, out oldrow) == true) {
											if(tmpCol == oldcol & tmpRow == oldrow) {
												if(CellDoubleClick != null) {
													CellDoubleClick(this, e);
													// Set only when a CellDoubleClick handler exists.
													// Without one, CellClick fires instead, and the
													// click time below is not reset.
													fireclick = true;
												}
											}
										}
									}
								}

								// Click
								if(fireclick == false) {
									if(CellClick != null) {
										CellClick(this, e);
									}
								}
							}
						}
					}

					switch(vCurrMouseMode) {
						case eMouseMode.Outline:
							break;
						case eMouseMode.Selection:
							#region Selection
							// A release in a header within 2 px of the press position is treated
							// as a sort click rather than a drag.
							if(y < this.RowsHeightFixed) {
								if(Math.Abs(vTmpTopLeft - x) < 2) {
									MouseDownForColSorting(x, y, btn);
								}
							} else if(x < this.ColsWidthFixed) {
								if(x < this.ColsWidthFixed) {
									if(Math.Abs(vTmpTopLeft - y) < 2) {
										MouseDownForRowSorting(x, y, btn);
									}
								}
							}

							// selection out of range cels
							// search for top left left corner
							if(MouseToCell(x, y, out tmpCol, out tmpRow)) {
								if(IsValidCell(tmpCol, tmpRow) == true) {
									FireSelectionEnd(tmpCol, tmpRow);
									// After SelectionEnd fires, every selected non-fixed cell gets
									// vSelectCount = 1, indexed column first.
									for(iCol = FixedColCount; iCol < Cols.Count; iCol++) {
										for(iRow = FixedRowCount; iRow < Rows.Count; iRow++) {
											tmpCell = this.Cells[iCol, iRow];

											if(tmpCell.Selected) {
												tmpCell.vSelectCount = 1;
											}
										}
									}
								}
							}
							#endregion
							break;
						case eMouseMode.ColumnMoving:
							#region Col Moving
							int tmpLevel;

							// When dragging right, a drop past a column's midpoint targets the
							// slot after it. Example: PixelPos 200, Width 80, pointer at 250 gives
							// 250 > 240, so the target is +1.
							if(vTmpMoveTo.X > vTmpMoveFrom.X) {
								// check outline movement
								tmpLevel = Cols[vTmpMoveFrom.X].Outline._Level;
								newcol = Cols[vTmpMoveTo.X];
								if(vPosX + x > newcol.PixelPos + newcol.Width / 2) {
									vTmpMoveTo.X += 1;
								}

                                // cnt skips the source's following columns with a deeper outline
                                // level. A target inside that block, or a source that is the last
                                // column, cancels the move.
                                cnt = vTmpMoveFrom.X + 1;
                                if(cnt > Cols.Count - 1) {
									vTmpMoveTo.X = vTmpMoveFrom.X;
								} else {
									while(cnt < Cols.Count && Cols[cnt].Outline.Level > tmpLevel) {
                                        cnt++;
									}
				                    if(vTmpMoveTo.X < cnt) {
							            vTmpMoveTo.X = vTmpMoveFrom.X;
                                    }
								}
							}
							// A target equal to the source or one past it leaves order untouched,
							// so neither Move nor AfterColMove runs.
							if(vTmpMoveTo.X < vTmpMoveFrom.X |
								vTmpMoveTo.X > vTmpMoveFrom.X + 1) {
								// dont't loose sel focus!
								Cols.Move(vTmpMoveFrom.X, vTmpMoveTo.X);
								FireAfterColMove(vTmpMoveFrom.X, vTmpMoveTo.X);
							}
							this.Invalidate();
							#endregion
							break;
						case eMouseMode.ColumnSizing:
							// Fires only if the width differs from the one saved at press. Then
							// each row re-spans the cell in that column and auto-height rows
							// recompute, walking from the last row to the first.
							if(vTmpRowCol != -1 && vTmpHeightWidth != Cols[vTmpRowCol].Width) {
								FireAfterColSize(vTmpRowCol, vTmpHeightWidth);
								// span altered col
								for(iRow = Rows.Count - 1; iRow >= 0; iRow--) {
									this[vTmpRowCol, iRow].SpanArea();
									if(vRowList[iRow]._AutoHeight == eHeightType.AutoHeight)
										vRowList[iRow].AutoHeightUpdate();
								}
							}
							break;
						case eMouseMode.RowSizing:
							if(vTmpRowCol != -1 && vTmpHeightWidth != Rows[vTmpRowCol].Height) {
								FireAfterRowSize(vTmpRowCol, vTmpHeightWidth);
							}
							break;
						case eMouseMode.RowMoving:
							#region Row Moving
							// Same outline rule as columns: a row drop past the midpoint targets
							// the next slot, and a target among the source's deeper-level rows
							// cancels.
							if(vTmpMoveTo.Y > vTmpMoveFrom.Y) {
								// check outline movement
								tmpLevel = Rows[vTmpMoveFrom.Y].Outline._Level;
								newrow = Rows[vTmpMoveTo.Y];
								if(vPosY + y > newrow.PixelPos + newrow.Height / 2) {
									vTmpMoveTo.Y += 1;
								}
                                cnt = vTmpMoveFrom.Y + 1;
                                while(cnt < Rows.Count && Rows[cnt].Outline.Level > tmpLevel) {
                                    cnt++;
								}
				                if(vTmpMoveTo.Y < cnt) {
							        vTmpMoveTo.Y = vTmpMoveFrom.Y;
								}
							}

							// As with columns, dropping on the source or just after it performs no
							// move.
							if(vTmpMoveTo.Y < vTmpMoveFrom.Y |
								vTmpMoveTo.Y > vTmpMoveFrom.Y + 1) {
                                // dont't loose sel focus!
								Rows.Move(vTmpMoveFrom.Y, vTmpMoveTo.Y);
								FireAfterRowMove(vTmpMoveFrom.Y, vTmpMoveTo.Y);
							}
							this.Invalidate();
							#endregion
							break;
					}
				}
			} finally {
				// Runs even if a handler above throws: the timer stops, drag fields go back to
				// their idle values (-1 and Point.Empty), and the mode returns to None.
				tmeScrollTimer.Enabled = false;
				vTmpMoveFrom = vTmpMoveTo = Point.Empty;
				vTmpRowCol = vTmpTopLeft = -1;
				vCurrMouseMode = eMouseMode.None;
				// After a double click the time is set to MinValue, so a third fast click counts
				// as a single click, not another double.
				if(fireclick == true)
					vTmpMouseDownTime = DateTime.MinValue;
				else vTmpMouseDownTime = DateTime.Now;
				vTmpMouseDownPos = new Point(x, y);
			}
		}

		//** ----------------------------------------------------------------
		//** OnMouseWheel()
		//** ----------------------------------------------------------------
		// Windows System Event: Mouse Wheel
		//** ----------------------------------------------------------------
		protected override void OnMouseWheel(MouseEventArgs e) {
			// VertScrollbar by mouse wheel
			int wheeldelta;
			int clientheight;
			int scrolldelta;
			int wheelmultiplicator;
			Rectangle r;

			if(DesignMode == false) {
				if(IsDisposed == false) {
					r = ClientRectangle;
					// wheel direction
					wheeldelta = -e.Delta / 120;

					if(wheeldelta != 0) {
                        // An active cell editor is closed through AfterEdit(true) before the view
                        // scrolls.
                        if(vCurrFocusControl != null) {
							this[vCurrFocusControlCell].AfterEdit(true);
						}
						// Vertical scrolling needs content taller than the client and no Ctrl.
						// Each notch moves height/8, or height/2 when Shift alone is held; e.g.
						// 400 px gives 50 or 200.
						if(this.RowsHeightAll > r.Height & ((Control.ModifierKeys & Keys.Control) != Keys.Control)) {
							clientheight = r.Height;
							if(clientheight > 0) {
								if(Control.ModifierKeys == Keys.Shift) {
									wheelmultiplicator = clientheight / 2;
								} else wheelmultiplicator = clientheight / 8;

								scrolldelta = wheeldelta * wheelmultiplicator;

								SetPositionY(vPosY + scrolldelta);
								UpdateScrollbarVert();
							}
						} else if(ColsWidthAll > r.Width | ((Control.ModifierKeys & Keys.Control) == Keys.Control)) {
							clientheight = r.Width;
							if(clientheight > 0) {
								if((Control.ModifierKeys & Keys.Shift) == Keys.Shift) {
									wheelmultiplicator = clientheight / 2;
								} else wheelmultiplicator = clientheight / 8;

								scrolldelta = wheeldelta * wheelmultiplicator;

								SetPositionX(vPosX + scrolldelta);
								UpdateScrollbarHorz();
							}
						}
					}
					// Runs only outside design mode and while not disposed, so the MouseWheel
					// event is raised under the same conditions.
					base.OnMouseWheel(e);
				}
			}
		}

		//** ----------------------------------------------------------------
		//** tmeScrollTimer_Tick()
		//** ----------------------------------------------------------------
		private void tmeScrollTimer_Tick(object sender, System.EventArgs e) {
			System.Drawing.Point tmpPos;
			Size tmpSize;
			int tmpW, tmpH;

			try {
				// current focus is on grid object?
				if(this.Focused == true & IsDisposed == false) {
					// and only in mouse selection mode
					if(vCurrMouseMode == eMouseMode.Selection) {
						// and only if left mouse button pressed
						if(Control.MouseButtons == MouseButtons.Left) {
							// The screen position is converted to client coordinates below, before
							// it is compared with the client size.
							tmpPos = Control.MousePosition;
							tmpPos = new Point(tmpPos.X, Control.MousePosition.Y);
							tmpSize = this.ClientSize;

							tmpW = this.ColsWidthFixed;
							tmpH = this.RowsHeightFixed;

							// The usable area excludes visible scrollbars, so a pointer over a
							// scrollbar counts as outside.
							if(scrVert.Visible) {
								tmpSize.Width -= scrVert.Width;
							}
							if(scrHorz.Visible) {
								tmpSize.Height -= scrHorz.Height;
							}

							tmpPos = PointToClient(tmpPos);

							MouseMoveForSelection(tmpPos.X, tmpPos.Y, MouseButtons.Left);

							// Over the fixed headers or outside the usable area, the focus cell is
							// scrolled fully into view. Each tick then advances the selection by
							// one cell.
							if(tmpPos.X < tmpW | tmpPos.Y < tmpH | tmpPos.X > tmpSize.Width | tmpPos.Y > tmpSize.Height) {
								ScrollToFullCell(vFocusCell.X, vFocusCell.Y);
							}
						}
					}
				}
			} catch {
				// no error
				tmeScrollTimer.Enabled = false;
            }
        }
        /// <summary>
        /// Arrow keys are reported as input keys so the grid gets them in KeyDown rather than the
        /// form using them to move focus. Modifier bits are masked off first.
        /// </summary>
        protected override bool IsInputKey(Keys keyData) {
            Keys _keyData = keyData & Keys.KeyCode;

			switch(_keyData) {
				case Keys.Right:
				case Keys.Left:
				case Keys.Up:
				case Keys.Down:
				   return true;
			}

			return base.IsInputKey(_keyData);
		}
		// Typed characters are the grid's (KeyPress), not mnemonics of the form's buttons.
		protected override bool IsInputChar(char charCode) {
			return true;
		}
		/// <summary>
		/// Lets other code in the assembly push a key event through the grid's own OnKeyDown
		/// handling.
		/// </summary>
		internal void PerformKeyDown(KeyEventArgs e) {
			this.OnKeyDown(e);
		}
	}
}
