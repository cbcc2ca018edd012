/*
 * Holds the outline settings shared by one grid: line color, dash style, indent, per-level colors
 * and six node bitmaps. Each setter that changes a value repaints the owning grid through
 * Invalidate. Changing the indent first has the auto-sized columns and rows recomputed. The
 * constructor only stores the grid, so Init must run afterwards to give Color, DashStyle and
 * Indent their defaults. Dispose goes through the picture reset methods so every held bitmap is
 * disposed. The Reset and ShouldSerialize pairs follow the naming pattern the Windows Forms
 * designer and property grid use to find defaults.
 */
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Drawing.Design;
using System.Windows.Forms;

namespace dalneVia {
    public class GridOutline{
        // Eigenschaftsvariablen
        private Grid            vGrid;
        private Color           vColor;
        private eDashStyle      vDashStyle;
        private int             vIndent;
        /// <summary>
        /// The six bitmaps below are the caller's own instances, not copies; each setter disposes
        /// the previous one when a different bitmap is assigned.
        /// </summary>
        private Bitmap          vImageOpen;
        private Bitmap          vImageClose;
        private Bitmap          vImageNone;
        private Bitmap          vImagePlus;
        private Bitmap          vImageMinus;
        private Bitmap          vImageEmpty;
        /// <summary>
        /// Stays null until LevelColors is first read; assigning null through the setter makes the
        /// next read build a fresh empty collection.
        /// </summary>
        private GridColorCollection vLevelColorList = null;

