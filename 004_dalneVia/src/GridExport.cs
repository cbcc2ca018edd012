using System;
using System.IO;
using System.Text;
using System.Drawing;
using System.Collections;
using System.Globalization;

namespace dalneVia
{
	/// <summary>
	/// Grid Export class
	/// </summary>
	public class GridExport
	{
		/* Internals */
		private Grid vGrid;
		private GridExportHTML vHTML;
		private GridExportPDF vPDF;
		private GridExportBIFF vBiff;
		private GridExportXML vXML;

		/* Constructor - initialises a new instance of GridExport class
		  * Params:	Grid	Grid object the column is attached to
		  */
		internal GridExport(Grid grd)
		{
			vGrid = grd;
		}

		/* HTML instance variable */
		public GridExportHTML HTML
		{
			get
			{
				if (vHTML == null)
					vHTML = new GridExportHTML(vGrid);
				return vHTML;
			}
		}

		/* PDF instance variable */
		public GridExportPDF PDF
		{
			get
			{
				if (vPDF == null)
					vPDF = new GridExportPDF(vGrid);
				return vPDF;
			}
		}

		/* BIFF instance variable */
		public GridExportBIFF BIFF
		{
			get
			{
				if (vBiff == null)
					vBiff = new GridExportBIFF(vGrid);
				return vBiff;
			}
		}

		/* XML instance variable */
		public GridExportXML XML
		{
			get
			{
				if (vXML == null)
					vXML = new GridExportXML(vGrid);
				return vXML;
			}
		}

		/* Writes a string UTF8 encoded to the stream */
		internal static void WriteString(FileStream stream, string s)
		{
			// Written as UTF-8 without a byte order mark.
			byte [] buf = System.Text.Encoding.UTF8.GetBytes(s);
			stream.Write(buf, 0, buf.Length);
		}
	}

	public class GridExportXML
	{
		/* Internals */
		private Grid vGrid;

		private string vBackColorCell;
		private string vForeColorCell;
		private string vBackColorFixed;
		private string vForeColorFixed;

		private Rectangle vRange;

		private bool vExportFixedCols;
		private bool vExportFixedRows;

		/* Constructor - initialises a new instance of XML export class
		 * Params:	Grid	Grid object the column is attached to
		 */
		public GridExportXML(Grid grd)
		{
			vGrid = grd;
			// An empty string means each cell's own colour is used in place of a single override.
			vBackColorCell = vBackColorFixed
				= vForeColorCell = vForeColorFixed
				= string.Empty;
			// An empty range means the whole non-fixed area is exported.
			vRange = Rectangle.Empty;
		}

		/* Defines the color for all cell backgrounds. HTML format. */
		public string BackColorCell
		{
			get {return vBackColorCell;}
			set {vBackColorCell = value;}
		}

		/* Defines the color for all cell forgrounds. HTML format. */
		public string ForeColorCell
		{
			get {return vForeColorCell;}
			set {vForeColorCell = value;}
		}

		/* Defines the color for all cell backgrounds. HTML format. */
		public string BackColorFixed
		{
			get {return vBackColorFixed;}
			set {vBackColorFixed = value;}
		}

		/* Defines the color for all cell forgrounds. HTML format. */
		public string ForeColorFixed
		{
			get {return vForeColorFixed;}
			set {vForeColorFixed = value;}
		}

		/* Defines the range to be exported. If nothing is
		 * defined the entier grid will be exported }
		 */
		public Rectangle Range
		{
			get {return vRange;}
			set
			{
				if (value.Left < 0 || value.Top < 0)
					throw new ArgumentOutOfRangeException("Left/Top out of range");

				// Right and Bottom are exclusive edges, so they may equal the column or row count.
				// Example: 5 columns allow X=1, Width=4.
				if (value.Right > vGrid.Cols.Count || value.Bottom > vGrid.Rows.Count)
					throw new ArgumentOutOfRangeException("Width/Height out of range");
		
				vRange = value;
			}
		}

		/* If fixed cols should be exported or not. Default 'false' */
		public bool ExportFixedCols
		{
			get {return vExportFixedCols;}
			set {vExportFixedCols = value;}
		}

		/* If fixed rows should be exported or not. Default 'false' */
		public bool ExportFixedRows
		{
			get {return vExportFixedRows;}
			set {vExportFixedRows = value;}
		}

