using System;
using System.IO;
using System.Text;
using System.Drawing;									// Rectangle
using System.Collections;								// ArrayList
using System.ComponentModel;							// EditorBrowsableAttribute

namespace dalneVia
{
	/// <summary>
	/// Clase utilizada para exportar el contenido del grid en un formato PDF.
	/// <seealso cref="Grid"/>
	/// </summary>
	/*
	When reading the code, keep in mind that PDF uses units of 1/72 inch. Page
	dimensions (A4 paper, in this case) and deviations are given in these units.
	*/
	public class GridExportPDF
	{
		private Grid vGrid;
		private string vBackColorCell;
		private string vForeColorCell;
		private string vBackColorFixed;
		private string vForeColorFixed;
		private Rectangle vRange;
		private Rectangle vMediaBox;
		private Rectangle vMargin;
		private bool vExportFixedCols;
		private bool vExportFixedRows;

		/// <summary>
		/// Constructor de la clase.
		/// </summary>
		/// <param name="grd">Grid a exportar.</param>
		public GridExportPDF(Grid grd)
		{
			vGrid = grd;
			vBackColorCell = vBackColorFixed = vForeColorCell = vForeColorFixed = string.Empty;
			vRange = Rectangle.Empty;
			// Default page is A4 in points, 595 by 842.
			vMediaBox = new Rectangle(0, 0, 595, 842);			// A4 format
			// A margin of 28 points is about 1 cm on each side.
			vMargin = Rectangle.FromLTRB(28, 28, 28, 28);		// recomended margin
		}

		/// <summary>
		/// Construye el array de XREFs usado por el archivo PDF.
		/// </summary>
		private static void AddXRef(ArrayList refList, long seekPos, ref int chunkCnt)
		{
			// Entry 0 of a PDF cross-reference table is always the free-list head, so it is added
			// before the first real object.
			if (refList.Count == 0) refList.Add("0000000000 65535 f");
			// The offset saved is the stream position at the moment the object
			// begins.
			refList.Add(seekPos.ToString("0000000000") + " 00000 n");
			chunkCnt++;
		}

		/// <summary>
		/// Color trasero de las celdas normales.
		/// </summary>
		public string BackColorCell
		{
			get{return vBackColorCell;}
			set{vBackColorCell = value;}
		}

		/// <summary>
		/// Color frontal de las celdas normales.
		/// </summary>
		public string ForeColorCell
		{
			get{return vForeColorCell;}
			set{vForeColorCell = value;}
		}

		/// <summary>
		/// Color trasero de las celdas fijas.
		/// </summary>
		public string BackColorFixed
		{
			get{return vBackColorFixed;}
			set{vBackColorFixed = value;}
		}

		/// <summary>
		/// Color frontal de las celdas fijas.
		/// </summary>
		public string ForeColorFixed
		{
			get{return vForeColorFixed;}
			set{vForeColorFixed = value;}
		}

		/// <summary>
		/// The size, in default user space units, of the imageable area of a page. 
		/// </summary>
		public Rectangle MediaBox
		{
			get{return vMediaBox;}
			set{vMediaBox = value;}
		}

		/// <summary>
		/// zona de márgen.
		/// </summary>
		public Rectangle Margin
		{
			get{return vMargin;}
			set{vMargin = value;}
		}

		/// <summary>
		/// Rango de celdas a exportar.
		/// </summary>
		public Rectangle Range
		{
			get{return vRange;}
			set
			{
				if (value.Left < 0 || value.Top < 0)
					throw new ArgumentOutOfRangeException("Left/Top out of range");
				// Right and Bottom are exclusive, so a range may end exactly at the column or row
				// count.
				if (value.Right > vGrid.Cols.Count || value.Bottom > vGrid.Rows.Count)
					throw new ArgumentOutOfRangeException("Width/Height out of range");

				vRange = value;
			}
		}

		/// <summary>
		/// Exportar las columnas fijas.
		/// </summary>
		public bool ExportFixedCols
		{
			get{return vExportFixedCols;}
			set{vExportFixedCols = value;}
		}
		
		/// <summary>
		/// Exportar las filas fijas.
		/// </summary>
		public bool ExportFixedRows
		{
			get{return vExportFixedRows;}
			set{vExportFixedRows = value;}
		}

