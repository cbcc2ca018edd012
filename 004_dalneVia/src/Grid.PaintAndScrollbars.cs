/*
 * Lays out, paints and scrolls the grid control. A resize recomputes percentage column widths,
 * then scrollbar visibility, placement, range and position. Painting splits the view into a
 * scrolling cell area, fixed rows, fixed columns and the top-left corner. It uses vPosX/vPosY as
 * the scroll position in content pixels and vOffsetX/vOffsetY as the frame inset. Scrollbar events
 * feed SetPositionX/SetPositionY or the smooth-scroll loops, which shift the window pixels, update
 * the position fields and resync the scrollbar. BeginUpdate/EndUpdate form a nesting counter;
 * while it is above zero, resize handling and frame painting are held back.
 */
namespace dalneVia {
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Drawing.Drawing2D;
    using System.Drawing.Design;
    using System.Threading;
    using System.Windows.Forms;
    using System.Windows.Forms.VisualStyles;
    using dalneVia.Editors;
    using System.Diagnostics.CodeAnalysis;


    public partial class Grid : UserControl, iGridParent {

        #region Grid Resizing

        /// <summary>
        /// Runs only outside a BeginUpdate block and on a live control. An open in-cell editor is
        /// closed through AfterEdit first, so it is not left over cells that are about to move.
        /// Columns are sized before scrollbar visibility, because visibility depends on
        /// ColsWidthAll, and the range updates read the new visibility through ClientRectangle.
        /// </summary>
        protected override void OnResize(EventArgs e) {
            base.OnResize(e);

            if (vBeginUpdateCount == 0 && !IsDisposed) {
                if (vCurrFocusControl != null) {
                    this[vCurrFocusControlCell].AfterEdit(true);
                }
                try {
                    ResizeColumns();
                    UpdateScrollbarVisibilityLocation();
                    UpdateScrollbarHorz();
                    UpdateScrollbarVert();
                } catch { /* bei div0 */ }
            }
        }

        /// <summary>
        /// Gives each Percent column its share of the width left after all other columns. Example:
        /// client width 501, other columns 100, Percent columns 30 and 70: freeSpace 401, widths
        /// 120 and 280 (truncated), sum 400. The missing pixel goes to the last Percent column,
        /// which becomes 281. Each share is first clamped to vMinColWidth..vMaxColWidth. The
        /// leftover (or overshoot) is added only if that column's width stays positive.
        /// </summary>
        internal void ResizeColumns() {
            float totalWidthPercent = 0;
            float freeSpace;
            int diffWidth = 0;
            int width;
            int diffSum = 0;
            GridCol divColumn = null;

            if (IsDisposed)
                return;
            if (Cols == null) return;

            // First pass: totals the percent weights and the pixel widths of the non-percent
            // columns.
            foreach (GridCol col in Cols) {
                if (col.AutoWidth == eWidthType.Percent) {
                    totalWidthPercent += col.WidthPercent;
                } else {
                    diffWidth += col.Width;
                }
            }

            // With no Percent columns, nothing is resized and no update cycle is opened.
            if (totalWidthPercent > 0) {
                // The BeginUpdate/EndUpdate pair makes the outermost EndUpdate run
                // RowHeightChanged and the scrollbar layout once, after all widths are set.
                BeginUpdate();

                freeSpace = ClientRectangle.Width - diffWidth;
                foreach (GridCol col in Cols) {
                    if (col.AutoWidth == eWidthType.Percent) {
                        // Weights are relative, not true percentages: 1 and 3 split freeSpace in
                        // the ratio 1:3, the same as 25 and 75 would.
                        width = (int)(col.WidthPercent * freeSpace / totalWidthPercent);
                        if (width < vMinColWidth) { width = vMinColWidth; }
                        if (width > vMaxColWidth) { width = vMaxColWidth; }
                        if (col.Width != width) {
                            col.Width = width;
                        }
                        // diffSum totals the widths actually applied, so rounding and clamping
                        // show up as a gap against freeSpace.
                        diffSum += col.Width;
                        divColumn = col;
                    }
                }

                if (divColumn != null && diffSum != freeSpace) {
                    if (divColumn.Width + (freeSpace - diffSum) > 0){
                        divColumn.Width += (int)(freeSpace - diffSum);
                    }
                }

                // die location des scrollbar wird resized in Endupdate
                EndUpdate();
            }
        }
        #endregion

        #region Paint and Subroutines
        /// <summary>
        /// Frame inset as a point. Screen positions in painting and scrolling are shifted by it.
        /// </summary>
        internal Point Offset {
            get { return new Point(vOffsetX, vOffsetY); }
        }

        /// <summary>
        /// Scroll vertical - compute scroll region and invalidate min rect area
        /// </summary>
        /// <param name="diffY"></param>
        private void ScrollVert(int diffY) {
            // With a background image, pixels cannot be shifted, because the image stays fixed
            // while cells move. The whole control is repainted instead.
            if (BackgroundImage != null) {
                // 1.3.2: Machen wir mit einem Invalidate einfach tot!
                // Die einzelnen Komponenten sind nicht wirklich dazu vorgesehen;
                // die Repaint wäre "falsch"
                InvalidateBackgroundImage();
                return;
            }
            int fixY = RowsHeightFixed;
            Rectangle clpRct = ClientRectangle;
            int clpW = clpRct.Width;
            int clpH = clpRct.Height;

            // 1.3.9: Hover-Check auch bei OnScroll ausführen
            Win32.RECT rct;
            bool check = System.Windows.Forms.Control.MouseButtons == MouseButtons.None;
            if (check && IsValidCell(vLastCellByMouseMove)) { 
                GridCell cell = this[vLastCellByMouseMove];
                check = cell._BackColorHover != Color.Empty || cell._ForeColorHover != Color.Empty;
                if (check) {
                    // Trick vLastCellByMouseMove zurücksetzen um Paint zu erzwingen
                    Point tmp = vLastCellByMouseMove;
                    vLastCellByMouseMove = new Point(-1, -1);
                    cell.Invalidate();
                    this.Update();
                    vLastCellByMouseMove = tmp;
                }
            }

            // The shifted rectangle starts below the fixed rows, so header rows stay in place. It
            // spans the full width, because fixed columns scroll vertically along with the cells.
            rct.Left = vOffsetX;
            rct.Top = vOffsetY + fixY;
            rct.Right = vOffsetX + clpW;
            rct.Bottom = vOffsetY + clpH;
            // A positive diffY moves pixels up by diffY. On Mono the same rectangle is invalidated
            // instead, and OnPaint redraws it at the new position.
            if (Type.GetType("Mono.Runtime") != null) Invalidate(Rectangle.FromLTRB(rct.Left, rct.Top, rct.Right, rct.Bottom)); else // Mono: no user32
            Win32.ScrollWindow(Handle, 0, -diffY, ref rct, ref rct);

            // After the shift, a different cell may be under the cursor. Replaying a mouse move at
            // the current position recomputes the hover state.
            if (check) {
                // mouse move recalc ...
                Point erg = this.PointToClient(MousePosition);
                MouseMoveEvent(erg.X, erg.Y, System.Windows.Forms.MouseButtons.None);
            }
        }