		/* Writes the Header to the destination stream */
		public void WriteHeader(FileStream stream)
		{
			string s = "";
			string nl = Environment.NewLine;
			s += "<?xml version=\"1.0\"?>" + nl;
			s += "  <ss:Workbook xmlns:ss=\"urn:schemas-microsoft-com:office:spreadsheet\">" + nl;
			s += WriteStyles();
			s += "    <ss:Worksheet ss:Name=\"dalneVia_export\">" + nl;
			s += "      <ss:Table>" + nl;
			byte [] buf = System.Text.Encoding.UTF8.GetBytes(s);
			stream.Write(buf, 0, buf.Length);
		}

		/* Writes the Body to the destination stream */
		public void Write(FileStream stream)
		{
			Rectangle rct;
			// Default area: from the first non-fixed column and row to the end. Example: 2 fixed
			// columns of 10 gives X=2, Width=8.
			if (vRange.IsEmpty)
			{
				rct = new Rectangle();
				rct.X = vGrid.FixedColCount;
				rct.Y = vGrid.FixedRowCount;
				rct.Width = vGrid.Cols.Count - rct.Left;
				rct.Height = vGrid.Rows.Count - rct.Top;
			}
			else
				rct = vRange;

			// Column definitions are written before any row, as the worksheet table expects.
			for (int i = rct.Left; i < rct.Right; i++)
					vGrid.Cols[i].ExportXML(stream, this, rct);
			// Fixed rows come first when enabled, followed by the range rows; if the range itself
			// includes fixed rows they are written twice.
			if (ExportFixedRows)
				for (int i = 0; i < vGrid.FixedRowCount; i++)
					vGrid.Rows[i].ExportXML(stream, this, rct);
			for (int i = rct.Top; i < rct.Bottom; i++)
				vGrid.Rows[i].ExportXML(stream, this, rct);
		}

		/* Wirtes the footer to the destination stream */
		public void WriteFooter(FileStream stream)
		{
			string s = "";
			string nl = Environment.NewLine;
			s += "      </ss:Table>" + nl;
			s += "    </ss:Worksheet>" + nl;
			s += "  </ss:Workbook>" + nl;
			byte [] buf = System.Text.Encoding.UTF8.GetBytes(s);
			stream.Write(buf, 0, buf.Length);
		}

		private void ExportCol(GridCol col, Rectangle rct, ref string s)
		{
			// One fixed-width column entry per column in the range; the col argument is not used.
			for (int i = rct.Left; i < rct.Right; i++)
				s += "        <ss:Column ss:Width=\"160\"/>" + Environment.NewLine;
		}

		private string GetBackColor(GridCell cell)
		{
			string s;
		
			// A cell in a fixed column or a fixed row takes the fixed colours.
			if (cell.Col.Fixed || cell.Row.Fixed)
			{
				if (BackColorFixed == string.Empty)
				{
					Color clr = cell._BackColorFixed;
					s = "#" + GetHexColor(clr);
				}
				else
					s = BackColorFixed;
			}
			else
			{
				if (BackColorCell == string.Empty)
				{
					Color clr = cell._BackColorCell;
					s = "#" + GetHexColor(clr);
				}
				else
					s = BackColorCell;
			}
			return s;
		}

		private string GetForeColor(GridCell cell)
		{
			string s;
		
			if (cell.Col.Fixed || cell.Row.Fixed)
			{
				if (ForeColorFixed == string.Empty)
				{
					s = "#" + GetHexColor(cell._ForeColorFixed);
				}
				else
					s = ForeColorFixed;
			}
			else
			{
				if (ForeColorCell == string.Empty)
				{
					s = "#" + GetHexColor(cell._ForeColorCell);
				}
				else
					s = ForeColorCell;
			}
			return s;
		}

		private string GetHexColor(System.Drawing.Color c)
		{
			string s = "";
			// Each channel is padded to two hex digits. Example: R=10, G=255, B=0 gives "0AFF00".
			string h = c.R.ToString("X", NumberFormatInfo.CurrentInfo);
			s += h.Length == 1 ? "0" + h : h;
			h = c.G.ToString("X", NumberFormatInfo.CurrentInfo);
			s += h.Length == 1 ? "0" + h : h;
			h = c.B.ToString("X", NumberFormatInfo.CurrentInfo);
			s += h.Length == 1 ? "0" + h : h;
			return s;
		}

