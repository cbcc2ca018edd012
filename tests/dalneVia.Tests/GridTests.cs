using System;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
using dalneVia;
using Xunit;

// A Grid on a Form, filled and driven as 001's forms do it (run under Xvfb).
public class GridTests : IDisposable
{
	readonly Form form = new Form { Width = 500, Height = 300 };
	readonly Grid grid = new Grid { Dock = DockStyle.Fill };

	public GridTests()
	{
		form.Controls.Add(grid);
		grid.AddCols(4);
		grid.AddRows(40);
		grid.Rows[0].Fixed = true;
		for (int r = 1; r < 40; r++)
		{
			grid.Cells[0, r].Value = "R" + r;
			grid.Cells[1, r].Value = (40 - r) * 1.5;
		}
		form.Show();
		Application.DoEvents();
	}

	public void Dispose() { form.Close(); form.Dispose(); }

	static void Call(Control c, string name, EventArgs e)
	{
		c.GetType().GetMethod(name, BindingFlags.Instance | BindingFlags.NonPublic).Invoke(c, new object[] { e });
	}

	[Fact]
	public void AddRowsColsValuesAndText()
	{
		Assert.Equal(4, grid.Cols.Count);
		Assert.Equal(40, grid.Rows.Count);
		grid.Cells[2, 3].Value = 12.5;
		grid.Cells[2, 3].ForeColorCell = Color.Red;
		Assert.Equal(12.5, grid.Cells[2, 3].Value);
		Assert.Equal(12.5.ToString(), grid.Cells[2, 3].Text);
		Assert.Equal("", grid.Cells[3, 3].Text);
		Assert.Same(grid.Cols[2], grid.Cells[2, 3].Column);
		Assert.Equal(3, grid.Cells[2, 3].Row.Row);
	}

	[Fact]
	public void ClickOnCellRaisesCellClickWithColumnAndRow()
	{
		int col = -1, row = -1;
		grid.CellClick += (s, e) => { col = e.Column; row = e.Row; };
		int x = grid.Cols[0].Width + grid.Cols[1].Width / 2;
		int y = grid.Rows[0].Height + grid.Rows[1].Height + grid.Rows[2].Height / 2;
		var me = new MouseEventArgs(MouseButtons.Left, 1, x, y, 0);
		Call(grid, "OnMouseDown", me);
		System.Threading.Thread.Sleep(SystemInformation.DoubleClickTime + 50);
		Call(grid, "OnMouseUp", me);
		Assert.Equal(1, col);
		Assert.Equal(2, row);
		Assert.True(grid.Cells[1, 2].Selected);
	}

	[Fact]
	public void EditThroughControlEditInfo()
	{
		bool after = false;
		grid.CellAfterEdit += (s, e) => after = true;
		var box = new TextBox();
		grid.FocusCell = new Point(1, 4);
		grid.ControlEditInfo.Control = box;
		grid.ControlEditInfo.PropertyName = "Text";
		box.Dock = DockStyle.Fill;
		grid.BeginEdit();
		Assert.True(box.Parent.Visible);
		Assert.Equal(grid.Cells[1, 4].Text, box.Text);
		box.Text = "neu";
		grid.EndEdit();
		Assert.False(box.Parent.Visible);
		Assert.True(after);
		Assert.Equal("neu", grid.Cells[1, 4].Text);
	}

	// A click as the window system sends it, on another cell while an edit is open (MouseDown ends
	// the edit and takes the edit control away, as 001's forms do): the keyboard then goes to the grid.
	[Fact]
	public void ClickDuringAnEditGivesTheGridTheFocus()
	{
		var box = new TextBox { Dock = DockStyle.Fill };
		grid.MouseDown += (s, e) => { grid.EndEdit(); grid.ControlEditInfo.Control = null; };
		grid.FocusCell = new Point(1, 4);
		grid.ControlEditInfo.Control = box;
		grid.BeginEdit();
		Application.DoEvents();
		int x = grid.Cols[0].Width + grid.Cols[1].Width / 2, y = grid.Rows[0].Height + grid.Rows[1].Height / 2;
		var wndProc = typeof(Control).GetMethod("WndProc", BindingFlags.Instance | BindingFlags.NonPublic);
		foreach (int msg in new[] { 0x201, 0x202 }) // WM_LBUTTONDOWN, WM_LBUTTONUP
			wndProc.Invoke(grid, new object[] { Message.Create(grid.Handle, msg, (IntPtr)(msg == 0x201 ? 1 : 0), (IntPtr)((y << 16) | x)) });
		Application.DoEvents();
		Assert.True(grid.Focused);
	}