        /// <summary>
        /// Scroll horizontal - compute scroll region and invalidate min rect area
        /// </summary>
        /// <param name="diffX"></param>
        private void ScrollHorz(int diffX) {
            if (BackgroundImage != null) {
                // 1.3.2: Machen wir mit einem Invalidate einfach tot!
                // Die einzelnen Komponenten sind nicht wirklich dazu vorgesehen;
                // die Repaint wäre "falsch"
                InvalidateBackgroundImage();
                return;
            }
            // Mirror of ScrollVert. The rectangle starts right of the fixed columns and spans the
            // full height, because fixed rows scroll sideways with the cells. It has no hover
            // handling.
            int fixX = ColsWidthFixed;
            Rectangle clpRct = ClientRectangle;
            int clpW = clpRct.Width;
            int clpH = clpRct.Height;

            Win32.RECT rct;
            rct.Left = vOffsetX + fixX;
            rct.Top = vOffsetY;
            rct.Right = vOffsetX + clpW;
            rct.Bottom = vOffsetY + clpH;
            if (Type.GetType("Mono.Runtime") != null) Invalidate(Rectangle.FromLTRB(rct.Left, rct.Top, rct.Right, rct.Bottom)); else // Mono: no user32
            Win32.ScrollWindow(Handle, -diffX, 0, ref rct, ref rct);
        }
        private void InvalidateBackgroundImage() {
            this.Invalidate();
        }

        /// <summary>
        /// Left empty so the base class does not paint the background. OnPaint clears and paints
        /// every area itself.
        /// </summary>
        protected override void OnPaintBackground(PaintEventArgs e) {
            // Deaktiviert, da wir uns hierum beim OnPaint selbst kümmern
        }

        /// <summary>
        /// Lets other code in the assembly paint the grid onto a given Graphics through the normal
        /// OnPaint path.
        /// </summary>
        internal void PerformPaint(PaintEventArgs e) {
            OnPaint(e);
        }