		/// <summary>
		/// Genera un <see cref="FileStream"/> en formato PDF con el contenido del grid.
		/// </summary>
		/// <param name="stream">Lo convierte en PDF y vuelca el resultado.</param>
		public void Write(FileStream stream)
		{
			ArrayList xRefs = new ArrayList(256);
			string eol = Environment.NewLine;
			int chunkCnt = 0;
			long iFont = 0;
			long endPos = 0;
			Size dim;
			long iResources = 0;
			int offset;
			const string ROW_ITEM = "    ";

			int mediaBoxH = vMediaBox.Width;
			int gridLft = vMargin.Left;
			int gridRht = vMargin.Right;

			int mediaBoxV = vMediaBox.Height;
			int gridTop = vMargin.Top;
			int gridBtm = vMargin.Bottom;
		
			int pgX, pgY;								// posición de la celda en la página
			string str;
			int posX, posY;

			// Calcula la posición en la que será impresa cada celda
			// ---------------------------------------------------------------
			// primero las filas fijas
			int i, j;
			{
				posY = 0;
				posX = 0;
				pgY = 0;
				pgX = 0;
			}
			for (j = 0; j < vGrid.FixedRowCount; j++)
				SetPagePosRowFixed(vGrid.Rows[j], ref pgY, ref posY);
			
			// luego las columnas fijas
			for (i = 0; i < vGrid.FixedColCount; i++)
				SetPagePosColFixed(vGrid.Cols[i], ref pgX, ref posX);

			// por último las normales
			{
				posY = 0;
				posX = 0;
				pgY = 0;
				pgX = 0;
			}
			for (j = vGrid.FixedRowCount; j < vGrid.Rows.Count; j++)
				SetPagePos(vGrid.Rows[j], ref pgY, ref posY);
			
			dim = new Size();
			// The page grid size is read from the last column of row 0 and the last row of column
			// 0, so the layout passes below must already have placed every cell.
			dim.Width = vGrid[vGrid.Cols.Count - 1, 0].vTmpPdfPage.X + 1;
			dim.Height = vGrid[0, vGrid.Rows.Count - 1].vTmpPdfPage.Y + 1;
			// Every combination of horizontal and vertical page is emitted. A grid spanning 3
			// pages across and 2 down gives 6 pages.
			int pageCount = dim.Width * dim.Height;

			// Genera el contenido del archivo PDF
			// ---------------------------------------------------------------
			GridExport.WriteString(stream, "%PDF-1.3" + eol);

			AddXRef(xRefs, stream.Position, ref chunkCnt);
			GridExport.WriteString(stream, chunkCnt.ToString("0") + " 0 obj" + eol);

			GridExport.WriteString(stream, "  <<" + eol);
			GridExport.WriteString(stream, "  /Type /Catalog" + eol);
			// Objects 2 and 3 are referenced by number here and as /Parent below, so the outline
			// and page tree must stay the second and third objects written.
			GridExport.WriteString(stream, "  /Pages    3 0 R" + eol);
			GridExport.WriteString(stream, "  /Outlines 2 0 R" + eol);
			GridExport.WriteString(stream, "  >>" + eol);
			GridExport.WriteString(stream, "endobj" + eol + eol);

			AddXRef(xRefs, stream.Position, ref chunkCnt);
			GridExport.WriteString(stream, chunkCnt.ToString("0") + " 0 obj" + eol);

			GridExport.WriteString(stream, "  <<" + eol);
			GridExport.WriteString(stream, "  /Type /Outlines" + eol);
			GridExport.WriteString(stream, "  /Count 0" + eol);
			GridExport.WriteString(stream, "  >>" + eol);
			GridExport.WriteString(stream, "endobj" + eol + eol);

			AddXRef(xRefs, stream.Position, ref chunkCnt);
			GridExport.WriteString(stream, chunkCnt.ToString("0") + " 0 obj" + eol);

			GridExport.WriteString(stream, "  <<" + eol);
			GridExport.WriteString(stream, "  /Type /Pages" + eol);
			GridExport.WriteString(stream, "  /Count " + pageCount.ToString("0") + eol);
			GridExport.WriteString(stream, "  /Kids [");
			for (i = 0; i < pageCount; i++)
			{
				// Page objects start right after the font and resources objects, so while this
				// loop runs page i is object chunkCnt + i + 3. With chunkCnt at 3 the first page
				// is object 6.
				offset = chunkCnt + i + 3;
				if (i % 8 == 0)  GridExport.WriteString(stream, eol + ROW_ITEM);
				GridExport.WriteString(stream, offset.ToString("0") + " 0 R");
				GridExport.WriteString(stream, (i == pageCount - 1) ? "" : " ");
			}
			GridExport.WriteString(stream, "]" + eol);
			GridExport.WriteString(stream, "  >>" + eol);
			GridExport.WriteString(stream, "endobj" + eol + eol);

			// recursos utilizados por las páginas (las utilizan todas)
			// contienen la definición de las fuentes
			AddXRef(xRefs, stream.Position, ref chunkCnt);
			// The font object number is kept so that the resources dictionary can refer to it.
			iFont = chunkCnt;

			GridExport.WriteString(stream, chunkCnt.ToString("0") + " 0 obj" + eol);
			GridExport.WriteString(stream, "  <<" + eol);
			GridExport.WriteString(stream, "  /Type /Font" + eol);
			GridExport.WriteString(stream, "  /Subtype /Type1" + eol);
			GridExport.WriteString(stream, "  /Name /F1" + eol);
			GridExport.WriteString(stream, "  /BaseFont /Times-Roman" + eol);
			GridExport.WriteString(stream, "  /Encoding /WinAnsiEncoding" + eol);
			GridExport.WriteString(stream, "  >>" + eol);
			GridExport.WriteString(stream, "endobj" + eol + eol);

			AddXRef(xRefs, stream.Position, ref chunkCnt);

			GridExport.WriteString(stream, chunkCnt.ToString("0") + " 0 obj" + eol);
			GridExport.WriteString(stream, "  <<" + eol);
			GridExport.WriteString(stream, "  /ProcSet [/PDF /Text]" + eol);
			GridExport.WriteString(stream, "  /Font  << /F1 " + iFont.ToString("0") + " 0 R >>" + eol);
			GridExport.WriteString(stream, "  >>" + eol);
			GridExport.WriteString(stream, "endobj" + eol + eol);

			iResources = chunkCnt;

			for (i = 0; i < pageCount; i++)
			{
				AddXRef(xRefs, stream.Position, ref chunkCnt);
				GridExport.WriteString(stream, chunkCnt.ToString("0") + " 0 obj" + eol);

				GridExport.WriteString(stream, "  <<" + eol);
				GridExport.WriteString(stream, "  /Type /Page" + eol);
				GridExport.WriteString(stream, "  /Parent 3 0 R" + eol);
				GridExport.WriteString(stream, "  /MediaBox [0 0 ");
				GridExport.WriteString(stream, vMediaBox.Width.ToString() + " ");
				GridExport.WriteString(stream, vMediaBox.Height.ToString() + "]" + eol);
				GridExport.WriteString(stream, "  /Resources " + iResources.ToString() + " 0 R" + eol);
				// Content streams are written after all page objects, so the stream for page i is
				// object iResources + pageCount + i + 1. Any object inserted between the resources
				// and the contents shifts every /Contents reference.
				GridExport.WriteString(stream, "  /Contents " + (iResources + pageCount + i + 1).ToString() + " 0 R" + eol);
				GridExport.WriteString(stream, "  >>" + eol);
				GridExport.WriteString(stream, "endobj" + eol + eol);
			}

			for (pgY = 0; pgY < dim.Height; pgY++)
				for (pgX = 0; pgX < dim.Width; pgX++)
				{
					Point pgPos = new Point(pgX, pgY);

					AddXRef(xRefs, stream.Position, ref chunkCnt);
					GridExport.WriteString(stream, chunkCnt.ToString("0") + " 0 obj" + eol);

					GridExport.WriteString(stream, "  << /Length ");
					long zeroP = stream.Position;
					// The length is not known yet, so an eight-digit placeholder holds room that
					// is overwritten in place once the stream is written. Bodies longer than eight
					// digits would not fit in that space.
					GridExport.WriteString(stream, 0.ToString("00000000") + eol + "  >>" + eol);
					GridExport.WriteString(stream, "stream" + eol);
					long bodyP = stream.Position; 

					// --- Contenido de la página ------------
					// ---------------------------------------
					str = gridLft.ToString() + " ";
					// The page border uses the bottom margin as its y origin because PDF measures
					// from the bottom-left corner. With the default A4 box this draws 539 by 786
					// units.
					str += gridBtm.ToString() + " ";
					str += (mediaBoxH - gridLft - gridRht).ToString() + " ";
					str += (mediaBoxV - gridTop - gridBtm).ToString() + " re" + eol;
					str += "S" + eol;
					GridExport.WriteString(stream, str);

					for (i = 0; i < vGrid.FixedRowCount; i++)
						for (j = 0; j < vGrid.Cols.Count; j++)
							vGrid[j, i]._ExportPDF(stream, this, pgPos);

					for (i = 0; i < vGrid.FixedColCount; i++)
						for (j = 0; j < vGrid.Rows.Count; j++)
							vGrid[i, j]._ExportPDF(stream, this, pgPos);

					for (i = vGrid.FixedColCount; i < vGrid.Cols.Count; i++)
						for (j = vGrid.FixedRowCount; j < vGrid.Rows.Count; j++)
							vGrid[i, j]._ExportPDF(stream, this, pgPos);
					// -----------------------------------------

					bodyP = stream.Position - bodyP;
					GridExport.WriteString(stream, "endstream" + eol);
					GridExport.WriteString(stream, "endobj" + eol + eol);

					endPos = stream.Position;
					// Seeking back to patch /Length needs a seekable stream. Restoring the
					// position afterwards keeps the next object at the end of the file.
					stream.Position = zeroP;
					GridExport.WriteString(stream, bodyP.ToString("00000000"));
					stream.Position = endPos;
				}

			// conecta los distintos elementos del documento mediante punteros
			AddXRef(xRefs, stream.Position, ref chunkCnt);
			// iFont is reused here to hold the info dictionary number for the trailer.
			iFont = chunkCnt; 

			GridExport.WriteString(stream, chunkCnt.ToString("0") + " 0 obj" + eol);
			GridExport.WriteString(stream, "  <<" + eol); 
			GridExport.WriteString(stream, "  /Author: (None)" + eol); 
			str = DateTime.Now.ToString("r");
			GridExport.WriteString(stream, "  /CreationDate (" + str + ")" + eol); 
			str = vGrid.ProductVersion;
			GridExport.WriteString(stream, "  /Creator (None)" + eol); 
			str = "  /Producer (dalneVia, \\(Version " + vGrid.ProductVersion + "\\))";
			GridExport.WriteString(stream, str + eol); 
			str = "NoTitle";
			GridExport.WriteString(stream, "  /Title (" + str + ")" + eol); 
			GridExport.WriteString(stream, "  >>" + eol);
			GridExport.WriteString(stream, "endobj" + eol + eol);

			// end of the file
			endPos = stream.Position;

			GridExport.WriteString(stream, "xref" + eol); 
			GridExport.WriteString(stream, "0 " + (chunkCnt + 1).ToString() + eol); 

			for (i = 0; i < xRefs.Count; i++) GridExport.WriteString(stream, xRefs[i] + eol);

			GridExport.WriteString(stream, "trailer" + eol);
			GridExport.WriteString(stream, "  <<" + eol); 
			GridExport.WriteString(stream, "  /Root 1 0 R" + eol); //% at object 1 0 there is a /Type /Catalog
			GridExport.WriteString(stream, "  /Info " + iFont.ToString("0") + " 0 R" + eol);
			GridExport.WriteString(stream, "  /Size " + (chunkCnt + 1).ToString("0") + eol); 
			GridExport.WriteString(stream, "  >>" + eol);
			GridExport.WriteString(stream, "startxref" + eol); 
			GridExport.WriteString(stream, endPos.ToString("0") + eol); 
			GridExport.WriteString(stream, "%%EOF"); 
		}