	// A letter typed in the grid goes to its KeyPress (001's parameter search), not to a button's mnemonic.
	[Fact]
	public void TypedLetterGoesToTheGridNotToAMnemonic()
	{
		bool clicked = false;
		var button = new Button { Text = "&Berichte", Dock = DockStyle.Top };
		button.Click += (s, e) => clicked = true;
		form.Controls.Add(button);
		grid.Focus();
		var m = Message.Create(grid.Handle, 0x102, (IntPtr)'b', IntPtr.Zero); // WM_CHAR
		Assert.False(grid.PreProcessMessage(ref m));
		Assert.False(clicked);
	}

	// With UseTabKey on, only Tab moves the focus cell: a letter whose key code shares Tab's bits (I) does not.
	[Fact]
	public void UseTabKeyMovesOnlyOnTab()
	{
		grid.UseTabKey = true;
		grid.FocusCell = new Point(1, 4);
		var m = Message.Create(grid.Handle, 0x100, (IntPtr)(int)Keys.I, IntPtr.Zero); // WM_KEYDOWN
		grid.PreProcessMessage(ref m);
		Assert.Equal(new Point(1, 4), grid.FocusCell);
		m = Message.Create(grid.Handle, 0x100, (IntPtr)(int)Keys.Tab, IntPtr.Zero);
		grid.PreProcessMessage(ref m);
		Assert.Equal(new Point(2, 4), grid.FocusCell);
	}

	// A named cell stays reachable by its name when another row comes or goes.
	[Fact]
	public void NamedCellOutlivesOtherRows()
	{
		grid.Cells[1, 5].Name = "Summe";
		grid.AddRows(1, 2, true);
		grid.Rows.RemoveAt(3);
		Assert.Same(grid.Cells[1, 5], grid["Summe"]);
	}

	// Each cross-reference entry of an exported PDF gives the byte offset of its object, and startxref that of the table.
	[Fact]
	public void PdfCrossReferencePointsAtTheObjects()
	{
		string path = System.IO.Path.GetTempFileName();
		using (var fs = new System.IO.FileStream(path, System.IO.FileMode.Create))
			new GridExportPDF(grid).Write(fs);
		string pdf = System.Text.Encoding.GetEncoding(28591).GetString(System.IO.File.ReadAllBytes(path));
		System.IO.File.Delete(path);
		int xref = int.Parse(pdf.Substring(pdf.LastIndexOf("startxref") + 9).Trim().Split('\n')[0]);
		Assert.StartsWith("xref", pdf.Substring(xref));
		string[] entries = pdf.Substring(xref).Split('\n');
		int count = int.Parse(entries[1].Split(' ')[1]);
		for (int n = 1; n < count; n++)
			Assert.StartsWith(n + " 0 obj", pdf.Substring(int.Parse(entries[2 + n].Substring(0, 10))));
	}

	// A loop over the selected rows, columns or cells inside another loop over the same collection sees each of them once;
	// with nothing selected a loop over the cells sees none.
	static int NestedPairs(System.Collections.IEnumerable sel)
	{
		int n = 0;
		foreach (object a in sel)
		{
			foreach (object b in sel) n++;
			if (n > 100) break;
		}
		return n;
	}

	[Fact]
	public void NestedLoopsOverTheSelection()
	{
		grid.Rows[2].Selected = true;
		grid.Rows[3].Selected = true;
		Assert.Equal(4, NestedPairs(grid.Selection.Rows));
		Assert.Equal(64, NestedPairs(grid.Selection.Cells));
		grid.Selection.Clear();
		Assert.Equal(0, NestedPairs(grid.Selection.Cells));
		grid.Cols[1].Selected = true;
		grid.Cols[2].Selected = true;
		Assert.Equal(4, NestedPairs(grid.Selection.Cols));
	}

	[Fact]
	public void SortByColumn()
	{
		grid.Cols[1].Sort(eSortDirection.Ascending);
		Assert.Equal(1.5, grid.Cells[1, 1].Value);
		Assert.Equal("R39", grid.Cells[0, 1].Text);
		Assert.Equal(39 * 1.5, grid.Cells[1, 39].Value);
	}

	[Fact]
	public void ScrollToRow()
	{
		grid.TopRow = grid.Rows[15];
		Application.DoEvents();
		Assert.Equal(15, grid.TopRow.Row);
	}
}
