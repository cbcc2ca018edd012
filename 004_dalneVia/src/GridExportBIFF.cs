/*
 * Writes a grid's contents as an Excel BIFF binary workbook in three stages. WriteHeader opens the
 * writer, writes the leading records and seeds the shared font, format, XF and style lists. Write,
 * called once per worksheet, has every cell register its XF and then buffers that sheet's records
 * in memory. WriteFooter writes the shared lists and one sheet entry per buffered sheet, appends
 * the buffers, and patches each entry with its sheet's position. The shared lists must be complete
 * before they are written, but cells add XFs while a sheet is written, so sheets stay in memory
 * until the footer; the order must be WriteHeader, any number of Write calls, then WriteFooter.
 */
using System;
using System.IO;
using System.Drawing;
using System.Collections;
using System.Text;

namespace dalneVia
{
    /// <summary>
    /// ExportBIFF-class. This class is not able for public, so don't use this class.
    /// </summary>
    public class GridExportBIFF
    {
        /// <summary>
        /// Code page 1252 encodes one byte per character, so the character counts used as length
        /// fields below equal the byte counts actually written.
        /// </summary>
        static Encoding vEncoder = Encoding.GetEncoding(1252);
        internal static Encoding Encoder
        {
            get { return vEncoder; }
        }

        /// <summary>
        /// Supplies cells, rows, the default font and the default format string for the export.
        /// </summary>
        Grid vGrid;

        /// <summary>
        /// Buffered worksheets in the order Write added them; WriteFooter writes their sheet
        /// entries and their bodies in this same order and then clears the list.
        /// </summary>
        ArrayList vWkList;

        /// <summary>
        /// Writer over the caller's FileStream, created by WriteHeader and closed by WriteFooter.
        /// </summary>
        BinaryWriter vGbStream;
        /// <summary>
        /// Shared lists created by WriteHeader: cells add to the font and XF lists through AddXF
        /// during Write, and WriteFooter writes all four.
        /// </summary>
        ArrayList vFontList;
        ArrayList vXfList;
        ArrayList vFormatList;
        ArrayList vStyleList;

        /// <summary>
        /// Only stores the grid; WriteHeader must still run to create the writer and the lists
        /// before anything is written.
        /// </summary>
        public GridExportBIFF(Grid grd)
        {
            vGrid = grd;
        }

        /// <summary>
        /// Holds one finished worksheet: its name, its record bytes and where the offset field of
        /// its sheet entry sits.
        /// </summary>
        class GridExportBIFFWk
        {
            internal string vName;
            /// <summary>
            /// Stream position of the 4-byte offset placeholder in this sheet's entry, set by
            /// WriteFooter before that placeholder is overwritten.
            /// </summary>
            internal long vBofPosition;
            internal MemoryStream vMemStream;
            internal Rectangle vRange;
            internal GridExportBIFFWk(string nm, Rectangle rng, MemoryStream stream, int size)
            {
                vName = nm;

                // Copies only the first size bytes into a stream whose capacity is exactly size,
                // so GetBuffer in WriteFooter returns just the sheet's bytes, not the unused tail
                // of Write's larger growing buffer. Closing the writer also closes vMemStream; its
                // bytes are later read only through GetBuffer.
                vMemStream = new MemoryStream(size);
                BinaryWriter sh = new BinaryWriter(vMemStream);
                sh.Write(stream.GetBuffer(), 0, size);
                sh.Flush();
                sh.Close();

                vRange = rng;
            }

            internal long BofPosition
            {
                get { return vBofPosition; }
                set { vBofPosition = value; }
            }
            internal Rectangle Range
            {
                get { return vRange; }
                set { vRange = value; }
            }
        }

        /// <summary>
        /// Writes a hex string two characters per byte, for example "0908" writes 0x09 then 0x08;
        /// an odd-length string throws at its last character because Substring(i, 2) runs past the
        /// end.
        /// </summary>
        static internal void WriteRecord(BinaryWriter stream, string sd)
        {
            for (int i = 0; i < sd.Length; i += 2)
            {
                string ed = sd.Substring(i, 2);
                byte g = Convert.ToByte(ed, 16);
                stream.Write(g);
            }
        }

