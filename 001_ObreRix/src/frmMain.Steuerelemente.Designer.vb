Imports System.Windows.Forms

Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents cbDemoTyp As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents cbMainAnlage As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btDemoStart As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbSprachAuswahl As System.Windows.Forms.ComboBox
    Friend WithEvents lbBrandZ1 As System.Windows.Forms.Label
    Friend WithEvents lbBrandZ2 As System.Windows.Forms.Label
    Friend WithEvents pbBrandLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lbBrandZ3 As System.Windows.Forms.Label
    Friend WithEvents PanelBrand As System.Windows.Forms.Panel
    Friend WithEvents lbBrandZ4 As System.Windows.Forms.Label
    Friend WithEvents TimerInfo As System.Windows.Forms.Timer
    Friend WithEvents pnStartMenu As System.Windows.Forms.Panel
    Friend WithEvents LLDatenbankService As System.Windows.Forms.LinkLabel
    Friend WithEvents LLizenzierung As System.Windows.Forms.LinkLabel
    Friend WithEvents LLOptionen As System.Windows.Forms.LinkLabel
    Friend WithEvents LLPflegenummer As System.Windows.Forms.LinkLabel
    Friend WithEvents LLWeitereBerichte As System.Windows.Forms.LinkLabel
    Friend WithEvents btMenu_Auswertung As System.Windows.Forms.Button
    Friend WithEvents LLJahresbericht As System.Windows.Forms.LinkLabel
    Friend WithEvents btMenu_Extras As System.Windows.Forms.Button
    Friend WithEvents LLMonatsbericht As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btDALTETECService As System.Windows.Forms.Button
    Friend WithEvents txBetriebstagebuchTyp As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbBTBVersionAufMainSeite As System.Windows.Forms.Label
    Friend WithEvents lbLaufzeitAufMainSeite As System.Windows.Forms.Label
    Friend WithEvents PBinfoLeer As System.Windows.Forms.PictureBox
    Friend WithEvents PBinfoVoll As System.Windows.Forms.PictureBox
    Friend WithEvents btMenu_Einstellungen As System.Windows.Forms.Button
    Friend WithEvents LLTagesbericht As System.Windows.Forms.LinkLabel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btMenu_Berichte As System.Windows.Forms.Button
    Friend WithEvents btMenu_Beenden As System.Windows.Forms.Button
    Friend WithEvents btMenu_Drucken As System.Windows.Forms.Button
    Friend WithEvents btMenu_Hilfe As System.Windows.Forms.Button
End Class