        protected override void OnPaint(PaintEventArgs e) {
            // Drops the Graphics cached by CreateGfx, so a measuring context lives no longer than
            // until the next paint.
            if (vTmpGraphics != null) {
                vTmpGraphics.Dispose();
                vTmpGraphics = null;
            }
            // A pending deferred resize is done before any drawing, so columns and scrollbars
            // match the current size.
            if (vTmpMustResize) {
                vTmpMustResize = false; // um Rekursion zu vermeiden
                OnResize(EventArgs.Empty); // Recalc
            }

            /* Layouting ist in zwei Bereiche geteilt:
             *   1. Fixed Area
             *   2. Client Area
             */
            if (!IsDisposed) {
                int fixY = RowsHeightFixed;
                int fixX = ColsWidthFixed;

                int ix, iy;
                int pX, pY;
                int left, top;
                // Brush for the corner area when it is neither a home cell nor a tiled image. It
                // is disposed at the end of the paint.
                SolidBrush brush = new SolidBrush(BackColorApp);
                Graphics gfx = e.Graphics;

                Rectangle clpRct, clpRct2;
                Rectangle bRct = ClientRectangle;


                vTmpPaintCount++;

                // bRct is the visible area in control coordinates, shifted inward by the frame
                // inset. Only the part of the clip region inside it is drawn.
                bRct.Location = new Point(vOffsetX, vOffsetY);

                gfx.Clear(BackColorApp);
                clpRct = Rectangle.Round(gfx.ClipBounds);
                clpRct.Intersect(bRct);

                if (BackgroundImage != null) {
                    PaintBackgroundImage(gfx);
                }

                if (Rows.Count > 0 && Cols.Count > 0) {

                    // Berechnung der anzuzeigenden Tiles anhand der Clipping-Box
                    // Ausserdem: Pixelposition der linken oberen Ecke der Client-Area
                    top = Math.Max(vPosY + clpRct.Top - vOffsetY, vOffsetY);
                    iy = vRowList.Search(top);
                    top = vRowList[iy].PixelPos - vPosY + vOffsetY;

                    // The same for columns: left becomes the screen x of the first column that
                    // reaches into the clip.
                    left = Math.Max(vPosX + clpRct.Left - vOffsetX, vOffsetX);
                    ix = (vColList.Search(left));
                    left = vColList[ix].PixelPos - vPosX + vOffsetX;

                    // Cell area is right of the fixed columns and below the fixed rows. It is
                    // painted only where it meets the clip.
                    clpRct2 = new Rectangle(fixX + vOffsetX, fixY + vOffsetY, bRct.Width, bRct.Height);
                    clpRct2.Intersect(clpRct);
                    if (!clpRct2.IsEmpty) {
                        // Paint Client Area
                        PaintCells(gfx, ix, iy, left, top, clpRct2);
                    }

                    // Paint Fixed Rows
                    clpRct2 = new Rectangle(fixX + vOffsetX, vOffsetY, bRct.Width, fixY);
                    clpRct2.Intersect(clpRct);
                    if (!clpRct2.IsEmpty) {
                        pX = left;
                        pY = vOffsetY;
                        PaintFixedRows(gfx, ix, pX, clpRct);
                    }

                    // Paint Fixed Cols
                    clpRct2 = new Rectangle(vOffsetX, fixY + vOffsetY, fixX, bRct.Height);
                    clpRct2.Intersect(clpRct);
                    if (!clpRct2.IsEmpty) {
                        pX = vOffsetX;
                        pY = top;
                        PaintFixedCols(gfx, iy, pY, clpRct);
                    }

                }

                // The corner, where fixed rows and columns cross, gets either background tiles, a
                // plain fill, or the corner cells themselves when CellHomeVisible is set.
                if (!CellHomeVisible) {
                    if (BackgroundImage != null && BackgroundImageLayout == eImageLayout.Tile) {
                        Image img;
                        int imgw = (int)(gfx.DpiX * (img = BackgroundImage).Width / img.HorizontalResolution);
                        int imgh = (int)(gfx.DpiY * img.Height / img.VerticalResolution);

                        // Tile start is walked back by whole tiles until it is at or below zero.
                        // Example: fixX 50, tile width 40: 49 → 9 → -31. Tiles go at -31 and 9,
                        // and stop before a tile would reach past 50.
                        int xx = fixX - 1;
                        int yy = fixY - 1;

                        while (xx > 0) {
                            xx -= imgw;
                        }
                        while (yy > 0) {
                            yy -= imgh;
                        }
                        while (yy + imgh < fixY) {
                            while (xx + imgw < fixX) {
                                gfx.DrawImageUnscaled(BackgroundImage, xx, yy);
                                xx += imgw;
                            }
                            xx = fixX - 1;
                            while (xx > 0) {
                                xx -= imgw;
                            }
                            yy += imgh;
                        }

                    } else {
                        // Paint Fixed Area
                        gfx.FillRectangle(brush, vOffsetX, vOffsetY, fixX, fixY);
                    }
                } else {
                    // CellHomeStyle: X / X
                    for (ix = 0; ix < FixedColCount; ix++) {
                        for (iy = 0; iy < FixedRowCount; iy++) {
                            // Zelle anzeigen
                            pX = Cols[ix].PixelPos + vOffsetX;
                            pY = Rows[iy].PixelPos + vOffsetY;
                            this[ix, iy]._Paint(gfx, pX, pY, clpRct, false);
                        }
                    }
                }

                // ggf. Ecke bei beiden Scrollbars retten
                if (scrHorz.Visible && scrVert.Visible) {
                    gfx.FillRectangle(SystemBrushes.Control, scrVert.Left, scrHorz.Top, scrVert.Width, scrHorz.Height);
                }

                // The frame is drawn last so cells and the background image cannot paint over it.
                PaintFrame(gfx);
                brush.Dispose();
            }
        }

        /// <summary>
        /// Draws BackgroundImage below and right of the fixed areas, using the layout mode. The
        /// image size is converted to screen pixels with the DPI ratio. Example: a 192 px image at
        /// 96 dpi becomes 288 px on a 144 dpi surface.
        /// </summary>
        private void PaintBackgroundImage(Graphics gfx) {
            Size wSize = ClientRectangle.Size;
            int x, y;
            int w = 0;
            int h = 0;
            int fixX = ColsWidthFixed;
            int fixY = RowsHeightFixed;
            float ratio = 1;
            Image img = BackgroundImage;


            // Image Size ermitteln
            w = (int)(gfx.DpiX * img.Width / img.HorizontalResolution);
            h = (int)(gfx.DpiY * img.Height / img.VerticalResolution);

            switch (BackgroundImageLayout) {
                case eImageLayout.None:
                    gfx.DrawImageUnscaled(BackgroundImage, fixX, fixY);
                    break;
                case eImageLayout.Center:
                    // Centering is measured in the space left after the fixed areas, then shifted
                    // back by fixX/fixY.
                    x = (wSize.Width - fixX - w) / 2;
                    y = (wSize.Height - fixY - h) / 2;
                    gfx.DrawImageUnscaled(BackgroundImage, x + fixX, y + fixY);
                    break;
                case eImageLayout.Stretch:
                    w = wSize.Width - fixX;
                    h = wSize.Height - fixY;
                    gfx.DrawImage(BackgroundImage, fixX, fixY, w, h);
                    break;
                case eImageLayout.Zoom:
                    // Zoom keeps the aspect ratio. Example: image 200x100 (ratio 0.5) in a 400x300
                    // area: fitted width 400 gives height 200 ≤ 300, so it is drawn 400x200 at y =
                    // 50. If the height would overflow, it is fitted to the height and centered
                    // horizontally.
                    ratio = (float)h / (float)w;    // Ratio Height / Width
                    wSize.Width -= fixX;
                    wSize.Height -= fixY;
                    h = (int)(wSize.Width * ratio);
                    if (h > wSize.Height) {
                        h = wSize.Height;
                        w = (int)(wSize.Height / ratio);
                        y = 0;
                        x = (wSize.Width - w) / 2;
                    } else {
                        w = wSize.Width;
                        x = 0;
                        y = (wSize.Height - h) / 2;
                    }
                    gfx.DrawImage(BackgroundImage, x + fixX, y + fixY, w, h);
                    break;

                case eImageLayout.Tile:
                    // Tiling starts at the fixed edge, moved back by whole tiles to at or before
                    // zero, so the pattern lines up with the fixed-area boundary.
                    while (fixX > 0) {
                        fixX -= w;
                    }
                    while (fixY > 0) {
                        fixY -= h;
                    }
                    for (y = fixY; y < wSize.Height; y += h) {
                        for (x = fixX; x < wSize.Width; x += w) {
                            gfx.DrawImageUnscaled(BackgroundImage, x, y);
                        }
                    }
                    break;
            }
        }