        static internal void WriteEmptyRecord(BinaryWriter stream, UInt16 id)
        {
            // Writes only a record header with length 0; the overload below takes a length, and
            // its caller must then write exactly that many payload bytes or every following record
            // is misread.
            stream.Write(id);
            stream.Write(Convert.ToUInt16(0));
        }

        static internal void WriteEmptyRecord(BinaryWriter stream, UInt16 id, UInt16 len)
        {
            stream.Write(id);
            stream.Write(len);
        }

        static internal void WriteUInt16Record(BinaryWriter stream, UInt16 id, UInt16 data)
        {
            stream.Write(id);
            // Each overload's length field is twice its word count: 2, 4, 6 or 8 bytes.
            stream.Write(Convert.ToUInt16(2));
            stream.Write(data);
        }

        static internal void WriteUInt16Record(BinaryWriter stream, UInt16 id, UInt16 data, UInt16 data2)
        {
            stream.Write(id);
            stream.Write(Convert.ToUInt16(4));
            stream.Write(data);
            stream.Write(data2);
        }

        static internal void WriteUInt16Record(BinaryWriter stream, UInt16 id, UInt16 data, UInt16 data2, UInt16 data3)
        {
            stream.Write(id);
            stream.Write(Convert.ToUInt16(6));
            stream.Write(data);
            stream.Write(data2);
            stream.Write(data3);
        }
        static internal void WriteUInt16Record(BinaryWriter stream, UInt16 id, UInt16 data, UInt16 data2, UInt16 data3, UInt16 data4)
        {
            stream.Write(id);
            stream.Write(Convert.ToUInt16(8));
            stream.Write(data);
            stream.Write(data2);
            stream.Write(data3);
            stream.Write(data4);
        }
        static internal void WriteUInt16Record(BinaryWriter stream, UInt16 id, UInt16[] data)
        {
            stream.Write(id);
            // The length is data.Length * 2, so Convert.ToUInt16 throws for arrays longer than
            // 32767 words.
            stream.Write(Convert.ToUInt16(data.Length * 2));
            for (int i = 0; i < data.Length; i++)
            {
                stream.Write(data[i]);
            }
        }

        static internal void WriteNameRecord(BinaryWriter stream, UInt16 id, string data)
        {
            // Convert.ToByte throws OverflowException for strings over 255 characters; the record
            // length is the one length byte plus the characters, so a 40-character string gives
            // 41.
            byte len = Convert.ToByte(data.Length);
            UInt16 rlen = Convert.ToUInt16(1 + len);
            stream.Write(id);
            stream.Write(rlen);
            stream.Write(len);
            stream.Write(vEncoder.GetBytes(data));
        }

        static internal void WriteColor(BinaryWriter stream, Color clr)
        {
            // Writes R, G, B and a zero fourth byte, four bytes in all.
            stream.Write(clr.R);
            stream.Write(clr.G);
            stream.Write(clr.B);
            stream.Write(Convert.ToByte(0));
        }

        static internal void WriteName(BinaryWriter stream, string nm)
        {
            // One-byte length prefix, so names over 255 characters throw; WriteName16BitLen below
            // writes a two-byte prefix instead.
            stream.Write(Convert.ToByte(nm.Length));
            stream.Write(vEncoder.GetBytes(nm));
        }

        static internal void WriteName16BitLen(BinaryWriter stream, string nm)
        {
            stream.Write(Convert.ToUInt16(nm.Length));
            stream.Write(vEncoder.GetBytes(nm));
        }

        static internal void WriteDimension(BinaryWriter stream, System.Drawing.Rectangle rct)
        {
            // A 10-byte payload: four UInt16 bounds plus the reserved word. Bottom and Right are
            // Top+Height and Left+Width, so a range at (0,0) that is 5 wide and 10 high writes 0,
            // 10, 0, 5. Negative or over-65535 values make Convert.ToUInt16 throw.
            UInt16 id = 0x0200, rlen = 0x000A;
            stream.Write(id);
            stream.Write(rlen);
            stream.Write(Convert.ToUInt16(rct.Top));
            stream.Write(Convert.ToUInt16(rct.Bottom));
            stream.Write(Convert.ToUInt16(rct.Left));
            stream.Write(Convert.ToUInt16(rct.Right));
            stream.Write(Convert.ToUInt16(0));    // reserved word
        }