        /// <summary>
        /// #Default-Konstruktor
        /// </summary>
        public GridOutline( Grid grd){
            // Only the grid is stored; Color stays empty, Indent stays 0 and DashStyle keeps the
            // enum's default value until Init runs.
            vGrid = grd;
        }
        /// <summary>
        /// Initialisierung des Objekte
        /// </summary>
        public void Init(){
            // The grid must already have its Cols and Rows collections here, since each reset goes
            // through a setter that calls vGrid.Invalidate, and ResetIndent walks both collections
            // when the indent moves from 0 to 16.
            ResetColor();
            ResetDashStyle();
            ResetIndent();
        }
        /// <summary>
        /// Freigabe aller Abbildungen
        /// </summary>
        public void Dispose(){
            // Setting each picture to null disposes the bitmap it held, including bitmaps the
            // caller passed in, because the setters keep the given instance.
            ResetPictureOpen();
            ResetPictureClose();
            ResetPictureNone();
            ResetPicturePlus();
            ResetPictureMinus();
            ResetPictureEmpty();
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutline/LevelColors/*' />
        [Description("Bestimmt die Farben in der Strukturansicht (Outline, Treeview) für die verschiedenen Ebenen."),
            Browsable(true), Category("Color"),
            DesignerSerializationVisibility(DesignerSerializationVisibility.Content),
            Editor(typeof(CollectionEditor), typeof(UITypeEditor))]
        public GridColorCollection LevelColors
        {
            // Built on first access and bound to the owning grid, so designer code that adds items
            // to the returned collection gets an object rather than null.
            get {
                if (vLevelColorList == null) {
                    vLevelColorList = new GridColorCollection(vGrid);
                }
                return vLevelColorList;
            }
            set {
                // Null is accepted here; the getter replaces it with a new empty collection on the
                // next read.
                vLevelColorList = value;
            }

        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutline/Color/*' />
        [Description("Bestimmt die Farbe der Linien für die Strukturansicht."), Category("Color")]
        public Color Color{
            get{
                return vColor;
            }
            set{
                // Assigning the current color again is a no-op and causes no repaint.
                if (value != vColor) {
                                                                        // alle Grids mit dieser Farbe müssen neu gezeichnet werden
                    vColor = value;
                    vGrid.Invalidate();
                }
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutline/ResetColor/*' />
        public void ResetColor(){
            // Together with ShouldSerializeColor this makes SystemColors.WindowFrame the default,
            // since Color carries no DefaultValue attribute.
            Color = SystemColors.WindowFrame;
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutline/ShouldSerializeColor/*' />
        public bool ShouldSerializeColor(){
            // Color equality also compares the known-color identity, so a color built from the
            // same ARGB value as WindowFrame still counts as changed and is serialized.
            return vColor != SystemColors.WindowFrame;
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutline/DashStyle/*' />
        [Description("Bestimmt das Linienmuster, wie die Strukturlinien gezeichnet werden."), Category("Appearance"), DefaultValue(eDashStyle.Solid)]
        public eDashStyle DashStyle{
            get{
                return vDashStyle;
            }
            set{
                // None is never stored: it becomes Solid, so setting None while the style is
                // already Solid changes nothing and causes no repaint.
                if (value == eDashStyle.None) {
                    value = eDashStyle.Solid;
                }
                if (vDashStyle != value) {
                    vDashStyle = value;
                    vGrid.Invalidate();
                }
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutline/ResetDashStyle/*' />
        public void ResetDashStyle(){
            // Matches the DefaultValue(Solid) attribute, so a reset value is not written by the
            // designer.
            DashStyle = eDashStyle.Solid;
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutline/Indent/*' />
        [Description("Bestimmt den Einzug, wie die Strukturelemente gezeichnet werden."), Category("Appearance"), DefaultValue(16)]
        public int Indent{
            get{
                return vIndent;
            }
            set{
                // The recompute and repaint below run only when the value actually changes;
                // setting 16 while the indent is already 16 skips both loops.
                if (vIndent != value) {
                                                                        // alle Grids mit dieser OutlineneInstellung müssen neu gezeichnet werden
                    vIndent = value;
                    // AutoWidth muss neu berechnet werden, nur bei Bedarf
                    foreach (GridCol col in vGrid.Cols) {
                        if (col._AutoWidth == eWidthType.AutoWidth) {
                            col.AutoWidthUpdate();
                        }
                    }
                    // AutoHeight muss neu berechnet werden, nur bei Bedarf
                    foreach (GridRow row in vGrid.Rows) {
                        if (row._AutoHeight == eHeightType.AutoHeight) {
                            row.AutoHeightUpdate();
                        }
                    }
                    // The repaint comes last, after widths and heights have been recalculated for
                    // the new indent.
                    vGrid.Invalidate();
                }
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutline/ResetIndent/*' />
        public void ResetIndent(){
            // 16 matches the DefaultValue(16) attribute on Indent, keeping reset and designer
            // default in step.
            Indent = 16;
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutline/PictureClose/*' />
        [Description("Bestimmt die Abbildung für geschlossene Strukturknoten."), Category("Appearance"), DefaultValue(null)]
        public Bitmap PictureClose{
            get{
                return vImageClose;
            }
            set {
                // Reference comparison: reassigning the bitmap already held does nothing, while
                // any other bitmap replaces it and the old one is disposed, so a caller must not
                // keep using an image it has replaced.
                if (vImageClose != value) {
                    if (vImageClose != null) {
                        vImageClose.Dispose();
                    }
                    vImageClose = value;
                    // MakeTransparent changes the caller's own bitmap, since no copy is made; for
                    // null the null-conditional call skips it.
                    vImageClose?.MakeTransparent();
                    vGrid.Invalidate();
                }
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutline/ResetPictureClose/*' />
        public virtual void ResetPictureClose(){
            // Going through the setter disposes the current bitmap; because the method is virtual,
            // an override also changes what Dispose does.
            PictureClose = null;
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutline/PictureOpen/*' />
        [Description("Bestimmt die Abbildung für geöffnete Strukturknoten."), Category("Appearance"), DefaultValue(null)]
        public Bitmap PictureOpen{
            get{
                return vImageOpen;
            }
            set {
                // Same ownership rule as PictureClose: the previous bitmap is disposed and the new
                // one is kept as given.
                if (vImageOpen != value) {
                    if (vImageOpen != null) {
                        vImageOpen.Dispose();
                    }
                    vImageOpen = value;
                    vImageOpen?.MakeTransparent();
                    vGrid.Invalidate();
                }
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutline/ResetPictureOpen/*' />
        public virtual void ResetPictureOpen(){
            PictureOpen = null;
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutline/PictureNone/*' />
        [Description("Bestimmt die Abbildung für Strukturknoten ohne untergeordnete Zeilen."), Category("Appearance"), DefaultValue(null)]
        public Bitmap PictureNone{
            get{
                return vImageNone;
            }
            set {
                // Same replace, dispose and repaint sequence as the other pictures.
                if (vImageNone != value) {
                    if (vImageNone != null) {
                        vImageNone.Dispose();
                    }
                    vImageNone = value;
                    vImageNone?.MakeTransparent();
                    vGrid.Invalidate();
                }
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutline/ResetPictureNone/*' />
        public virtual void ResetPictureNone(){
            PictureNone = null;
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutline/PicturePlus/*' />
        [Description("Bestimmt die Abbildung für geschlossene Strukturknoten."), Category("Appearance"), DefaultValue(null)]
        public Bitmap PicturePlus{
            get{
                return vImagePlus;
            }
            set {
                // Same rule: the replaced bitmap is disposed, so it must not be shared with
                // another picture property.
                if (vImagePlus != value) {
                    if (vImagePlus != null) {
                        vImagePlus.Dispose();
                    }
                    vImagePlus = value;
                    vImagePlus?.MakeTransparent();
                    vGrid.Invalidate();
                }
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutline/ResetPicturePlus/*' />
        public virtual void ResetPicturePlus(){
            PicturePlus = null;
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutline/PictureMinus/*' />
        [Description("Bestimmt die Abbildung für geöffnete Strukturknoten."), Category("Appearance"), DefaultValue(null)]
        public Bitmap PictureMinus{
            get{
                return vImageMinus;
            }
            set {
                // Same replace, dispose and repaint sequence; a null value only disposes the old
                // bitmap.
                if (vImageMinus != value) {
                    if (vImageMinus != null) {
                        vImageMinus.Dispose();
                    }
                    vImageMinus = value;
                    vImageMinus?.MakeTransparent();
                    vGrid.Invalidate();
                }
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutline/ResetPictureMinus/*' />
        public virtual void ResetPictureMinus(){
            PictureMinus = null;
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutline/PictureEmpty/*' />
        [Description("Bestimmt die Abbildung für Strukturknoten ohne untergeordnete Zeilen."), Category("Appearance"), DefaultValue(null)]
        public Bitmap PictureEmpty{
            get{
                return vImageEmpty;
            }
            set {
                // Same ownership rule as the other five pictures.
                if (vImageEmpty != value) {
                    if (vImageEmpty != null) {
                        vImageEmpty.Dispose();
                    }
                    vImageEmpty = value;
                    vImageEmpty?.MakeTransparent();
                    vGrid.Invalidate();
                }
            }
        }
        /// <include file='Grid.xml'
        ///  path='Grid/GridOutline/ResetPictureEmpty/*' />
        public virtual void ResetPictureEmpty(){
            // Called from Dispose; disposes the held empty-node bitmap through the setter.
            PictureEmpty = null;
        }
    }

}
