/*
 * Defines the designer-facing appearance and behavior properties of the grid control. These cover
 * colors for alternate rows and columns and for fixed, focused, hovered and highlighted cells,
 * plus frame styles and widths, alignment, images, scrollbars, text formatting and the embedded
 * display and edit controls. Nearly every setter follows one pattern: compare with the backing
 * field, store the value only on change, then call Invalidate so the next paint uses it. Paired
 * ResetX and ShouldSerializeX methods follow the Windows Forms designer convention: the first
 * restores the default and the second tells the designer whether to write the property into
 * generated code. A few setters do more, such as laying out the scrollbars again, recomputing
 * automatic column widths and row heights, regenerating cell text or repainting only the focus
 * cell.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Design;
using System.ComponentModel;
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace dalneVia
{
    public partial class Grid : UserControl, iGridParent
    {

        #region Standardeigenschaften

        /// <summary>
        ///     Ruft die alternative Hintergrundfarbe der Zellen jeder zweiten Zeile ab oder legt diese fest.
        /// </summary>
        [Category("Color")]
            [Description("Bestimmt die alternative Hintergrundfarbe für Zellen jeder zweiten Zeile.")]
        public Color BackColorRowAlternate
        {
            get { return vBackColorRowAlt; }
            set
            {
                // The comparison uses System.Drawing Color equality, which checks the name and
                // known-color state as well as the ARGB value. So assigning Color.FromArgb with
                // the same channels as a named color counts as a change and triggers a repaint.
                if (value != vBackColorRowAlt)
                {
                    vBackColorRowAlt = value;
                    // Invalidate only marks the control for repainting, and drawing happens later
                    // in the paint cycle. Several property changes made in a row are therefore
                    // painted together rather than each drawing at once.
                    this.Invalidate();
                }
            }
        }

        /// <summary>
        /// Color.Empty is the unset value for this property. Reset writes it through the setter, so
        /// a repaint follows only if a color had been set.
        /// </summary>
        public void ResetBackColorRowAlternate()
        {
            this.BackColorRowAlternate = Color.Empty;
        }

        /// <summary>
        /// Designer convention: returning false for Color.Empty keeps the default out of generated
        /// code, while any other color is written out.
        /// </summary>
        public bool ShouldSerializeBackColorRowAlternate()
        {
            return (vBackColorRowAlt != Color.Empty);
        }

        /// <summary>
        ///     Ruft die alternative Vordergrundfarbe (Textfarbe) der Zellen jeder zweiten Zeile ab oder legt diese fest.
        /// </summary>
        [Category("Color")]
            [Description("Bestimmt die alternative Vordergrundfarbe (Textfarbe) für Zellen jeder zweiten Zeile.")]
        public Color ForeColorRowAlternate
        {
            get { return vForeColorRowAlt; }
            set
            {
                // Same change-then-invalidate pattern as the alternate row background color, with
                // Color.Empty again standing for unset.
                if (value != vForeColorRowAlt)
                {
                    vForeColorRowAlt = value;
                    this.Invalidate();
                }
            }
        }

        public void ResetForeColorRowAlternate()
        {
            this.ForeColorRowAlternate = Color.Empty;
        }

        /// <summary>
        /// Pairs with ResetForeColorRowAlternate. Both treat Color.Empty as the default, so after a
        /// reset nothing is serialized for this property.
        /// </summary>
        public bool ShouldSerializeForeColorRowAlternate()
        {
            return (vForeColorRowAlt != Color.Empty);
        }

        /// <summary>
        ///     Ruft die alternative Hintergrundfarbe der Zellen jeder zweiten Spalte ab oder legt diese fest.
        /// </summary>
        [Category("Color")]
            [Description("Bestimmt die alternative Hintergrundfarbe für Zellen jeder zweiten Spalte.")]
        public Color BackColorColAlternate
        {
            get { return vBackColorColAlt; }
            set
            {
                // The column alternates are stored in their own fields, separate from the row
                // alternates, so setting one pair leaves the other untouched.
                if (value != vBackColorColAlt)
                {
                    vBackColorColAlt = value;
                    this.Invalidate();
                }
            }
        }

        public void ResetBackColorColAlternate()
        {
            this.BackColorColAlternate = Color.Empty;
        }

        /// <summary>
        /// Serialized only when a column alternate background color has been set, that is, when the
        /// field is not Color.Empty.
        /// </summary>
        public bool ShouldSerializeBackColorColAlternate()
        {
            return (vBackColorColAlt != Color.Empty);
        }

        /// <summary>
        ///     Ruft die alternative Vordergrundfarbe (Textfarbe) der Zellen jeder zweiten Spalte ab oder legt diese fest.
        /// </summary>
        [Category("Color")]
            [Description("Bestimmt die alternative Vordergrundfarbe (Textfarbe) für Zellen jeder zweiten Spalte.")]
        public Color ForeColorColAlternate
        {
            get { return vForeColorColAlt; }
            set
            {
                if (value != vForeColorColAlt)
                {
                    vForeColorColAlt = value;
                    this.Invalidate();
                }
            }
        }

        public void ResetForeColorColAlternate()
        {
            this.ForeColorColAlternate = Color.Empty;
        }

        /// <summary>
        /// Same rule as the other alternate colors: Color.Empty is the default that Reset writes
        /// and ShouldSerialize skips.
        /// </summary>
        public bool ShouldSerializeForeColorColAlternate()
        {
            return (vForeColorColAlt != Color.Empty);
        }
        
        /// <summary>
        ///     Ruft die Hintergrundfarbe der fixierten Zellen ab oder legt diese fest.
        /// </summary>
        [Category("Color")]
            [Description("Bestimmt die Hintergrundfarbe der fixierten Zellen.")]
        public Color BackColorFixed
        {
            get { return vBackColorFixed; }
            set
            {
                if (value != vBackColorFixed)
                {
                    vBackColorFixed = value;
                    this.Invalidate();
                }
            }
        }

        /// <summary>
        /// The default here is SystemColors.Control, not Color.Empty. Reset and ShouldSerialize
        /// name the same color, so a reset value is never written into designer code.
        /// </summary>
        public void ResetBackColorFixed()
        {
            this.BackColorFixed = SystemColors.Control;
        }

        public bool ShouldSerializeBackColorFixed()
        {
            // Because Color equality includes the name, an explicit ARGB copy of the system
            // control color is still serialized even though it looks identical.
            return (vBackColorFixed != SystemColors.Control);
        }

        /// <summary>
        ///     Ruft die zweite Hintergrundfarbe der Zellen ab oder legt diese für den Farbverlauf fest.
        /// </summary>
        [Category("Color")]
            [Description("Bestimmt die zweite Hintergrundfarbe der fixierten Zellen für den Farbverlauf.")]
        public Color BackColorFixedGradient
        {
            get { return vBackColorFixedGradient; }
            set
            {
                // Stored beside BackColorFixed under its own field. Color.Empty is its unset
                // value, as the Reset and ShouldSerialize pair below shows.
                if (value != vBackColorFixedGradient)
                {
                    vBackColorFixedGradient = value;
                    this.Invalidate();
                }
            }
        }

        public void ResetBackColorFixedGradient()
        {
            this.BackColorFixedGradient = Color.Empty;
        }

        public bool ShouldSerializeBackColorFixedGradient()
        {
            return (vBackColorFixedGradient != Color.Empty);
        }

        /// <summary>
        ///     Ruft die Vordergrundfarbe (Textfarbe) der fixierten Zellen ab oder legt diese fest.
        /// </summary>
        [Category("Color")]
            [Description("Bestimmt die Vordergrundfarbe (Textfarbe) der Zellen.")]
        public Color ForeColorFixed
        {
            get { return vForeColorFixed; }
            set
            {
                if (value != vForeColorFixed)
                {
                    vForeColorFixed = value;
                    this.Invalidate();
                }
            }
        }

        public void ResetForeColorFixed()
        {
            // The default is SystemColors.ControlText, the system text color that goes with the
            // SystemColors.Control default of BackColorFixed.
            this.ForeColorFixed = SystemColors.ControlText;
        }

        public bool ShouldSerializeForeColorFixed()
        {
            return (vForeColorFixed != SystemColors.ControlText);
        }

        /// <summary>
        ///     Ruft die Hintergrundgrundfarbe der fokusierten Zelle ab oder legt diese fest.
        /// </summary>
        [Category("Color")]
            [Description("Bestimmt die Hintergrundgrundfarbe der fokusierten Zelle.")]
        public Color BackColorFocus
        {
            get { return vBackColorFocus; }
            set
            {
                if (value != vBackColorFocus)
                {
                    vBackColorFocus = value;
                    this.Invalidate();
                }
            }
        }

        public void ResetBackColorFocus()
        {
            // The focus colors default to SystemColors.Highlight and HighlightText, the same pair
            // the highlight properties use, so both sets start with equal values.
            this.BackColorFocus = SystemColors.Highlight;
        }

        public bool ShouldSerializeBackColorFocus()
        {
            return (this.vBackColorFocus != SystemColors.Highlight);
        }

        /// <summary>
        ///     Ruft die Vordergrundgrundfarbe (Textfarbe) der fokusierten Zelle ab oder legt diese fest.
        /// </summary>
        [Category("Color")]
            [Description("Bestimmt die Vordergrundgrundfarbe (Textfarbe) der fokusierten Zelle.")]
        public Color ForeColorFocus
        {
            get { return vForeColorFocus; }
            set
            {
                if (value != vForeColorFocus)
                {
                    vForeColorFocus = value;
                    this.Invalidate();
                }
            }
        }

        public void ResetForeColorFocus()
        {
            this.ForeColorFocus = SystemColors.HighlightText;
        }

        public bool ShouldSerializeForeColorFocus()
        {
            // Compared against the named system color: only a different or unnamed color is
            // written into designer code.
            return (vForeColorFocus != SystemColors.HighlightText);
        }
        
        /// <summary>
        ///     Ruft die Hintergrundfarbe der Zelle (Maus über Zelle) ab oder legt diese fest.
        /// </summary>
        [Category("Color")]
            [Description("Bestimmt die Hintergrundgrundfarbe der Zelle, wenn sich diese unter dem Mauszeiger befindet.")]
        public Color BackColorHover
        {
            get { return vBackColorHover; }
            set
            {
                if (value != vBackColorHover)
                {
                    vBackColorHover = value;
                    this.Invalidate();
                }
            }
        }

        public void ResetBackColorHover()
        {
            // The hover colors default to Color.Empty, unlike the focus and highlight colors,
            // which default to system colors.
            this.BackColorHover = Color.Empty;
        }

        public bool ShouldSerializeBackColorHover()
        {
            return (this.vBackColorHover != Color.Empty);
        }

        /// <summary>
        ///     Ruft die Vordergrundfarbe (Textfarbe) der Zelle (Maus über Zelle) ab oder legt diese fest.
        /// </summary>
        [Category("Color")]
            [Description("Bestimmt die Vordergrundgrundfarbe (Textfarbe) der Zelle, wenn sich diese unter dem Mauszeiger befindet.")]
        public Color ForeColorHover
        {
            get { return vForeColorHover; }
            set
            {
                if (value != vForeColorHover)
                {
                    vForeColorHover = value;
                    this.Invalidate();
                }
            }
        }

        public void ResetForeColorHover()
        {
            // Reset writes Color.Empty through the setter, so a repaint happens only if a hover
            // text color was set.
            this.ForeColorHover = Color.Empty;
        }

        public bool ShouldSerializeForeColorHover()
        {
            return (vForeColorHover != Color.Empty);
        }
        
        /// <summary>
        ///     Ruft die Hintergrundgrundfarbe der markierten Zellen ab oder legt diese fest.
        /// </summary>
        [Category("Color")]
            [Description("Bestimmt die Hintergrundgrundfarbe für markierte Zellen.")]
        public Color BackColorHighlight
        {
            get { return vBackColorHighlight; }
            set
            {
                if (value != vBackColorHighlight)
                {
                    vBackColorHighlight = value;
                    this.Invalidate();
                }
            }
        }

        public void ResetBackColorHighlight()
        {
            // Reset goes through the property setter, so the change check and the repaint apply to
            // resets as well.
            this.BackColorHighlight = SystemColors.Highlight;
        }

        public bool ShouldSerializeBackColorHighlight()
        {
            return (vBackColorHighlight != SystemColors.Highlight);
        }

        /// <summary>
        ///     Ruft die Vordergrundfarbe (Textfarbe) der markierten Zellen ab oder legt diese fest.
        /// </summary>
        [Category("Color")]
            [Description("Bestimmt die Vordergrundgrundfarbe (Textfarbe) für markierte Zellen.")]
        public Color ForeColorHighlight
        {
            get { return vForeColorHighlight; }
            set
            {
                if (value != vForeColorHighlight)
                {
                    vForeColorHighlight = value;
                    this.Invalidate();
                }
            }
        }

        public void ResetForeColorHighlight()
        {
            // The default, SystemColors.HighlightText, is the same one ForeColorFocus uses.
            this.ForeColorHighlight = SystemColors.HighlightText;
        }

        public bool ShouldSerializeForeColorHighlight()
        {
            return (vForeColorHighlight != SystemColors.HighlightText);
        }

        /// <summary>
        ///     Ruft die Farbe der Zellenrahmen für die Zellen ab oder legt diese fest.
        /// </summary>
        [Category("Color")]
            [Description("Bestimmt die Farbe der Rahmen für die Zellen")]
        public Color CellFrameColor
        {
            get { return vCellFrameColor; }
            set
            {
                if (value != vCellFrameColor)
                {
                    vCellFrameColor = value;
                    this.Invalidate();
                }
            }
        }

        public void ResetCellFrameColor()
        {
            // Cell frames default to SystemColors.WindowFrame, the same default that
            // SelectionFrameColor uses.
            this.CellFrameColor = SystemColors.WindowFrame;
        }

        public bool ShouldSerializeCellFrameColor()
        {
            return (vCellFrameColor != SystemColors.WindowFrame);
        }
        
        /// <summary>
        ///     Ruft die Farbe der Hintergrundfarbe des Steuerelements ab oder legt diese fest.
        /// </summary>
        [Category("Color")]
            [Description("Bestimmt die Hintergrundfarbe für das Steuerelement, die nicht von Zellen verdeckt werden.")]
        public Color BackColorApp
        {
            get { return vBackColorApp; }
            set
            {
                if (value != vBackColorApp)
                {
                    vBackColorApp = value;
                    this.Invalidate();
                }
            }
        }

        /// <summary>
        /// The default is SystemColors.AppWorkspace; the Reset and ShouldSerialize pair must keep
        /// naming the same color.
        /// </summary>
        public void ResetBackColorApp()
        {
            this.BackColorApp = SystemColors.AppWorkspace;
        }

        public bool ShouldSerializeBackColorApp()
        {
            return (vBackColorApp != SystemColors.AppWorkspace);
        }
        
        /// <summary>
        ///     Ruft die Farbe der Zellenrahmen für die Markierungen ab oder legt diese fest.
        /// </summary>
        [Category("Color")]
            [Description("Bestimmt die Farbe der Rahmen für die Markierungen")]
        public Color SelectionFrameColor
        {
            get { return vSelectionFrameColor; }
            set
            {
                if (value != vSelectionFrameColor)
                {
                    vSelectionFrameColor = value;
                    this.Invalidate();
                }
            }
        }

        public void ResetSelectionFrameColor()
        {
            // Shares the WindowFrame default with CellFrameColor but is stored separately, so
            // selection frames can be recolored on their own.
            this.SelectionFrameColor = SystemColors.WindowFrame;
        }

        public bool ShouldSerializeSelectionFrameColor()
        {
            return (vSelectionFrameColor != SystemColors.WindowFrame);
        }

        /// <summary>
        ///     Ruft das Layout für das Hintergrundbild ab, oder legt dieses fest.
        /// </summary>
        [Category("Appearance")]
            [Description("Ruft das Layout für das Hintergrundbild ab, oder legt dieses fest.")]
        [DefaultValue(eImageLayout.None)]
        public eImageLayout BackgroundImageLayout
        {
            get { return vBackgroundImageLayout; }
            set
            {
                // Serialization is driven by the DefaultValue attribute instead of a
                // ShouldSerialize method. Reset writes the same value, eImageLayout.None, so the
                // two stay in agreement.
                if (value != vBackgroundImageLayout)
                {
                    vBackgroundImageLayout = value;
                    this.Invalidate();
                }
            }
        }

        public virtual void ResetBackgroundImageLayout()
        {
            this.BackgroundImageLayout = eImageLayout.None;
        }

        /// <summary>
        ///		Bestimmt den Rahmentyp des Steuerelements.
        /// </summary>
        [DefaultValue(BorderStyle.Fixed3D)]
            [Description("Bestimmt den Rahmentyp des Steuerelements.")]
        [Category("Appearance")]
        public BorderStyle BorderStyle
        {
            get { return vBorderStyle; }
            set
            {
                if (value != vBorderStyle)
                {
                    vBorderStyle = value;
                    // Both offsets are set to the same value per style: Fixed3D gives 2,
                    // FixedSingle gives 1 and any other style, such as None, gives 0.
                    if (value == BorderStyle.Fixed3D)
                    {
                        vOffsetX = vOffsetY = 2;
                    }
                    else if (value == BorderStyle.FixedSingle)
                    {
                        vOffsetX = vOffsetY = 1;
                    }
                    else
                    {
                        vOffsetX = vOffsetY = 0;
                    }
                    // Scrollbar placement is recomputed before the repaint because it runs after
                    // the new offsets are stored. For example, switching from Fixed3D to None
                    // moves both offsets from 2 to 0.
                    this.UpdateScrollbarVisibilityLocation();
                    this.Invalidate();
                }
            }
        }
        
        /// <summary>
        /// Serialization relies on DefaultValue(false), and Reset writes the same false through the
        /// setter.
        /// </summary>
        [Category("Appearance")]
            [Description("Bestimmt, ob die Homezellen gezeichnet werden.")]
        [DefaultValue(false), Browsable(true)]
        public bool CellHomeVisible
        {
            get { return vCellHomeVisible; }
            set
            {
                if (vCellHomeVisible != value)
                {
                    vCellHomeVisible = value;
                    this.Invalidate();
                }
            }
        }

        public void ResetCellHomeVisible()
        {
            this.CellHomeVisible = false;
        }

        /// <summary>
        ///		Ruft das Zeichenmuster zum Zeichnen von Zellenrahmen ab oder legt diesen fest.
        /// </summary>
        [DefaultValue(eDashStyle.Solid)]
            [Description("Bestimmt das Linienmuster, mit dem die Zellenrahmen gezeichnet werden.")]
        [Category("Appearance")]
        public eDashStyle CellFrameDashStyle
        {
            get { return vCellFrameDashStyle; }
            set
            {
                // None is turned into Solid before the change check, so the setter never stores
                // None. For example, setting None while the style is already Solid changes nothing
                // and causes no repaint.
                if (value == eDashStyle.None)
                {
                    value = eDashStyle.Solid;
                }
                if (vCellFrameDashStyle != value)
                {
                    vCellFrameDashStyle = value;
                    this.Invalidate();
                }
            }
        }

        public void ResetCellFrameDashStyle()
        {
            this.CellFrameDashStyle = eDashStyle.Solid;
        }

        /// <summary>
        ///     Ruft den ZellenrahmenType der Zellen ab oder legt diesen fest.
        /// </summary>
        [Category("Appearance")]
            [Description("Bestimmt die Rahmenart der Zellen")]
        [DefaultValue(eCellFrameType.Flat)]
        public eCellFrameType CellFrameType
        {
            get { return vCellFrameType; }
            set
            {
                if (value != vCellFrameType)
                {
                    vCellFrameType = value;
                    this.Invalidate();
                }
            }
        }

        /// <summary>
        /// The default Flat matches the DefaultValue attribute. The fixed cells have their own
        /// frame type, FixedFrameType, which defaults to Raised.
        /// </summary>
        public virtual void ResetCellFrameType()
        {
            this.CellFrameType = eCellFrameType.Flat;
        }

        /// <summary>
        ///     Ruft die Zellenrahmenbreite ab oder legt diese fest.
        /// </summary>
        [Category("Appearance")]
            [Description("Bestimmt die Weite der Zellenrahmen (Werte von 1-8)")]
        [DefaultValue(1)]
        public int CellFrameWidth
        {
            get { return vCellFrameWidth; }
            set
            {
                // The range check sits inside the change check, so assigning the current value
                // returns without any validation.
                if (value != vCellFrameWidth)
                {
                    // Accepts 1 through 8 inclusive. Both 0 and 9 throw
                    // ArgumentOutOfRangeException and leave the stored width unchanged.
                    if ((value > 0) && (value < 9))
                    {
                        vCellFrameWidth = value;
                        this.Invalidate();
                    }
                    else
                    {
                        throw new ArgumentOutOfRangeException("Value", "Werte von 1-8");
                    }
                }
            }
        }

        public virtual void ResetCellFrameWidth()
        {
            // Reset goes through the setter, and 1 lies inside the accepted range, so it never
            // throws.
            this.CellFrameWidth = 1;
        }
        
        /// <summary>
        ///		Ruft die Richtung des Farbverlaufs der Zellen des Steuerelements ab oder legt diese fest.
        /// </summary>
        [Category("Appearance")]
            [Description("Bestimmt die Richtung des Farbverlaufs der Zellen des Steuerelements.")]
        [DefaultValue(eGradientMode.Vertical)]
        public eGradientMode CellGradientMode
        {
            get { return vCellGradientMode; }
            set
            {
                if (value != vCellGradientMode)
                {
                    vCellGradientMode = value;
                    this.Invalidate();
                }
            }
        }

        public virtual void ResetCellGradientMode()
        {
            vCellGradientMode = eGradientMode.Vertical;
        }

        /// <summary>
        /// Hidden from the property grid. Unlike the other setters, this one stores the value and
        /// invalidates on every assignment, even when the value is unchanged.
        /// </summary>
        [Browsable(false), DefaultValue(false)] 
        public bool CellSelected
        {
            get
            {
                return vCellSelected;
            }
            set 
            { 
                vCellSelected = value; 
                this.Invalidate();
            }
        }
        
        /// <summary>
        ///		Bestimmt, wie sich gezeichneter Text auf leere Nachbarzellen erweitern, wenn er über die Ränder 
        ///     der Zelle hinausreicht.
        /// </summary>
        [DefaultValue(false)]
            [Description("Bestimmt, wie sich gezeichneter Text auf leere Nachbarzellen erweitern, wenn er über die Ränder der Zelle hinausreicht.")]
        [Category("Appearance")]
        public bool CellSpan
        {
            get { return vCellSpan; }
            set
            {
                if (value != vCellSpan)
                {
                    vCellSpan = value;
                    // CellSpanChange runs before Invalidate, so whatever state it recomputes is in
                    // place before the repaint is requested.
                    CellSpanChange();
                    this.Invalidate();
                }
            }
        }

        /// <summary>
        /// Browsable(false) hides the inherited DockPadding from the property grid. The getter only
        /// passes through base.DockPadding, so code can still reach the inherited padding object.
        /// </summary>
        [Browsable(false)]
        public new DockPaddingEdges DockPadding
        {
            get
            {
                return base.DockPadding;
            }
        }

        /// <summary>
        ///         Ruft die Darstellung der Focuszelle ab oder legt diese fest.
        /// </summary>
        [Category("Appearance")]
            [Description("Einstellungen zur Darstellung der Focuszelle")]
        [DefaultValue(eFocusCellDraw.Medium)]
        public eFocusCellDraw FocusCellDraw
        {
            get { return vFocusCellDraw; }
            set
            {
                if (value != vFocusCellDraw)
                {
                    vFocusCellDraw = value;
                    // Instead of repainting the whole control, only the focus cell is invalidated.
                    // IsValidCell guards vFocusCell first, so a focus position outside the grid
                    // skips the lookup.
                    if (IsValidCell(vFocusCell))
                    {
                        GridCell Cell = this.Cells[vFocusCell.X, vFocusCell.Y];
                        // The cell fetched from Cells is checked for null before its Invalidate is
                        // called.
                        if (Cell != null) { Cell.Invalidate(); };
                    }
                }
            }
        }

        public virtual void ResetFocusCellDraw()
        {
            this.FocusCellDraw = eFocusCellDraw.Medium;
        }
        
        /// <summary>
        ///     Ruft die Font des Steuerelements ab oder legt diese fest.
        /// </summary>
        public override Font Font
        {
            get
            {
                return base.Font;
            }
            set
            {
                // The base font is assigned first and the sizing passes run afterwards, with the
                // new font already in place. There is no equality check, so every assignment, even
                // of the same font, recomputes the auto-sized columns and rows.
                base.Font = value;
                // Only columns whose _AutoWidth is AutoWidth are recomputed; the other columns
                // keep their current width.
                foreach (GridCol Col in this.vColList)
                {
                    if (Col._AutoWidth == eWidthType.AutoWidth)
                    {
                        Col.AutoWidthUpdate();
                    }
                }
                // Rows follow the same rule: only those whose _AutoHeight is AutoHeight call
                // AutoHeightUpdate.
                foreach (GridRow Row in this.vRowList)
                {
                    if (Row._AutoHeight == eHeightType.AutoHeight)
                    {
                        Row.AutoHeightUpdate();
                    }
                }
            }
        }

        /// <summary>
        ///     Ruft das Format ab, mit dem Werte in der Ansicht angezeigt werden, oder legt dieses fest.
        /// </summary>
        [Category("Appearance")]
            [Description("Bestimmt das Format zur Anzeige der Werte.")]
            [DefaultValue("")]
        public string FormatString
        {
            get { return vFormatString; }
            set
            {
                if (value != vFormatString)
                {
                    vFormatString = value;
                    // Every cell's text is reset, so the cost grows with Cols.Count times
                    // Rows.Count. A 10 by 1000 grid makes 10,000 ResetText calls. X runs over
                    // columns and Y over rows, matching the this[X, Y] order.
                    for (int X = 0; X < this.Cols.Count; X++)
                    {
                        for (int Y = 0; Y < this.Rows.Count; Y++)
                        {
                            this[X, Y].ResetText();
                        }
                    }
                    // Sizing runs only after all texts have been reset, so each auto-sized column
                    // and row is updated once, after the whole text change, rather than once per
                    // cell.
                    foreach (GridCol Col in this.vColList)
                    {
                        if (Col._AutoWidth == eWidthType.AutoWidth)
                        {
                            Col.AutoWidthUpdate();
                        }
                    }
                    foreach (GridRow Row in this.vRowList)
                    {
                        if (Row._AutoHeight == eHeightType.AutoHeight)
                        {
                            Row.AutoHeightUpdate();
                        }
                    }
                    // The span state is refreshed last, after sizes may have changed, and a single
                    // Invalidate then covers all of the steps.
                    this.CellSpanChange();
                    this.Invalidate();
                }
            }
        }

        public virtual void ResetFormatString()
        {
            // The empty string matches DefaultValue(""). When another format was set, resetting to
            // it reruns the full text and sizing pass.
            this.FormatString = "";
        }
        
        /// <summary>
        ///     Ruft den ZellenrahmenType der fixierten Zellen ab oder legt diesen fest.
        /// </summary>
        [Category("Appearance")]
            [Description("Bestimmt die Rahmenart für fixierte Zellen")]
        [DefaultValue(eCellFrameType.Raised)]
        public eCellFrameType FixedFrameType
        {
            get { return vFixedFrameType; }
            set
            {
                if (value != vFixedFrameType)
                {
                    vFixedFrameType = value;
                    this.Invalidate();
                }
            }
        }

        public virtual void ResetFixedFrameType()
        {
            // Fixed cells default to Raised, while normal cells default to Flat through
            // CellFrameType.
            this.FixedFrameType = eCellFrameType.Raised;
        }
        
        /// <summary>
        ///		Ruft die Richtung des Farbverlaufs der fixierten Zellen des Steuerelements ab oder legt diese fest.
        /// </summary>
        [DefaultValue(eGradientMode.Vertical)]
            [Description("Bestimmt die Richtung des Farbverlaufs der Zellen des Steuerelements.")]
        [Category("Appearance")]
        public eGradientMode FixedGradientMode
        {
            get { return vFixedGradientMode; }
            set
            {
                if (value != vFixedGradientMode)
                {
                    vFixedGradientMode = value;
                    this.Invalidate();
                }
            }
        }

        public virtual void ResetFixedGradientMode()
        {
            this.vFixedGradientMode = eGradientMode.Vertical;
        }
        
        /// <summary>
        ///     Ruft die Abstände vom Zellenrahmen zum Inhalt ab oder legt diese fest.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [Category("Appearance")]
            [Description("Bestimmt die Abstände vom Zellenrahmen zum Inhalt.")]
        [TypeConverter(typeof(ExpandableObjectConverter)), Browsable(true)]
        public GridCellPadding CellPadding
        {
            // Read-only, so callers change the members of the padding object rather than replacing
            // it. DesignerSerializationVisibility.Content makes the designer serialize those
            // members instead of assigning a new object.
            get { return vCellPadding; }
        }

        public virtual void ResetCellPadding()
        {
            // Delegates to the padding object's own Reset rather than creating a new one, so
            // references already held to CellPadding remain the same object.
            this.CellPadding.Reset();
        }

        public bool ShouldSerializeCellPadding()
        {
            // Written into designer code only when IsDefault reports false, so untouched padding
            // generates no code.
            return !this.vCellPadding.IsDefault;
        }
        
        /// <summary>
        ///     Ruft die horizontale Ausrichtung der Abbildung in den Zellen ab oder legt diese fest.
        /// </summary>
        [Category("Appearance")]
            [Description("Bestimmt die horizontale Ausrichtung der Abbildung in den Zellen.")]
        [DefaultValue(eContentAlign.Near)]
        public eContentAlign ImageAlignHorz
        {
            get { return vImageAlignHorz; }
            set
            {
                // Both image alignments default to Near, and each change repaints the whole
                // control.
                if (vImageAlignHorz != value)
                {
                    vImageAlignHorz = value;
                    this.Invalidate();
                }
            }
        }

        public virtual void ResetImageAlignHorz()
        {
            this.ImageAlignHorz = eContentAlign.Near;
        }
        
        /// <summary>
        ///     Ruft die vertikale Ausrichtung der Abbildung in den Zellen ab oder legt diese fest.
        /// </summary>
        [Category("Appearance")]
            [Description("Bestimmt die vertikale Ausrichtung der Abbildung in den Zellen.")]
        [DefaultValue(eContentAlign.Near)]
        public eContentAlign ImageAlignVert
        {
            get { return vImageAlignVert; }
            set
            {
                if (this.vImageAlignVert != value)
                {
                    vImageAlignVert = value;
                    this.Invalidate();
                }
            }
        }

        public virtual void ResetImageAlignVert()
        {
            this.ImageAlignVert = eContentAlign.Near;
        }
        
        /// <summary>
        ///     Ruft die ImageList für die Anzeige von Abbildungen ab oder legt diese fest.
        /// </summary>
        [RefreshProperties(RefreshProperties.Repaint), EditorBrowsable(EditorBrowsableState.Always)]
        [DefaultValue(null)]
        [Category("Appearance")]
            [Description("Bestimmt die horizontale Ausrichtung der Abbildung in den Zellen.")]
        public ImageList ImageList
        {
            get { return vImageList; }
            set
            {
                if (vImageList != value)
                {
                    vImageList = value;
                    if (vImageList != null)
                    {
                        // An index that lies beyond the new list is cleared. With ImageIndex 5 and
                        // a new list of 3 images, 5 >= 3, so the index becomes -1. With index 2
                        // the index is kept. Removing the list also resets the index to -1.
                        if (vImageIndex >= vImageList.Images.Count)
                        { ImageIndex = -1; }
                    }
                    else
                    { ImageIndex = -1; }
                    // ImageIndex is changed through its property, which invalidates as well. This
                    // final Invalidate still runs, so the new list is drawn even when the index
                    // stays the same.
                    this.Invalidate();
                }
            }
        }

        public virtual void ResetImageList()
        {
            this.ImageList = null;
        }

        /// <summary>
        ///     Ruft den ImageIndex der Abbildungen in den Zellen ab oder legt diesen fest.
        /// </summary>
        [DefaultValue(-1), Browsable(true)]
        [Editor("System.Windows.Forms.Design.ImageIndexEditor,System.Design,Culture=neutral,PublicKeyToken=b03f5f7f11d50a3a", typeof(System.Drawing.Design.UITypeEditor))]
        [TypeConverter(typeof(ImageIndexConverter))]
        [Category("Appearance")]
            [Description("ImageIndex.")]
        public int ImageIndex
        {
            // No range check is made against ImageList here: any integer is stored. The Editor and
            // ImageIndexConverter attributes let the designer offer the images of the grid's
            // ImageList property as choices.
            get { return vImageIndex; }
            set
            {
                if (vImageIndex != value)
                {
                    vImageIndex = value;
                    this.Invalidate();
                }
            }
        }

        public virtual void ResetImageIndex()
        {
            this.ImageIndex = -1;
        }
        
        /// <summary>
        ///		Bestimmt, welche Bildlaufleisten angezeigt werden.
        /// </summary>
        [DefaultValue(eScrollbar.Vertical)]
            [Description("Bestimmt, welche Bildlaufleisten angezeigt werden")]
        [Category("Appearance")]
        public eScrollbar Scrollbar
        {
            get { return vScrollbar; }
            set
            {
                if (vScrollbar != value)
                {
                    vScrollbar = value;
                    // The scrollbar layout is updated at once, before the repaint, because the
                    // selection of visible bars changes where they sit.
                    this.UpdateScrollbarVisibilityLocation();
                    this.Invalidate();
                }
            }
        }

        public virtual void ResetScrollbar()
        {
            this.Scrollbar = eScrollbar.Vertical;
        }

        /// <summary>
        ///		Bestimmt,wie die Bildlaufleisten angezeigt werden.
        /// </summary>
        [Category("Appearance"), DefaultValue(eScrollbarVisible.Always)]
            [Description("Bestimmt, wann die Bildlaufleisten angezeigt werden")]
        public eScrollbarVisible ScrollbarVisible
        {
            get { return vScrollbarVisible; }
            set
            {
                if (vScrollbarVisible != value)
                {
                    vScrollbarVisible = value;
                    // Same step as in Scrollbar: the visibility mode affects layout, so
                    // UpdateScrollbarVisibilityLocation runs before Invalidate.
                    this.UpdateScrollbarVisibilityLocation();
                    this.Invalidate();
                }
            }
        }

        public virtual void ResetScrollbarVisible()
        {
            this.ScrollbarVisible = eScrollbarVisible.Always;
        }
        
        /// <summary>
        ///		Ruft das Zeichenmuster zum Zeichnen der Rahmen der Markierung ab oder legt diesen fest.
        /// </summary>
        [Category("Appearance"), DefaultValue(eDashStyle.None)]
            [Description("Bestimmt das Linienmuster, mit dem die Rahmen der Markierungen gezeichnet werden.")]
        public eDashStyle SelectionDashStyle
        {
            get { return vSelectionDashStyle; }
            set
            {
                // Unlike CellFrameDashStyle, this setter accepts None, and None is also its
                // default.
                if (vSelectionDashStyle != value)
                {
                    vSelectionDashStyle = value;
                    this.Invalidate();
                }
            }
        }

        public void ResetSelectionDashStyle()
        {
            this.SelectionDashStyle = eDashStyle.None;
        }
        
        /// <summary>
        ///     Ruft die Rahmenbreite der Markierung ab oder legt diese fest.
        /// </summary>
        [Category("Appearance")]
            [Description("Bestimmt die Weite (bzw. Höhe) der Rahmen der Markierungen(Werte von 1-8)")]
        [DefaultValue(1)]
        public int SelectionFrameWidth
        {
            get { return vSelectionFrameWidth; }
            set
            {
                if (value != vSelectionFrameWidth)
                {
                    // Same 1 to 8 rule as CellFrameWidth. For example, 9 throws
                    // ArgumentOutOfRangeException, while assigning the current width returns early
                    // without any check.
                    if ((value > 0) && (value < 9))
                    {
                        vSelectionFrameWidth = value;
                        this.Invalidate();
                    }
                    else
                    {
                        throw new ArgumentOutOfRangeException("Value", "Werte von 1-8");
                    }
                }
            }
        }

        public virtual void ResetSelectionFrameWidth()
        {
            this.SelectionFrameWidth = 1;
        }
        
        /// <summary>
        ///     Ruft die horizontale Ausrichtung des Textes in den Zellen ab oder legt diese fest.
        /// </summary>
        [Category("Appearance")]
            [Description("Bestimmt die horizontale Ausrichtung von Text in den Zellen.")]
        [DefaultValue(eContentAlign.Default)]
        public eContentAlign StringAlignHorz
        {
            get { return vStringAlignHorz; }
            set
            {
                if (value != vStringAlignHorz)
                {
                    // None is refused with NotSupportedException, but only when it differs from
                    // the stored value, because the test sits inside the change check.
                    if (value == eContentAlign.None)
                    {
                        throw new NotSupportedException();
                    }
                    vStringAlignHorz = value;
                    this.Invalidate();
                }
            }
        }

        public virtual void ResetStringAlignHorz()
        {
            // The default is eContentAlign.Default, not Near as for the image alignments.
            this.StringAlignHorz = eContentAlign.Default;
        }
        
        /// <summary>
        ///     Ruft die vertikale Ausrichtung des Textes in den Zellen ab oder legt diese fest.
        /// </summary>
        [Category("Appearance")]
            [Description("Bestimmt die vertikale Ausrichtung von Text in den Zellen.")]
        [DefaultValue(eContentAlign.Default)]
        public eContentAlign StringAlignVert
        {
            get { return vStringAlignVert; }
            set
            {
                if (value != vStringAlignVert)
                {
                    // Same rule as StringAlignHorz: None is rejected and the stored alignment is
                    // left unchanged.
                    if (value == eContentAlign.None)
                    {
                        throw new NotSupportedException();
                    }
                    vStringAlignVert = value;
                    this.Invalidate();
                }
            }
        }

        public virtual void ResetStringAlignVert()
        {
            this.StringAlignVert = eContentAlign.Default;
        }
        
        /// <summary>
        ///		Bestimmt, wie gezeichneter Text verkürzt wird, wenn er über die Ränder der Zelle hinausreicht.
        /// </summary>
        [Category("Appearance"), DefaultValue(StringTrimming.EllipsisCharacter)]
            [Description("Bestimmt, wie gezeichneter Text verkürzt wird, wenn er über die Ränder der Zelle hinausreicht.")]
        public StringTrimming StringTrimming
        {
            get { return vStringTrimming; }
            // Stored without calling Invalidate, so the new trimming shows up only at the next
            // repaint caused by something else.
            set { vStringTrimming = value; }
        }

        public virtual void ResetStringTrimming()
        {
            this.StringTrimming = StringTrimming.EllipsisCharacter;
        }

        /// <summary>
        ///     Ruft den in der fokusierten Zelle angezeigten Text ab, oder legt diesen fest
        /// </summary>
        [Browsable(false)]
        public override string Text
        {
            get
            {
                // Returns the focus cell's text when the focus position is a valid cell, and an
                // empty string otherwise, so the getter never indexes outside the grid.
                if (this.IsValidCell(this.FocusCell.X,this.FocusCell.Y))
                {
                    return this.Cells[this.FocusCell].Text;
                }
                else
                {
                    return "";
                }
            }
            set { new NotSupportedException(); }
        }

        /// <summary>
        ///     Ruft den bestehenden Text ab oder legt ihn fest, der angezeigt wird, wenn der Mauszeiger über einer Zelle positioniert ist.
        /// </summary>
        [Category("Appearance")]
            [Description("Bestimmt den Text für die ToolTip-Anzeige der Zellen.")]
        [DefaultValue(null)]
        public string ToolTipText
        {
            get { return vToolTipText; }
            // Plain storage without a repaint. The default is null, matching both DefaultValue and
            // Reset.
            set { vToolTipText = value; }
        }

        public virtual void ResetToolTipText()
        {
            this.ToolTipText = null;
        }
        #endregion

        #region Eigenschaften des Behavior

        /// <summary>
        ///		Ruft den Typ der Spaltenbreite ab oder legt diesen fest.
        /// </summary>
        [DefaultValue(eWidthType.None)]
            [Description("Bestimmt den Typ der Spaltenbreite")]
        [Category("Behavior")]
        public eWidthType AutoWidth
        {
            get { return vAutoWidth; }
            set
            {
                if (vAutoWidth != value)
                {
                    vAutoWidth = value;
                    // Walks every column after the grid-wide value changes, because each column's
                    // own _AutoWidth is tested against AutoWidth.
                    foreach (GridCol Col in this.vColList)
                    {
                        // Columns whose _AutoWidth is AutoWidth recompute their width at once. For
                        // every other column, the vWidthList is cleared and vTmpMustResize is set,
                        // leaving the resize to code that reads that flag later.
                        if (Col._AutoWidth == eWidthType.AutoWidth)
                        {
                            Col.AutoWidthUpdate();
                        }
                        else
                        {
                            Col.vWidthList.Clear();
                            this.vTmpMustResize = true;
                        }
                    }
                    this.Invalidate();
                }
            }
        }

        [Category("Behavior")]
            [Description("Bestimmt den Typ der Spaltenbreite")]
        [DefaultValue(eHeightType.None)]
        public eHeightType AutoHeight
        {
            get { return vAutoHeight; }
            set
            {
                if (vAutoHeight != value)
                {
                    vAutoHeight = value;
                    // Rows whose _AutoHeight is AutoHeight are recomputed. Unlike in AutoWidth,
                    // the other rows are neither cleared nor flagged.
                    foreach (GridRow Row in this.vRowList)
                    {
                        if (Row._AutoHeight == eHeightType.AutoHeight)
                        {
                            Row.AutoHeightUpdate();
                        }
                    }
                    this.Invalidate();
                }
            }
        }

        [Category("Behavior")]
            [Description("Bestimmt das Steuerelement für die grafische Anzeige des Zellinhaltes.")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [TypeConverter(typeof(ExpandableObjectConverter)), Browsable(true)]
        public ControlDisplayInfo ControlDisplayInfo
        {
            get
            {
                // Created lazily on first read, with the grid passed as owner, so the getter never
                // returns null.
                if (vControlDisplayInfo == null)
                {
                    vControlDisplayInfo = new ControlDisplayInfo(this);
                }
                return vControlDisplayInfo;
            }
        }

        public void ResetControlDisplayInfo()
        {
            // The existing object is disposed and dropped. The next read of ControlDisplayInfo
            // then builds a fresh one through the lazy getter.
            if (vControlDisplayInfo != null)
            {
                vControlDisplayInfo.Dispose();
            }
            vControlDisplayInfo = null;
        }

        internal bool ShouldSerializeControlDisplayInfo()
        {
            // Written into designer code only when the object exists and has a Control assigned.
            // An object created merely by reading the property is not serialized.
            return ((vControlDisplayInfo != null) && (vControlDisplayInfo.Control != null));
        }

        [Category("Behavior"), Browsable(true), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [TypeConverter(typeof(ExpandableObjectConverter))]
            [Description("Bestimmt das Steuerelement zur Eingabe der Zellendaten.")]
        public ControlEditInfo ControlEditInfo
        {
            get
            {
                if (vControlEditInfo == null)
                {
                    // Same lazy creation as ControlDisplayInfo: the first read builds the object
                    // with this grid as owner.
                    vControlEditInfo = new ControlEditInfo(this);
                }
                return vControlEditInfo;
            }
        }

        public void ResetControlEditInfo()
        {
            if (vControlEditInfo != null)
            {
                // Disposes the current edit info before clearing the field, so the next read
                // creates a new instance.
                vControlEditInfo.Dispose();
            }
            vControlEditInfo = null;
        }

        internal bool ShouldSerializeControlEditInfo()
        {
            // Serialized only when an edit info has been created and has a Control set; otherwise
            // the designer emits nothing for it.
            return ((vControlEditInfo != null) && (vControlEditInfo.Control != null));
        }
        #endregion
        
    }
}