        static internal void WriteAtPos(BinaryWriter stream, long pos, UInt16 data)
        {
            // Overwrites a value at an earlier position, then restores the stream position so
            // later writes continue at the end.
            long back = stream.BaseStream.Position;
            stream.BaseStream.Position = pos;
            stream.Write(data);
            stream.BaseStream.Position = back;
        }
        static internal void WriteAtPos(BinaryWriter stream, long pos, UInt32 data)
        {
            long back = stream.BaseStream.Position;
            stream.BaseStream.Position = pos;
            stream.Write(data);
            stream.BaseStream.Position = back;
        }

        /// <summary>
        /// These getters return null until WriteHeader creates the lists.
        /// </summary>
        internal ArrayList FontList
        {
            get { return vFontList; }
        }
        internal ArrayList XfList
        {
            get { return vXfList; }
        }
        internal ArrayList StyleList
        {
            get { return vStyleList; }
        }
        internal ArrayList FormatList
        {
            get { return vFormatList; }
        }

        internal void ExportBiffAddDefaults()
        {
            // Built-in format strings in a fixed order; the trailing null is the sentinel that
            // ends the numbering loop below.
            string[] formats = new string[]{
                "General",
                "0",
                "0.00",
                "#,##0",
                "#,##0.00",
                "($#,##0_);($#,##0)",
                "($#,##0_);[Red]($#,##0)",
                "($#,##0.00_);($#,##0.00)",
                "($#,##0.00_);[Red]($#,##0.00)",
                "0%",
                "0.00%",
                "0.00E+00",
                "# ?/?",
                "# ??/??",
                "m/d/yy",
                "d-mmm-yy",
                "d-mmm",
                "mmm-yy",
                "h:mm AM/PM",
                "h:mm:ss AM/PM",
                "h:mm",
                "h:mm:ss",
                "m/d/yy h:mm",
                "(#,##0_);(#,##0)",
                "(#,##0_);[Red](#,##0)",
                "(#,##0.00_);(#,##0.00)",
                "(#,##0.00_);[Red](#,##0.00)",
                "_(* #,##0_);_(* (#,##0);_(* \"-\"_);_(@_)",
                "_($* #,##0_);_($* (#,##0);_($* \"-\"_);_(@_)",
                "_(* #,##0.00_);_(* (#,##0.00);_(* \"-\"??_);_(@_)",
                "_($* #,##0.00_);_($* (#,##0.00);_($* \"-\"??_);_(@_)",
                "mm:ss",
                "[h]:mm:ss",
                "mm:ss.0",
                "##0.0E+0",
                "@",
                null
            };
            Font fn;
            ushort findex = 0;

            // Five default fonts at FontList positions 0 to 4; AddXF reuses any of them that
            // matches a cell font by name, size and style.
            fn = new Font("Arial", 10.0f, FontStyle.Regular);
            FontList.Add(fn);
            fn = new Font("Arial", 10.0f, FontStyle.Italic);
            FontList.Add(fn);
            fn = new Font("Arial", 10.0f, FontStyle.Bold);
            FontList.Add(fn);
            fn = new Font("Arial", 10.0f, FontStyle.Underline);
            FontList.Add(fn);
            fn = new Font("Arial", 10.0f, FontStyle.Bold | FontStyle.Italic);
            FontList.Add(fn);

            // Numbers the formats 0 to 22, then jumps from 23 to 37: "m/d/yy h:mm" gets 22 and
            // "(#,##0_);(#,##0)" gets 37, so the 36 formats end with "@" at 49. Only the first,
            // "General", is marked for saving.
            for (int i = 0; formats[i] != null; i++)
            {
                GridExportFormat fm = new GridExportFormat(formats[i], findex);
                fm.vSave = i == 0;
                FormatList.Add(fm);

                findex++;
                if (findex == 23) findex = 37;
            }

            GridExportBiffXF xf;
            xf = new GridExportBiffXF();
            // The first default XF uses font index 2. The 14 added next use 0, and the last
            // differs from them only by protection 0x0000, so the defaults fill XfList indexes 0
            // to 15 and AddXF's new entries start at 16.
            xf.vFontIndex = 2;
            xf.vFormatIndex = 0;
            xf.vProt = 0xFFF4;
            xf.vAlign = Convert.ToByte(32);
            xf.vAttrib = 0;
            xf.vBorder1 = 8384;
            xf.vBorder2 = 0;
            xf.vSave = true;
            XfList.Add(xf);

            for (int i = 1; i < 15; i++)
            {
                xf = new GridExportBiffXF();
                xf.vFontIndex = 0;
                xf.vFormatIndex = 0;
                xf.vProt = 0xFFF4;
                xf.vAlign = Convert.ToByte(32);
                xf.vAttrib = 0;
                xf.vBorder1 = 8384;
                xf.vBorder2 = 0;
                xf.vSave = true;
                XfList.Add(xf);
            }

            xf = new GridExportBiffXF();
            xf.vFontIndex = 0;
            xf.vFormatIndex = 0;
            xf.vProt = 0x0000;
            xf.vAlign = Convert.ToByte(32);
            xf.vAttrib = 0;
            xf.vBorder1 = 8384;
            xf.vBorder2 = 0;
            xf.vSave = true;
            XfList.Add(xf);

            GridExportBiffStyle gst = new GridExportBiffStyle();
            // One style with no name, so WriteFooter writes it in the short form.
            gst.vXfIndex = Convert.ToUInt16(0x8000);
            gst.vIdentifier = 0x00;
            gst.vLevel = 0xFF;
            gst.vName = null;
            StyleList.Add(gst);
        }