		private string WriteStyles()
		{
			string s = "";
			string nl = Environment.NewLine;
			ArrayList stls = new ArrayList();

			// Columns, rows and cells each add their number formats; the list ends up holding one
			// entry per distinct format.
			foreach (GridCol col in vGrid.Cols)
				col.WriteXmlStyle(stls);
			foreach (GridRow row in vGrid.Rows)
				row.WriteXmlStyle(stls);
			foreach (GridRow row in vGrid.Rows)
			{
				foreach (GridCell cell in row.Cells)
					cell.WriteXmlStyle(stls);
			}
			
			s += "    <ss:Styles>" + nl;
			// A bold style is always written, whatever the cells use.
			s += "      <ss:Style ss:ID=\"bold\">" + nl;
			s += "        <ss:Font ss:Bold=\"1\"/>" + nl;
			s += "      </ss:Style>" + nl;
			foreach (GridExportXmlStyle stl in stls)
				s += stl.ToString();
			s += "    </ss:Styles>" + nl;

			return s;
		}
	}

	internal class GridExportXmlStyle
	{
		string vID;
		string vData;

		internal string ID
		{
			get {return vID;}
		}

		internal string Data
		{
			get {return vData;}
		}

		/// <summary>
		/// Formats are compared by data alone; a repeated format keeps the ID it was first added
		/// with, so the ID passed in a later call is dropped.
		/// </summary>
		internal static void AddStyle(ArrayList lst, string id, string data)
		{
			foreach (GridExportXmlStyle stl in lst)
			{
				if (stl.vData == data)
					return;
			}
			lst.Add(new GridExportXmlStyle(id, data));
		}

		private GridExportXmlStyle(string id, string data)
		{
			vID = id;
			vData = data;
		}

		public override string ToString()
		{
			string s = "";
			string nl = Environment.NewLine;

			s += "      <ss:Style ss:ID=\"" + vID + "\">" + nl;
			s += "        <ss:NumberFormat ss:Format=\"" + System.Security.SecurityElement.Escape(vData) + "\"/>" + nl;
			s += "      </ss:Style>" + nl;

			return s;
		}
	}
		/// <summary>
		/// Export class to export the grid to HTML
		/// </summary>
		public class GridExportHTML
	{
		/* Internals */
		private Grid vGrid;

		private string vBackColorCell;
		private string vForeColorCell;
		private string vBackColorFixed;
		private string vForeColorFixed;

		private Rectangle vRange;

		private bool vExportFixedCols;
		private bool vExportFixedRows;
		
		/* Constructor - initialises a new instance of HTML export class
		 * Params:	Grid	Grid object the column is attached to
		 */
		public GridExportHTML(Grid grd)
		{
			vGrid = grd;
			vBackColorCell = vBackColorFixed
				= vForeColorCell = vForeColorFixed
				= string.Empty;
			vRange = Rectangle.Empty;
		}

		/* Defines the color for all cell backgrounds. HTML format. */
		public string BackColorCell
		{
			get {return vBackColorCell;}
			set {vBackColorCell = value;}
		}

		/* Defines the color for all cell forgrounds. HTML format. */
		public string ForeColorCell
		{
			get {return vForeColorCell;}
			set {vForeColorCell = value;}
		}
		
		/* Defines the color for all cell backgrounds. HTML format. */
		public string BackColorFixed
		{
			get {return vBackColorFixed;}
			set {vBackColorFixed = value;}
		}

		/* Defines the color for all cell forgrounds. HTML format. */
		public string ForeColorFixed
		{
			get {return vForeColorFixed;}
			set {vForeColorFixed = value;}
		}

		/* Defines the range to be exported. If nothing is
		 * defined the entier grid will be exported }
		 */
		public Rectangle Range
		{
			get {return vRange;}
			set
			{
				if (value.Left < 0 || value.Top < 0)
					throw new ArgumentOutOfRangeException("Left/Top out of range");

				if (value.Right > vGrid.Cols.Count || value.Bottom > vGrid.Rows.Count)
					throw new ArgumentOutOfRangeException("Width/Height out of range");
		
				vRange = value;
			}
		}

		/* If fixed cols should be exported or not. Default 'false' */
		public bool ExportFixedCols
		{
			get {return vExportFixedCols;}
			set {vExportFixedCols = value;}
		}

		/* If fixed rows should be exported or not. Default 'false' */
		public bool ExportFixedRows
		{
			get {return vExportFixedRows;}
			set {vExportFixedRows = value;}
		}

		/* Writes the Header to the destination stream */
		public void WriteHeader(FileStream stream)
		{
			string s = "";
			string nl = Environment.NewLine;
			s += "<HTML>" + nl;
			s += "<HEAD>" + nl;
			s += "<TITLE>Created by dalneVia</TITLE>" + nl;
			s += "</HEAD>" + nl;
			s += "<BODY>" + nl;

			byte [] buf = System.Text.Encoding.UTF8.GetBytes(s);
			stream.Write(buf, 0, buf.Length);
		}

