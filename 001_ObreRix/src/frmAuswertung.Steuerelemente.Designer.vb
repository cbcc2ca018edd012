Partial Class frmAuswertung
    Inherits System.Windows.Forms.Form

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBemerkungen As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CBJahr2 As System.Windows.Forms.CheckBox
    Friend WithEvents RBJahr As System.Windows.Forms.RadioButton
    Friend WithEvents RBMonat As System.Windows.Forms.RadioButton
    Friend WithEvents ComboDiaTyp As System.Windows.Forms.ComboBox
    Friend WithEvents CBLog As System.Windows.Forms.CheckBox
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColHeader1_Par As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColHeader3_SpalteNr As System.Windows.Forms.ColumnHeader
    Friend WithEvents GridGrafik As dalneVia.Grid
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeaderKAT As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderEinheit As System.Windows.Forms.ColumnHeader
    Friend WithEvents CBWerteAnzeigen As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents CBZebra As System.Windows.Forms.CheckBox
    Friend WithEvents CBLinieiM As System.Windows.Forms.CheckBox
    Friend WithEvents CBLinie85 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents TB85 As System.Windows.Forms.TextBox
    Friend WithEvents CB3D As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Chart2 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents CBNullWert As System.Windows.Forms.CheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents CBGM As System.Windows.Forms.CheckBox
    Friend WithEvents TrackBarZoom As System.Windows.Forms.TrackBar
    Friend WithEvents DTPTag As System.Windows.Forms.DateTimePicker
    Friend WithEvents RBTag As System.Windows.Forms.RadioButton
    Friend WithEvents cbGanzenTagTB As System.Windows.Forms.CheckBox
    Friend WithEvents SumMinMax As System.Windows.Forms.ColumnHeader

End Class
