using System.Drawing;
using System.Collections;								// ArrayList
using System.ComponentModel;							// EditorBrowsableAttribute

namespace dalneVia
{
	/// <summary>
	/// Formatos utilizados en Excel.
	/// </summary>
	internal class GridExportBiffXF
	{
		internal ushort vFontIndex;
		internal ushort vFormatIndex;
		internal ushort vProt;
		internal byte vAlign;
		internal byte vAttrib;
		internal uint vBorder1;
		internal uint vBorder2;
		/// <summary>
		/// Marks whether this format is to be written.
		/// </summary>
		internal bool vSave;
	}

	/// <summary>
	/// Formatos utilizados en el grid.
	/// </summary>
	internal class GridExportGridXF
	{
		internal Font vFont;
		internal string vFormat;
	}
	
	internal class GridExportBiffStyle
	{
		internal ushort vXfIndex;
		internal byte vIdentifier;		// 0x01, 0x02, 0x03, 0x04, 0x05, 0x06
		/// <summary>
		/// Nesting level of the style, with 1 as the outermost.
		/// </summary>
		internal byte vLevel;			// 1 es beginning, 2 un nivel (nested), 3 dos niveles, etc. Minimum=1
		internal string vName = "";
	}

	internal class GridExportFormat
	{
		internal string vFormat;
		internal ushort vIndex;
		internal bool vSave;

		internal GridExportFormat(string frmt, ushort idx)
		{
			vFormat = frmt;
			vIndex = idx;
			// A new format starts as not yet written.
			vSave = false;
		}
	}
}