        /// <summary>
        /// GridExpXF.AddXF
        /// </summary>
        internal int AddXF(GridExportGridXF newXf)
        {
            // Returns an XfList index for a cell's font and format, reusing the first entry whose
            // pair matches and otherwise appending one. A null font or an empty format on newXf is
            // replaced in place by the grid's font or format string, or by "General" when the grid
            // has none.
            GridExportBiffXF xf = new GridExportBiffXF();
            xf.vFontIndex = 0xFFFF;
            if (newXf.vFont == null)
                newXf.vFont = vGrid.Font;
            for (int i = 0; i < vFontList.Count; i++)
            {
                Font tf = (Font)vFontList[i];
                Font of = newXf.vFont;
                if (tf.Name == of.Name &&
                    tf.Size == of.Size &&
                    tf.Style == of.Style)
                {
                    // Font indexes are the list position plus one, so a match with the bold
                    // default font at position 2 gives 3.
                    xf.vFontIndex = Convert.ToUInt16(i + 1);
                    break;
                }
            }
            if (xf.vFontIndex == 0xFFFF)
            {
                // ArrayList.Add returns the new item's position, so the first unseen font, placed
                // at position 5, gets index 6.
                int i = vFontList.Add(newXf.vFont);
                xf.vFontIndex = Convert.ToUInt16(i + 1);
            }

            xf.vFormatIndex = 0xFFFF;
            if (newXf.vFormat == null || newXf.vFormat.Length == 0)
            {
                newXf.vFormat = vGrid.FormatString;
                if (newXf.vFormat == null || newXf.vFormat.Length == 0)
                    newXf.vFormat = "General";
            }
            // Format strings must match exactly, and the stored vIndex is taken; a string not in
            // FormatList is not added and falls back to index 0.
            for (int i = 0; i < vFormatList.Count; i++)
            {
                if (((GridExportFormat)vFormatList[i]).vFormat == newXf.vFormat)
                {
                    xf.vFormatIndex = ((GridExportFormat)vFormatList[i]).vIndex;
                    break;
                }
            }
            if (xf.vFormatIndex == 0xFFFF)
                xf.vFormatIndex = 0x00;

            int fx = -1;
            // Only font and format index are compared, so an existing XF with the same pair is
            // shared whatever its protection, alignment or borders.
            for (int i = 0; i < vXfList.Count; i++)
            {
                GridExportBiffXF trxf = (GridExportBiffXF)vXfList[i];
                if (trxf.vFontIndex == xf.vFontIndex &&
                    trxf.vFormatIndex == xf.vFormatIndex)
                {
                    fx = i;
                    break;
                }
            }

            if (fx == -1)
            {
                // New XFs use protection 0xFFF5 where the defaults use 0xFFF4; a cell whose pair
                // equals a default's reuses that default unchanged.
                xf.vProt = 0xFFF5;
                xf.vAlign = Convert.ToByte(32);
                xf.vAttrib = 0;
                xf.vBorder1 = 8384;
                xf.vBorder2 = 0;
                xf.vSave = true;
                fx = vXfList.Add(xf);
            }

            return fx;
        }