        /// <summary>
        /// lft and top are the first column and row indexes. pX and pY are their screen positions.
        /// Rows go downward and cells go rightward until the clip's right or bottom edge is passed.
        /// Hidden rows take no space. Fixed rows and columns are skipped but still advance the
        /// position, because their strips are painted separately.
        /// </summary>
        private void PaintCells(Graphics gfx, int lft, int top, int pX, int pY, Rectangle clpRct) {
            int ix, iy, x;
            GridRow row;
            GridCol col;
            GridCell cell;
            int colsWidth = ColsWidth;

            for (iy = top; iy < Rows.Count; iy++) {
                row = Rows[iy];
                if (row.Visible) {
                    if (!row.Fixed) {


                        // RowGradientImage erstellen
                        if (row.CellGradientRowMode) {
                            if (vTmpRowGradientImage == null) {
                                Rectangle rct = new Rectangle(0, 0, colsWidth, row.Height);
                                Color c1 = row.BackColorCell;
                                Color c2 = row.BackColorCellGradient;
                                LinearGradientBrush gBrush = new LinearGradientBrush(rct, c1, c2, 0f);
                                vTmpRowGradientImage = new Bitmap(colsWidth, row.Height, gfx);
                                Graphics gfx2 = Graphics.FromImage(vTmpRowGradientImage);
                                gfx2.FillRectangle(gBrush, rct);
                                gfx2.Dispose();
                                gBrush.Dispose();
                            }
                        }

                        ix = lft;
                        x = pX;
                        for (; ix < Cols.Count; ix++) {
                            col = Cols[ix];
                            if (!col.Fixed) {
                                cell = Rows[iy].Cells[ix];
                                cell._Paint(gfx, x, pY, clpRct, false);
                            }
                            // A fixed column also advances x, so the following columns stay at
                            // their true offsets.
                            x += col.Width;
                            if (x > clpRct.Right) {
                                break;
                            }
                        }
                    }
                    pY += row.Height;
                    // Cleanup
                    if (vTmpRowGradientImage != null) {
                        vTmpRowGradientImage.Dispose();
                        vTmpRowGradientImage = null;
                    }
                    if (pY > clpRct.Bottom) {
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Paints header rows from row 0 up to FixedRowCount, stopping at the first row not marked
        /// Fixed. Hidden header rows are skipped without taking height. Columns start at lft and
        /// the scrolled x pX, and stop once past the clip's right edge.
        /// </summary>
        private void PaintFixedRows(Graphics gfx, int lft, int pX, Rectangle clpRct) {
            int ix, iy, x;
            GridRow row;
            GridCell cell;
            int fixY = FixedRowCount;
            int pY = vOffsetY;
            int colCnt = Cols.Count;

            for (iy = 0; iy < fixY; iy++) {
                row = Rows[iy];
                if (!row.Fixed) {
                    break;
                }
                if (row.Visible) {
                    x = pX;
                    for (ix = lft; ix < colCnt; ix++) {
                        row.Cells[ix]._Paint(gfx, x, pY, clpRct, false);
                        x += vColList[ix].Width;
                        if (x > clpRct.Right) {
                            break;
                        }
                    }
                    pY += row.Height;

                }

            }
            // While a column is being dragged, an alpha image of the moved column is drawn at the
            // mouse x. The returned drop index is stored in vTmpMoveTo.X, so painting also updates
            // the drag target.
            if (vCurrMouseMode == eMouseMode.ColumnMoving) {
                cell = Cells[vTmpMoveFrom.X, 0];
                x = this.PointToClient(MousePosition).X;
                vTmpMoveTo.X = cell._PaintAlphaCol(gfx, x, vOffsetY, clpRct, vTmpMoveFrom.X, vTmpTopLeft);
            }
        }

        /// <summary>
        /// Mirror of PaintFixedRows for header columns: columns from 0 up to FixedColCount until
        /// the first non-Fixed one. Rows go from the first visible index top and scrolled y pY,
        /// stopping past the clip bottom.
        /// </summary>
        private void PaintFixedCols(Graphics gfx, int top, int pY, Rectangle clpRct) {
            int ix, iy, y;
            GridRow row;
            GridCol col;
            GridCell cell;
            int fixX = FixedColCount;
            int pX = vOffsetX;
            int rowCnt;

            for (ix = 0; ix < fixX; ix++) {
                col = Cols[ix];
                if (!col.Fixed) {
                    break;
                }
                if (col.Visible) {
                    y = pY;
                    rowCnt = Rows.Count;
                    for (iy = top; iy < rowCnt; iy++) {
                        row = Rows[iy];
                        cell = row.Cells[ix];
                        cell._Paint(gfx, pX, y, clpRct, false);
                        y += row.Height;
                        if (y > clpRct.Bottom) {
                            break;
                        }
                    }
                    pX += col.Width;

                }
            }


            // While a row is being dragged, the moved row is drawn translucent at the mouse y. The
            // drop index it returns is stored in vTmpMoveTo.Y.
            if (vCurrMouseMode == eMouseMode.RowMoving) {
                cell = Cells[0, vTmpMoveFrom.Y];
                y = this.PointToClient(MousePosition).Y;
                vTmpMoveTo.Y = cell._PaintAlphaRow(gfx, vOffsetX, y, clpRct, vTmpMoveFrom.Y, vTmpTopLeft);
            }
        }

        /// <summary>
        /// Makes the base DesignMode flag readable to other types in the assembly.
        /// </summary>
        internal bool DesignMode {
            get { return base.DesignMode; }
        }

        /// <summary>
        /// Returns one shared Graphics for the control, created on first use. OnPaint disposes it,
        /// so callers must not keep it across paints or dispose it themselves.
        /// </summary>
        internal Graphics CreateGfx() {
            if (vTmpGraphics == null) {
                vTmpGraphics = CreateGraphics();
            }
            return vTmpGraphics;
        }

        #endregion

        #region Scrollbars

        /// <summary>
        /// Visibility comes first, because the Both layout sizes each bar by whether the other one
        /// is visible.
        /// </summary>
        private void UpdateScrollbarVisibilityLocation() {
            UpdateScrollbarVisibility();
            UpdateScrollbarLocation();
        }

        /// <summary>
        /// Places the bars inside the frame inset, along the bottom and right edges. In Both mode,
        /// each bar stops where the other begins. If the other one is hidden, it extends by that
        /// bar's thickness to take the free corner.
        /// </summary>
        private void UpdateScrollbarLocation() {
            switch (vScrollbar) {
                case eScrollbar.Horizontal:
                    scrHorz.Left = vOffsetX;
                    scrHorz.Top = Height - vOffsetY - scrHorz.Height;
                    scrHorz.Width = Width - (2 * vOffsetX);
                    break;
                case eScrollbar.Vertical:
                    scrVert.Left = Width - vOffsetX - scrVert.Width;
                    scrVert.Top = vOffsetY;
                    scrVert.Height = Height - (2 * vOffsetY);
                    break;
                case eScrollbar.Both:
                    scrHorz.Left = vOffsetX;
                    scrVert.Top = vOffsetY;

                    scrVert.Left = Width - (vOffsetX + scrVert.Width);
                    scrHorz.Top = Height - (vOffsetY + scrHorz.Height);
                    scrHorz.Width = scrVert.Left + (scrVert.Visible ? 0 : scrVert.Width);
                    scrVert.Height = scrHorz.Top + (scrHorz.Visible ? 0 : scrHorz.Height);
                    break;
                case eScrollbar.None:
                    break;
            }
        }

        /// <summary>
        /// If ScrollbarVisible is not Required, both needs are forced to Int32.MaxValue, so any
        /// allowed bar is always shown. The first pass compares content against the area inside the
        /// frame, ignoring both bars.
        /// </summary>
        private void UpdateScrollbarVisibility() {
            int ch;
            int cw;
            bool vert;
            bool horz;
            bool visible = ScrollbarVisible == eScrollbarVisible.Required;

            ch = visible ? RowsHeightAll : Int32.MaxValue;
            cw = visible ? ColsWidthAll : Int32.MaxValue;

            bool allowHorz = vScrollbar == eScrollbar.Horizontal || vScrollbar == eScrollbar.Both;
            bool allowVert = vScrollbar == eScrollbar.Vertical || vScrollbar == eScrollbar.Both;

            // Verwendung von ClientRectWithoutFrame bedeutet: Erstmal Ignorieren der eigenen Scrollbars
            horz = cw > ClientRectWithoutFrame.Width;
            scrHorz.Visible = horz ? allowHorz : false;

            vert = ch > ClientRectWithoutFrame.Height;
            scrVert.Visible = vert ? allowVert : false;

            // wenn eine Scrollbar an und die andere ausgeschaltet ist ... checken ...

            if (scrHorz.Visible != vert) {
                horz = cw > ClientRectangle.Width;
                scrHorz.Visible = horz ? allowHorz : false;
            }
            if (scrVert.Visible != horz) {
                vert = ch > ClientRectangle.Height;
                scrVert.Visible = vert ? allowVert : false;
            }
        }

        internal int PositionY {
            get { return vPosY; }
        }

        /// <summary>
        /// Sets the vertical bar from RowsHeight. The range is the full height and a page is the
        /// view below the fixed rows. vPosY is clamped to 0..RowsHeight-clientHeight and copied to
        /// the bar. Content that fits gives a negative upper bound, so the position ends at 0. At
        /// zero height nothing is changed.
        /// </summary>
        private void UpdateScrollbarVert() {

            int rowsHeight = RowsHeight;

            if (rowsHeight > 0) {

                int fixedHeight = RowsHeightFixed;
                int clientHeight = ClientRectangle.Height - fixedHeight;
                bool allowVert = Scrollbar == eScrollbar.Vertical || Scrollbar == eScrollbar.Both;
                bool visible = ScrollbarVisible == eScrollbarVisible.Required;

                if (scrVert.Maximum != rowsHeight) {
                    scrVert.Maximum = rowsHeight;
                }

                if (clientHeight > 0) {
                    scrVert.LargeChange = clientHeight;
                }

                // In row-snapping mode an arrow click asks for only 1 pixel. The snapping in
                // scrVertRowVert turns that into a whole row.
                if (vScrollMode == eScrollMode.ColsAndRows) {
                    scrVert.SmallChange = 1;
                }

                scrVert.Enabled = rowsHeight > clientHeight;
                // In Required mode this overrides the visibility set by UpdateScrollbarVisibility,
                // using the height below the fixed rows.
                if (visible) {
                    scrVert.Visible = rowsHeight > clientHeight ? allowVert : false;
                }

                if (vPosY > rowsHeight - clientHeight) {
                    vPosY = rowsHeight - clientHeight;
                }

                if (vPosY < 0) {
                    vPosY = 0;
                }

                if (vPosY != scrVert.Value) {
                    scrVert.Value = vPosY;
                }
            }
        }

        /// <summary>
        /// Scrolls to newPos without scroll-event context, so row snapping treats it as a final
        /// position.
        /// </summary>
        private void SetPositionY(int newPos) {
            SetPositionY(newPos, vPosY, null);
        }

        /// <summary>
        /// Clamps to 0..max, where max is the same bound UpdateScrollbarVert uses. In row-snapping
        /// mode it then aligns to a row edge and clamps again, because the snapped edge may lie
        /// outside. The window pixels are shifted by the difference before vPosY changes. The bar
        /// is then resynced.
        /// </summary>
        private void SetPositionY(int newPos, int oldPos, ScrollEventArgs e) {
            int totalHeight = RowsHeight;
            int maxHeight = totalHeight - ClientRectangle.Height + RowsHeightFixed;

            if (newPos > maxHeight) {
                newPos = maxHeight;
            }
            if (newPos < 0) {
                newPos = 0;
            }

            if (vScrollMode == eScrollMode.ColsAndRows) {
                newPos = scrVertRowVert(newPos, e);
            }

            if (newPos != vPosY) {

                if (newPos > maxHeight) {
                    newPos = maxHeight;
                }
                if (newPos < 0) {
                    newPos = 0;
                }

                ScrollVert(newPos - vPosY);
                vPosY = newPos;
                UpdateScrollbarVert();
            }
        }

        /// <summary>
        /// Snaps to a row edge depending on direction against the last settled position. Going
        /// down, the row at the view's bottom is shown fully. Example: height 200, newPos 150,
        /// bottom pixel 350 in a row at 340 of height 30: 370-200 = 170. Going up, the row under
        /// the fixed rows is shown from its top: fixed 20, row at 160 holding 170 gives 140.
        /// </summary>
        private int scrVertRowVert(int newPos, ScrollEventArgs e) {
            int height, rowscroll;
            int saveNew = newPos;
            if (newPos > vPosScrollOldY) {
                height = ClientRectangle.Height;
                rowscroll = Rows.Search(newPos + height);
                newPos = Rows[rowscroll].PixelPos + Rows[rowscroll].Height - height;
            } else if (newPos < vPosScrollOldY) {
                height = RowsHeightFixed;
                rowscroll = Rows.Search(newPos + height);
                newPos = Rows[rowscroll].PixelPos - height;
            }
            // While the thumb is dragged, the raw request is kept as the reference. Each drag
            // event then compares against where the thumb was, not against the snapped row edge.
            if (e == null || e.Type != ScrollEventType.ThumbTrack) {
                vPosScrollOldY = newPos;
            } else {
                // while tracking, the requested position is kept as old pos
                vPosScrollOldY = saveNew;
            }


            return newPos;
        }

        /// <summary>
        /// Any open editor is committed first. In mode None the view is only invalidated at
        /// ThumbPosition or EndScroll, and the position fields are not changed. Otherwise dragging
        /// scrolls live and ThumbPosition is ignored, because dragging already applied it.
        /// EndScroll only resyncs, and other steps jump directly or animate when ScrollSmooth is
        /// not -1.
        /// </summary>
        private void scrVert_Scroll(object sender, ScrollEventArgs e) {
            ScrollEventType type = e.Type;

            if (vCurrFocusControl != null) {
                this[vCurrFocusControlCell].AfterEdit(true);
            }

            if (e.NewValue != vPosY) {
                switch (vScrollMode) {
                    case eScrollMode.None:
                        if (type == ScrollEventType.EndScroll) {
                            Invalidate();
                        }
                        if (type == ScrollEventType.ThumbPosition) {
                            Invalidate();
                        }
                        break;
                    default:
                        switch (type) {
                            case ScrollEventType.ThumbPosition: break;
                            case ScrollEventType.ThumbTrack:
                                SetPositionY(e.NewValue, vPosY, e);
                                break;
                            case ScrollEventType.EndScroll:
                                UpdateScrollbarVert();
                                break;
                            default:
                                if (ScrollSmooth == -1) {
                                    SetPositionY(e.NewValue, vPosY, e);
                                } else {
                                    scrVert_SmoothScroll(e.NewValue - vPosY, e);
                                }
                                break;
                        }
                        break;
                }
                // The event value is replaced with the position the grid actually took, after
                // clamping or snapping, so the bar shows it.
                e.NewValue = vPosY;

            }

        }

        /// <summary>
        /// Moves toward the target in at most 16 steps of half the remaining distance plus one. 0
        /// to 100 goes 51, 76, 89, 95, 98, 100. A step that would leave
        /// 0..RowsHeightAll-ClientRectangle.Height is not taken and uses up a step. Each step is
        /// painted at once, then the UI thread sleeps vScrollSmooth milliseconds.
        /// </summary>
        private void scrVert_SmoothScroll(int delta, ScrollEventArgs e) {
            int diff;
            int newPos = vPosY + delta;
            int steps = 16;
            int totalHeight = RowsHeightAll - ClientRectangle.Height; // Last Pos


            if (vScrollMode == eScrollMode.ColsAndRows) {
                newPos = scrVertRowVert(newPos, e);
            }

            while (vPosY != newPos && steps-- > 0) {
                diff = ((newPos - vPosY) / 2) + Math.Sign(newPos - vPosY);
                if (vPosY + diff >= 0 && vPosY + diff < totalHeight) {
                    vPosY += diff;
                    ScrollVert(diff);
                    Update();
                    UpdateScrollbarVert();
                }
                if (vScrollSmooth > 0 && diff != 0) {
                    Thread.Sleep(vScrollSmooth);
                }
            }
        }

        /// <summary>
        /// Current horizontal scroll offset in content pixels, kept in 0..ColsWidth-view width by
        /// UpdateScrollbarHorz.
        /// </summary>
        internal int PositionX {
            get { return vPosX; }
        }

        /// <summary>
        /// Horizontal twin of UpdateScrollbarVert, using ColsWidth and the width right of the fixed
        /// columns. It clamps vPosX and copies it to the bar.
        /// </summary>
        private void UpdateScrollbarHorz() {

            int colsWidth = ColsWidth;

            if (colsWidth > 0) {

                int fixedWidth = ColsWidthFixed;
                int clientWidth = ClientRectangle.Width - fixedWidth;
                bool allowHorz = Scrollbar == eScrollbar.Horizontal || Scrollbar == eScrollbar.Both;
                bool visible = ScrollbarVisible == eScrollbarVisible.Required;

                if (scrHorz.Maximum != colsWidth) {
                    scrHorz.Maximum = colsWidth;
                }

                if (clientWidth > 0) {
                    scrHorz.LargeChange = clientWidth;
                }

                if (vScrollMode == eScrollMode.ColsAndRows) {
                    scrHorz.SmallChange = 1;
                }

                scrHorz.Enabled = colsWidth > clientWidth;
                if (visible) {
                    scrHorz.Visible = colsWidth > clientWidth ? allowHorz : false;
                }

                if (vPosX > colsWidth - clientWidth) {
                    vPosX = colsWidth - clientWidth;
                }

                if (vPosX < 0) {
                    vPosX = 0;
                }

                if (vPosX != scrHorz.Value) {
                    scrHorz.Value = vPosX;
                }
            }
        }

        /// <summary>
        /// Scrolls horizontally to newPos with no event context, so column snapping treats it as
        /// final.
        /// </summary>
        private void SetPositionX(int newPos) {
            SetPositionX(newPos, vPosX, null);
        }

        /// <summary>
        /// Horizontal twin of SetPositionY: clamp, snap to a column edge in snapping mode, clamp
        /// again, shift the pixels, then store vPosX and resync the bar.
        /// </summary>
        private void SetPositionX(int newPos, int oldPos, ScrollEventArgs e) {

            int totalWidth = ColsWidth;
            int maxWidth = totalWidth - ClientRectangle.Width + ColsWidthFixed;

            if (newPos > maxWidth) {
                newPos = maxWidth;
            }
            if (newPos < 0) {
                newPos = 0;
            }

            if (vScrollMode == eScrollMode.ColsAndRows) {
                newPos = scrHorzColHorz(newPos, e);
            }

            if (newPos != vPosX) {

                if (newPos > maxWidth) {
                    newPos = maxWidth;
                }
                if (newPos < 0) {
                    newPos = 0;
                }

                ScrollHorz(newPos - vPosX);
                vPosX = newPos;
                UpdateScrollbarHorz();
            }
        }

        /// <summary>
        /// Column version of the row snapping. Going right, the column at the view's right edge is
        /// shown fully. Going left, the column just right of the fixed columns is shown from its
        /// left edge. Going right also sets the bar's SmallChange to that column's width.
        /// </summary>
        private int scrHorzColHorz(int newPos, ScrollEventArgs e) {
            int width, colscroll;
            int saveNew = newPos;
            if (newPos > vPosScrollOldX) {
                width = ClientRectangle.Width;
                colscroll = Cols.Search(newPos + width);
                scrHorz.SmallChange = Cols[colscroll].Width;
                newPos = Cols[colscroll].PixelPos + Cols[colscroll].Width - width;
            } else if (newPos < vPosScrollOldX) {
                width = ColsWidthFixed;
                colscroll = Cols.Search(newPos + width);
                newPos = Cols[colscroll].PixelPos - width;
            }
            if (e == null || e.Type != ScrollEventType.ThumbTrack) {
                vPosScrollOldX = newPos;
            } else {
                // while tracking, the requested position is kept as old pos
                vPosScrollOldX = saveNew;
            }
            return newPos;
        }

        /// <summary>
        /// Horizontal twin of scrVert_Scroll, with the same mode and event-type handling. The event
        /// value is overwritten with vPosX.
        /// </summary>
        private void scrHorz_Scroll(object sender, ScrollEventArgs e) {
            ScrollEventType type = e.Type;

            if (vCurrFocusControl != null) {
                this[vCurrFocusControlCell].AfterEdit(true);
            }

            if (e.NewValue != vPosX) {
                switch (vScrollMode) {
                    case eScrollMode.None:
                        if (type == ScrollEventType.EndScroll) {
                            Invalidate();
                        }
                        if (type == ScrollEventType.ThumbPosition) {
                            Invalidate();
                        }
                        break;
                    default:
                        switch (type) {
                            case ScrollEventType.ThumbPosition: break;
                            case ScrollEventType.ThumbTrack:
                                SetPositionX(e.NewValue, vPosX, e);
                                break;
                            case ScrollEventType.EndScroll:
                                UpdateScrollbarHorz();
                                break;
                            default:
                                if (ScrollSmooth == -1) {
                                    SetPositionX(e.NewValue, vPosX, e);
                                } else {
                                    scrHorz_SmoothScroll(e.NewValue - vPosX, e);
                                }
                                break;
                        }
                        break;
                }
                e.NewValue = vPosX;
            }
        }

        /// <summary>
        /// Horizontal twin of scrVert_SmoothScroll with up to 24 halving steps. A step is taken
        /// only while it stays in 0..ColsWidthAll-ClientRectangle.Width.
        /// </summary>
        private void scrHorz_SmoothScroll(int delta, ScrollEventArgs e) {
            int diff;
            int newPos = vPosX + delta;
            int steps = 24;
            int totalWidth = ColsWidthAll - ClientRectangle.Width; // Last Pos


            if (vScrollMode == eScrollMode.ColsAndRows) {
                newPos = scrHorzColHorz(newPos, e);
            }

            while (vPosX != newPos && steps-- > 0) {
                diff = ((newPos - vPosX) / 2) + Math.Sign(newPos - vPosX);
                if (vPosX + diff >= 0 && vPosX + diff < totalWidth) {
                    vPosX += diff;
                    ScrollHorz(diff);
                    Update();
                    UpdateScrollbarHorz();
                }
                if (vScrollSmooth > 0 && diff != 0) {
                    Thread.Sleep(vScrollSmooth);
                }
            }
        }

        #endregion

        #region Eventhandlers & Eventcaller

        /// <summary>
        /// Raises ValueChanged with the cell's column, row and previous value. No args object is
        /// built when nobody subscribes.
        /// </summary>
        internal void PerformValueChanged(int col, int row, object oldValue) {
            ValueChangedEventArgs args;
            if (ValueChanged != null) {
                args = new ValueChangedEventArgs(col, row, oldValue);
                ValueChanged(this, args);
            }
        }

        #endregion

        /// <summary>
        /// Satisfies iGridParent. The grid takes no action on the reported size differences.
        /// </summary>
        void iGridParent.AutoWidthHeightDiff(int diffX, int diffY) {
        }

        #region Properties (incl. Reset-Methods)

        /// <summary>
        /// Nested update block: each call raises the counter. While it is above zero, OnResize and
        /// PaintFrame do nothing.
        /// </summary>
        public void BeginUpdate() {
            if (!IsDisposed) {
                vBeginUpdateCount += 1;
            }
        }

        public void EndUpdate() {
            EndUpdate(0);
        }

        /// <summary>
        /// Only the call that brings the counter back to zero runs RowHeightChanged(idx) and lays
        /// out the scrollbars. On a disposed control the counter is left as it is.
        /// </summary>
        internal void EndUpdate(int idx) {
            if (!IsDisposed) {
                vBeginUpdateCount -= 1;
                if (vBeginUpdateCount == 0) {
                    RowHeightChanged(idx);
                    UpdateScrollbarVisibilityLocation();
                }
            }
        }

        /// <summary>
        /// Draws the border in client coordinates. Width-1 and Height-1 are used because lines
        /// include their end pixel. Fixed3D gives a sunken look: outer dark gray and white, inner
        /// black and dark gray. FixedSingle draws one black rectangle. Any other style, or an open
        /// update block, draws nothing.
        /// </summary>
        internal void PaintFrame(Graphics gfx) {
            int w, h;

            if (vBeginUpdateCount == 0 && !IsDisposed) {
                w = Width - 1;
                h = Height - 1;

                if (BorderStyle == BorderStyle.Fixed3D) {
                    gfx.DrawLine(Pens.DarkGray, 0, h, 0, 0);
                    gfx.DrawLine(Pens.DarkGray, 0, 0, w, 0);
                    gfx.DrawLine(Pens.White, w, 1, w, h);
                    gfx.DrawLine(Pens.White, w, h, 1, h);

                    h -= 1;
                    w -= 1;

                    gfx.DrawLine(Pens.Black, 1, h, 1, 1);
                    gfx.DrawLine(Pens.Black, 1, 1, w, 1);
                    gfx.DrawLine(Pens.DarkGray, w, 1, w, h);
                    gfx.DrawLine(Pens.DarkGray, w, h, 1, h);

                } else if (BorderStyle == BorderStyle.FixedSingle) {
                    gfx.DrawRectangle(Pens.Black, 0, 0, w, h);
                }
            }
        }

        /// <summary>
        /// Hides the ForeColor property from PropertyGrid
        /// </summary>
        [Browsable(false)]
        public override Color ForeColor {
            // Redirects to ForeColorCell, so setting ForeColor colors cell text and triggers its
            // repaint.
            get {
                return ForeColorCell;
            }
            set {
                ForeColorCell = value;
            }
        }

        /// <summary>
        /// Hides the BackColor property from PropertyGrid
        /// </summary>
        [Browsable(false)]
        public override Color BackColor {
            // Redirects to BackColorCell, so the inherited BackColor drives the cell background.
            get {
                return BackColorCell;
            }
            set {
                BackColorCell = value;
            }
        }

        /// <summary>
        /// Gibt die Hintergrundfarbe der Cellen an.
        /// </summary>
        [Category("Color"),
        Description("Bestimmt die Hintergrundfarbe der Zellen.")]
        public Color BackColorCell {
            get { return vBackColorCell; }
            // Repaints only on a real change, so assigning the same color costs nothing.
            set {
                if (value != vBackColorCell) {
                    vBackColorCell = value;
                    Invalidate();
                }
            }
        }

        /// <summary>
        /// Reset and ShouldSerialize follow the WinForms designer pattern. SystemColors.Window is
        /// the default, which is neither written to code nor shown as changed.
        /// </summary>
        public void ResetBackColorCell() {
            BackColorCell = SystemColors.Window;
        }

        public bool ShouldSerializeBackColorCell() {
            return vBackColorCell != SystemColors.Window;
        }

        /// <summary>
        /// Gibt die Hintergrundfarbe der Cellen an für den ColorGradient.
        /// </summary>
        [Category("Color"),
        Description("Bestimmt die zweite Hintergrundfarbe der Zellen für den Farbverlauf.")]
        public Color BackColorCellGradient {
            get { return vBackColorCellGradient; }
            set {
                if (value != vBackColorCellGradient) {
                    vBackColorCellGradient = value;
                    Invalidate();
                }
            }
        }

        /// <summary>
        /// Color.Empty is the default gradient color and counts as unset for serialization.
        /// </summary>
        public void ResetBackColorCellGradient() {
            BackColorCellGradient = Color.Empty;
        }

        public bool ShouldSerializeBackColorCellGradient() {
            return vBackColorCellGradient != Color.Empty;
        }

        [Category("Color"),
        Description("Bestimmt die Vordergrundfarbe (Textfarbe) der Zellen.")]
        public Color ForeColorCell {
            get { return vForeColorCell; }
            set {
                if (value != vForeColorCell) {
                    vForeColorCell = value;
                    Invalidate();
                }
            }
        }

        /// <summary>
        /// SystemColors.WindowText is the default text color used by the designer reset and
        /// serialization check.
        /// </summary>
        public void ResetForeColorCell() {
            ForeColorCell = SystemColors.WindowText;
        }

        public bool ShouldSerializeForeColorCell() {
            return vForeColorCell != SystemColors.WindowText;
        }

        /// <summary>
        /// Size inside the frame inset on both sides, ignoring scrollbars.
        /// UpdateScrollbarVisibility uses it for its first pass, before any bar takes space.
        /// </summary>
        private System.Drawing.Size ClientRectWithoutFrame {
            get {
                int h = Height - 2 * vOffsetY;
                int w = Width - 2 * vOffsetX;
                return new Size(w, h);
            }
        }

        /// <summary>
        /// Hides the base property. It is the drawable area at origin 0,0: the control size minus
        /// the inset on each side and minus each visible scrollbar. Every scroll bound and layout
        /// calculation here uses this value, so scrollbar visibility must be current before
        /// positions are clamped.
        /// </summary>
        public new System.Drawing.Rectangle ClientRectangle {
            get {
                int h = Height - 2 * vOffsetY;
                int w = Width - 2 * vOffsetX;
                if (scrHorz.Visible) {
                    h -= scrHorz.Height;
                }
                if (scrVert.Visible) {
                    w -= scrVert.Width;
                }
                return new Rectangle(0, 0, w, h);
            }
        }

        #endregion
    }
}