		/* Writes the Body to the destination stream */
		public void Write(FileStream stream)
		{
			Rectangle rct;
			string s = "";
			string nl = Environment.NewLine;
			// Same default area as the XML export: all non-fixed rows and columns.
			if (vRange.IsEmpty)
			{
				rct = new Rectangle();
				rct.X = vGrid.FixedColCount;
				rct.Y = vGrid.FixedRowCount;
				rct.Width = vGrid.Cols.Count - rct.Left;
				rct.Height = vGrid.Rows.Count - rct.Top;
			}
			else
				rct = vRange;

			s += "<TABLE border=1>" + nl;
			// Fixed rows come before the range rows; overlapping rows are written twice.
			if (ExportFixedRows)
			{
				for (int i = 0; i < vGrid.FixedRowCount; i++)
					ExportRow(vGrid.Rows[i], rct, ref s);
			}
			for (int i = rct.Top; i < rct.Bottom; i++)
				ExportRow(vGrid.Rows[i], rct, ref s);
			s += "</TABLE>" + nl;

			byte [] buf = System.Text.Encoding.UTF8.GetBytes(s);
			stream.Write(buf, 0, buf.Length);
		}

		/* Writes the footer to the destination stream */
		public void WriteFooter(FileStream stream)
		{
			string s = "";
			string nl = Environment.NewLine;
			s += "</BODY>" + nl;
			s += "</HTML>" + nl;
			byte [] buf = System.Text.Encoding.UTF8.GetBytes(s);
			stream.Write(buf, 0, buf.Length);
		}

		private void ExportRow(GridRow row, Rectangle rct, ref string s)
        {
			string nl = System.Environment.NewLine;
			int ri = row.Index;

			// The row height is written in pixels straight from the grid row.
			s += "<tr height=" + row.Height + "px>" + nl;
			// Fixed columns come first on each row when enabled, then the columns of the range.
			if (ExportFixedCols)
			{
				for (int i = 0; i < vGrid.FixedColCount; i++)
					ExportCell(vGrid[i, ri], ref s);
			}
			for (int i = rct.Left; i < rct.Right; i++)
				ExportCell(vGrid[i, ri], ref s);
			s += "</tr>" + Environment.NewLine;
		}

		private void ExportCell(GridCell cell, ref string s)
		{
			// Empty cells get no style so blank cells stay unstyled.
			if (cell.Text == string.Empty)
			{
				s += "<td></td>" + Environment.NewLine;
				return;
			}

			s += "<td style=\"";
			s += "background-color:" + GetBackColor(cell) + "; ";
			s += "color:" + GetForeColor(cell);
			s += "\"";
			// Cell text is HTML-encoded so markup characters in it show as text.
			s += ">" + System.Net.WebUtility.HtmlEncode(cell.Text) + "</td>" + Environment.NewLine;
		}

		private string GetBackColor(GridCell cell)
		{
			string s;
		
			// The fixed colours apply when either the cell's column or its row is fixed.
			if (cell.Col.Fixed || cell.Row.Fixed)
			{
				if (BackColorFixed == string.Empty)
				{
					Color clr = cell._BackColorFixed;
					s = "#" + GetHexColor(clr);
				}
				else
					s = BackColorFixed;
			}
			else
			{
				if (BackColorCell == string.Empty)
				{
					Color clr = cell._BackColorCell;
					s = "#" + GetHexColor(clr);
				}
				else
					s = BackColorCell;
			}
			return s;
		}

		private string GetForeColor(GridCell cell)
		{
			string s;
		
			if (cell.Col.Fixed || cell.Row.Fixed)
			{
				if (ForeColorFixed == string.Empty)
				{
					s = "#" + GetHexColor(cell._ForeColorFixed);
				}
				else
					s = ForeColorFixed;
			}
			else
			{
				if (ForeColorCell == string.Empty)
				{
					s = "#" + GetHexColor(cell._ForeColorCell);
				}
				else
					s = ForeColorCell;
			}
			return s;
		}

		private string GetHexColor(Color c)
		{
			string s = "";
			// Two hex digits per channel, giving a six-digit colour such as "0AFF00".
			string h = c.R.ToString("X", NumberFormatInfo.CurrentInfo);
			s += h.Length == 1 ? "0" + h : h;
			h = c.G.ToString("X", NumberFormatInfo.CurrentInfo);
			s += h.Length == 1 ? "0" + h : h;
			h = c.B.ToString("X", NumberFormatInfo.CurrentInfo);
			s += h.Length == 1 ? "0" + h : h;
			return s;
		}
	}
}