        /// <summary>
        /// GridExportBiff.ConvertAlignment
        /// </summary>
        internal int ConvertAlignment(eContentAlign horz, eContentAlign vert)
        {
            // Packs horizontal alignment into bits 0 to 3 and vertical into bits 4 and up; for
            // example, horizontal Center (2) with vertical Far (2 << 4 = 32) gives 34. Vertical
            // Default and Near both leave those bits 0, and any value not listed leaves its part
            // 0.
            int rt = 0;
            switch (horz)
            {
                case eContentAlign.Default:
                    rt = 0;
                    break;
                case eContentAlign.Near:
                    rt = 1;
                    break;
                case eContentAlign.Center:
                    rt = 2;
                    break;
                case eContentAlign.Far:
                    rt = 3;
                    break;
            }
            switch (vert)
            {
                case eContentAlign.Default:
                    break;
                case eContentAlign.Near:
                    break;
                case eContentAlign.Center:
                    rt |= (1 << 4);
                    break;
                case eContentAlign.Far:
                    rt |= (2 << 4);
                    break;
            }

            return rt;
        }

        /// <summary>
        /// GridExportBiff.WriteHeader
        /// </summary>
        /// <param name="s">Write stream</param>
        public void WriteHeader(FileStream s)
        {
            // Must run before Write and WriteFooter: it creates the writer and the lists, then
            // calls ExportBiffAddDefaults, which needs those lists to exist.
            vGbStream = new BinaryWriter(s);

            vWkList = new ArrayList();
            vFontList = new ArrayList();
            vXfList = new ArrayList();
            vStyleList = new ArrayList();
            vFormatList = new ArrayList();

            // BOF
            WriteUInt16Record(vGbStream, 0x809, 0x500, 0x5, 0x96C, 0x7C9);

            // Nine words, so WriteUInt16Record gives this record a length of 18; the third and
            // fourth words are 240*40 = 9600 and 180*40 = 7200.
            UInt16[] gb = new UInt16[]{
				(UInt16)((short)0),
				(UInt16)((short)0),									  // TOP
				(UInt16)((short)(240 * 40)),						  // WIDTH
				(UInt16)((short)(180 * 40)),						  // HEIGHT
				(UInt16)((short)0x38),								  // OPTION
				(UInt16)((short)0),
				(UInt16)((short)0),
				(UInt16)((short)1),
				(UInt16)((short)250),
			};
            WriteUInt16Record(vGbStream, 0x3D, gb);
            ExportBiffAddDefaults();
        }