		private void SetPagePosRowFixed(GridRow row, ref int pgY, ref int posY)
		{
			int posX = 0;
			int pgX = 0;
		
			int gridW = vGrid.ColsWidthFixed;
			int hOffset = vMediaBox.Width  - vMargin.Left - vMargin.Right;		// offset horizontal == anchura de la página
			int vOffset = vMediaBox.Height - vMargin.Bottom - vMargin.Top;		// offset vertical == altura de la página

			// A fixed row that would pass the usable height starts a new vertical page.
			if (posY + row.Height > vOffset)
			{
				posY = 0;
				pgY++;
			}

			for (int i = vGrid.FixedColCount; i < vGrid.Cols.Count; i++)
			{
				GridCol col = vGrid.Cols[i];

				// Columns wrap after the fixed column width is reserved, so the fixed columns fit
				// on every page.
				if (gridW + posX + col.Width > hOffset)
				{
					posX = 0;
					pgX++;
				}

				row[i].PdfPage = new Point(pgX, pgY);
				// Y counts down from the top of the usable area because PDF's y axis points up.
				row[i].PdfPosition = new Point(gridW + posX + vMargin.Left, vOffset - posY + vMargin.Top);

				posX = posX + col.Width;
			}

			posY = posY + row.Height;
		}

		private void SetPagePosColFixed(GridCol col, ref int pgX, ref int posX)
		{
			int posY = 0;
			int pgY = 0;
		
			int gridH = vGrid.RowsHeightFixed;
			int hOffset = vMediaBox.Width - vMargin.Left - vMargin.Right;		// offset horizontal == anchura de la página
			int vOffset = vMediaBox.Height - vMargin.Top - vMargin.Bottom;		// offset vertical == altura de la página

			// A fixed column that would pass the usable width starts a new horizontal page.
			if (posX + col.Width > hOffset)
			{
				posX = 0;
				pgX++;
			}

			for (int i = vGrid.FixedRowCount; i < vGrid.Rows.Count; i++)
			{
				GridRow row = vGrid.Rows[i];

				if (gridH + posY + row.Height > vOffset)
				{
					posY = 0;
					pgY++;
				}

				col[i].PdfPage = new Point(pgX, pgY);
				// The fixed row height is taken off so fixed-column cells sit beneath the repeated
				// header rows.
				col[i].PdfPosition = new Point(posX + vMargin.Left, vOffset - gridH - posY + vMargin.Top);

				posY = posY + row.Height;
			}

			posX = posX + col.Width;
		}