        /// <summary>
        /// GridExportBiff.Write
        /// </summary>
        /// <param name="name">Name of worksheet</param>
        /// <param name="range">Range of data to write</param>
        public void Write(string name, Rectangle range)
        {
            // Sheet records go to memory because the sheet's position in the file is known only
            // after WriteFooter has written the shared lists.
            MemoryStream msStream = new MemoryStream(32768 /* =1024*32 */);
            BinaryWriter gbStream = new BinaryWriter(msStream);

            ArrayList idx = new ArrayList();
            ArrayList rowIdx = new ArrayList();

            // Names must be non-empty and unique, by ordinal comparison, among sheets written so
            // far; the range must start at a non-negative row and column and be at most 256
            // columns wide and 65535 rows high.
            if (name == null || name.Length == 0)
                throw new ArgumentException("Name is empty");
            foreach (GridExportBIFFWk k in vWkList)
            {
                if (k.vName == name)
                    throw new ArgumentException("Name '" + name + "' always exists");
            }

            if (range.Top < 0 || range.Left < 0)
                throw new ArgumentOutOfRangeException();
            if (range.Width > 256 || range.Height > 65535)
                throw new ArgumentOutOfRangeException();

            // Every cell registers its XF before any record is written, so the XfList indexes
            // exist when the cell records refer to them. Cells are addressed as vGrid[column,
            // row].
            for (int y = range.Top; y < range.Bottom; y++)
            {
                for (int x = range.Left; x < range.Right; x++)
                {
                    vGrid[x, y].ExportBiffCreateXF(this);
                }
            }

            // Rows go out in blocks of 32: a height of 70 gives (69 / 32) + 1 = 3 blocks of 32, 32
            // and 6 rows. A height of 0 gives 1 block, because -1 / 32 truncates to 0, and its
            // loops stop at once.
            int allBlocks = (range.Height - 1) / 32 + 1;

            // BOF
            string fnt = "\"";
            string rtStr;
            // Unlike the workbook BOF in WriteHeader, the second word here is 0x10 rather than
            // 0x5.
            WriteUInt16Record(gbStream, 0x809, 0x0500, 0x10, 0x96C, 0x7C9);
            WriteUInt16Record(gbStream, 0x0D, 0x01);
            WriteUInt16Record(gbStream, 0x0C, 0x40);
            WriteUInt16Record(gbStream, 0x0F, 1);
            WriteUInt16Record(gbStream, 0x11, 0);
            WriteUInt16Record(gbStream, 0x5F, 1);
            WriteUInt16Record(gbStream, 0x80, 0, 0, 0, 0);
            WriteUInt16Record(gbStream, 0x225, 0, 0x110);
            WriteUInt16Record(gbStream, 0x8C, 0x31, 0x31);
            WriteUInt16Record(gbStream, 0x81, 0x04C1);
            WriteUInt16Record(gbStream, 0x2A, 0);
            WriteUInt16Record(gbStream, 0x2B, 0);
            WriteUInt16Record(gbStream, 0x82, 0x01);
            // Both strings go through WriteNameRecord, so each must stay within 255 characters and
            // be representable in code page 1252.
            rtStr = "&C&" + fnt + "Times New Roman,Standard" + fnt + "&12&A";
            WriteNameRecord(gbStream, 0x14, rtStr);
            rtStr = "&C&" + fnt + "Times New Roman,Standard" + fnt + "&12Seite &P";
            WriteNameRecord(gbStream, 0x15, rtStr);
            WriteUInt16Record(gbStream, 0x83, 0);
            WriteUInt16Record(gbStream, 0x84, 0);
            WriteUInt16Record(gbStream, 0x26, 0x3333, 0x3333, 0x3333, 0x3FE9);
            WriteUInt16Record(gbStream, 0x27, 0x3333, 0x3333, 0x3333, 0x3FE9);
            WriteUInt16Record(gbStream, 0x28, 0x2D83, 0x82D8, 0xD82D, 0x3FF0);
            WriteUInt16Record(gbStream, 0x29, 0x2D83, 0x82D8, 0xD82D, 0x3FF0);

            // The declared length of 34 matches what follows: eight UInt16 (16 bytes), two UInt64
            // (16 bytes) and one UInt16 (2 bytes).
            WriteEmptyRecord(gbStream, 0x0A1, 34);
            gbStream.Write(Convert.ToUInt16(9));
            gbStream.Write(Convert.ToUInt16(100));
            gbStream.Write(Convert.ToUInt16(1));
            gbStream.Write(Convert.ToUInt16(1));
            gbStream.Write(Convert.ToUInt16(1));
            gbStream.Write(Convert.ToUInt16(0x82));
            gbStream.Write(Convert.ToUInt16(300));
            gbStream.Write(Convert.ToUInt16(300));
            gbStream.Write((UInt64)0x3FE9333333333333);
            gbStream.Write((UInt64)0x3FE9333333333333);
            gbStream.Write(Convert.ToUInt16(1));

            WriteUInt16Record(gbStream, 0x55, 11);

            // Six words, 12 bytes; icXF 15 refers to the last default XF that
            // ExportBiffAddDefaults adds.
            WriteEmptyRecord(gbStream, 0x7D, 12);
            gbStream.Write(Convert.ToUInt16(0));			// wGRPF
            gbStream.Write(Convert.ToUInt16(0x0100));		// grbit
            gbStream.Write(Convert.ToUInt16(0xB93));        // miyRw
            gbStream.Write(Convert.ToUInt16(15));           // icXF
            gbStream.Write(Convert.ToUInt16(0));			// wFlags
            gbStream.Write(Convert.ToUInt16(0));			// reserved word (0)

            // Written from the whole range, including its exclusive Bottom and Right edges.
            WriteDimension(gbStream, range);

            for (int i = 0; i < allBlocks; i++)
            {
                // Within each block, the row records for all its rows come first, then the cells
                // of those same rows, row by row; the recorded positions are reset for every
                // block.
                rowIdx.Clear();
                idx.Clear();
                for (int n = (i * 32); n < (i * 32 + 32); n++)
                {
                    if (n >= range.Height) break;
                    // Relative row n maps to grid row n + range.Top, so n = 0 with Top 5 reads
                    // grid row 5.
                    GridRow r = vGrid.Rows[n + range.Top];
                    idx.Add(gbStream.BaseStream.Position);
                    r.ExportBiff(gbStream, this, range);
                }

                for (int n = (i * 32); n < (i * 32 + 32); n++)
                {
                    if (n >= range.Height) break;
                    rowIdx.Add(gbStream.BaseStream.Position);

                    //Export Cell                     
                    for (int m = range.Left; m < range.Right; m++)
                    {
                        vGrid[m, n + range.Top].ExportBiff(gbStream, this, range);
                    }
                }
            }

            // Window2
            WriteEmptyRecord(gbStream, 0x23E, 10);

            // Three words plus the 4-byte color give the declared 10 bytes.
            gbStream.Write(Convert.ToUInt16(0x0636));
            gbStream.Write(Convert.ToUInt16(0x00));
            gbStream.Write(Convert.ToUInt16(0x00));
            WriteColor(gbStream, System.Drawing.Color.Gray);

            // SELECTION
            WriteEmptyRecord(gbStream, 29, 15);
            // One byte, six UInt16 and two more bytes: 1 + 12 + 2 = 15, the declared length.
            gbStream.Write(Convert.ToByte(3));
            gbStream.Write(Convert.ToUInt16(0));
            gbStream.Write(Convert.ToUInt16(0));
            gbStream.Write(Convert.ToUInt16(0));
            gbStream.Write(Convert.ToUInt16(1));
            gbStream.Write(Convert.ToUInt16(0));
            gbStream.Write(Convert.ToUInt16(0));
            gbStream.Write(Convert.ToByte(0));
            gbStream.Write(Convert.ToByte(0));

            // EOF
            WriteEmptyRecord(gbStream, 0x0A);
            gbStream.Flush();

            // Close memory stream
            int vSize = (int)gbStream.BaseStream.Position;
            gbStream.Close();
            msStream.Close();

            GridExportBIFFWk exwk = new GridExportBIFFWk(name, range, msStream, vSize);

            vWkList.Add(exwk);
        }

        /// <summary>
        /// GridExportBiff.WriteFooter
        /// </summary>
        public void WriteFooter()
        {
            // Writes the shared lists, then the sheet entries and the buffered sheets, then closes
            // the writer and with it the caller's FileStream.
            UInt16 len;
            // FONTS
            foreach (Font fn in FontList)
            {
                // 14 fixed bytes, plus the one-byte name length, plus the name: "Arial" gives 14 +
                // 1 + 5 = 20.
                len = Convert.ToUInt16(14 + fn.Name.Length + 1);
                WriteEmptyRecord(vGbStream, 0x31, len);

                // Height in twentieths of a point: 10 pt gives 200.
                vGbStream.Write(Convert.ToUInt16(fn.SizeInPoints * 20));
                UInt16 flag = 0;
                if (fn.Italic) flag |= 0x02;
                if (fn.Underline) flag |= 0x04;
                if (fn.Strikeout) flag |= 0x08;
                vGbStream.Write(flag);
                vGbStream.Write(Convert.ToUInt16(0x7FFF));
                UInt16 bold = 0x190;
                // Weight is 700 for bold fonts and 0x190 (400) otherwise.
                if (fn.Bold) bold = 700;
                vGbStream.Write(bold);
                vGbStream.Write(Convert.ToUInt16(0));
                vGbStream.Write(Convert.ToByte(0));
                // This byte is 2 only for a font with no italic, underline or strikeout and normal
                // weight; otherwise it is 0.
                len = Convert.ToUInt16(flag == 0 && bold == 0x190 ? 2 : 0);
                vGbStream.Write(Convert.ToByte(len));
                vGbStream.Write(Convert.ToByte(0));
                vGbStream.Write(Convert.ToByte(0));
                WriteName(vGbStream, fn.Name);
            }

            // FORMATS
            UInt16 findex = 164;
            foreach (GridExportFormat fm in FormatList)
            {
                // Only formats marked vSave are written, and their vIndex is renumbered from 164
                // in list order; of the defaults, only "General" is marked, so it is written as
                // 164.
                if (!fm.vSave) continue;
                len = Convert.ToUInt16(2 + fm.vFormat.Length + 1);
                WriteEmptyRecord(vGbStream, 0x41E, len);
                fm.vIndex = findex;
                vGbStream.Write(fm.vIndex);
                WriteName(vGbStream, fm.vFormat);
                findex++;
            }

            // XFS
            foreach (GridExportBiffXF xf in XfList)
            {
                // XFs with vSave false are skipped; every XF created in this class sets it true.
                if (!xf.vSave) continue;
                WriteEmptyRecord(vGbStream, 0xE0, 16);
                vGbStream.Write(xf.vFontIndex);
                vGbStream.Write(xf.vFormatIndex);
                vGbStream.Write(xf.vProt);
                vGbStream.Write(xf.vAlign);
                vGbStream.Write(xf.vAttrib);
                vGbStream.Write(xf.vBorder1);
                vGbStream.Write(xf.vBorder2);
            }
            // STYLES
            foreach (GridExportBiffStyle gs in StyleList)
            {
                // Unnamed styles take the short form with identifier and level; named ones carry
                // the XF index and a length-prefixed name, 2 + 1 + name length bytes.
                if (gs.vName == null)
                {
                    WriteEmptyRecord(vGbStream, 0x293, 0x04);
                    vGbStream.Write(gs.vXfIndex);
                    vGbStream.Write(gs.vIdentifier);
                    vGbStream.Write(gs.vLevel);
                }
                else
                {
                    len = Convert.ToUInt16(2 + gs.vName.Length + 1);
                    WriteEmptyRecord(vGbStream, 0x293, len);
                    vGbStream.Write(gs.vXfIndex);
                    WriteName(vGbStream, gs.vName);
                }
            }

            // BOUNDSHEET
            int nl; UInt16 ex;
            foreach (GridExportBIFFWk k in vWkList)
            {
                nl = k.vName.Length;
                // A 4-byte offset, two flag bytes, a length byte and the name: a 6-character name
                // gives 13.
                ex = Convert.ToUInt16(2 * 3 + nl + 1);
                WriteEmptyRecord(vGbStream, 0x85, ex);
                // Remembers where the offset placeholder goes, since the sheet's start is unknown
                // until all entries and the EOF are written.
                k.BofPosition = vGbStream.BaseStream.Position;
                vGbStream.Write(Convert.ToUInt32(0x00));    // dummy value
                vGbStream.Write(Convert.ToByte(0x00));		// hidden flag
                vGbStream.Write(Convert.ToByte(0x00));
                vGbStream.Write(Convert.ToByte(nl));
                vGbStream.Write(vEncoder.GetBytes(k.vName));
            }

            // Ends the shared part; the sheet bodies follow it.
            WriteEmptyRecord(vGbStream, 0x0A);

            // WRITE BOF
            long np;
            foreach (GridExportBIFFWk k in vWkList)
            {
                // Each sheet starts at the current end. Its entry is patched with that position,
                // the stream returns to the end and the sheet bytes are appended; a shared part
                // ending at 1200 and a first sheet of 800 bytes give offsets 1200 and 2000. These
                // are the stream's own positions, so they equal file offsets when the stream
                // started at 0.
                np = vGbStream.BaseStream.Position;
                vGbStream.BaseStream.Position = k.vBofPosition;
                vGbStream.Write(Convert.ToUInt32(np));
                vGbStream.BaseStream.Position = np;
                vGbStream.Write(k.vMemStream.GetBuffer());
            }

            vWkList.Clear();

            vGbStream.Flush();
            vGbStream.Close();
        }
    }
}