		private void SetPagePos(GridRow row, ref int pgY, ref int posY)
		{
			int posX = 0;
			int pgX = 0;
		
			int gridH = vGrid.RowsHeightFixed;
			int gridW = vGrid.ColsWidthFixed;
			int hOffset = vMediaBox.Width - vMargin.Left - vMargin.Right;		// offset horizontal == anchura de la página
			int vOffset = vMediaBox.Height - vMargin.Top - vMargin.Bottom;		// offset vertical == altura de la página

			// The fixed row height is reserved on each page, so a normal row breaks earlier than a
			// fixed row would.
			if (gridH + posY + row.Height > vOffset)
			{
				posY = 0;
				pgY++;
			}

			for (int i = vGrid.FixedColCount; i < vGrid.Cols.Count; i++)
			{
				GridCol col = vGrid.Cols[i];

				if (gridW + posX + col.Width > hOffset)
				{
					posX = 0;
					pgX++;
				}

				row[i].PdfPage = new Point(pgX, pgY);
				// Both fixed extents are offset, so normal cells start past the fixed rows and
				// columns on every page.
				row[i].PdfPosition = new Point(gridW + posX + vMargin.Left, vOffset - gridH - posY + vMargin.Top);

				posX = posX + col.Width;
			}

			posY = posY + row.Height;
		}

		private Hashtable FontList
		{
			get
			{
				Hashtable hFonts = new Hashtable(16);
				string key;
				Font fnt;

				for (int j = 0; j < vGrid.Rows.Count; j++)
					for (int i = 0; i < vGrid.Cols.Count; i++)
					{
						fnt = vGrid[i, j]._Font;
						// Fonts are grouped by their string form, and each key counts how many
						// cells use that font.
						key = fnt.ToString();

						if (hFonts.Contains(key))
						{
							int idx = (int)hFonts[key];
							hFonts[key] = idx + 1;
						}
						else hFonts.Add(key, 1);
					}

				return hFonts;
			}
		}
	}
}
