<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreview
  Inherits System.Windows.Forms.Form

  'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Wird vom Windows Form-Designer benötigt.
  Private components As System.ComponentModel.IContainer

  'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
  'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
  'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPreview))
    Me.cmdPageFirst = New System.Windows.Forms.ToolStripButton
    Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
    Me.cmdEmail = New System.Windows.Forms.ToolStripButton
    Me.cmdPageLast = New System.Windows.Forms.ToolStripButton
    Me.cmdPageNext = New System.Windows.Forms.ToolStripButton
    Me.cmdPagePrev = New System.Windows.Forms.ToolStripButton
    Me.cmdPrint = New System.Windows.Forms.ToolStripButton
    Me.HScrollBar1 = New System.Windows.Forms.HScrollBar
    Me.mnuInfo = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuZoom_user = New System.Windows.Forms.ToolStripMenuItem
    Me.cmdSave = New System.Windows.Forms.ToolStripButton
    Me.cmdOpen = New System.Windows.Forms.ToolStripButton
    Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
    Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
    Me.cmdPdf = New System.Windows.Forms.ToolStripButton
    Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
    Me.cmbSeiten = New System.Windows.Forms.ToolStripComboBox
    Me.lblSeiten = New System.Windows.Forms.ToolStripLabel
    Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
    Me.cmbZoom = New System.Windows.Forms.ToolStripComboBox
    Me.randoben = New System.Windows.Forms.PictureBox
    Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem
    Me.randrechts = New System.Windows.Forms.PictureBox
    Me.randlinks = New System.Windows.Forms.PictureBox
    Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
    Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuFile_open = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuFile_print = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuFile_mailsend = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuFile_save = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuFile_clipboad = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
    Me.mnuFile_close = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuAnsicht = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuAnsichtErsteSeite = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuAnsichtVorherigeSeite = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuAnsichtNächsteSeite = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuAnsichtLetzteSeite = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuAnsichtVergrößern = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuAnsichtVerkleinern = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuZoom = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuZoom_25 = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuZoom_50 = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuZoom_75 = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuZoom_100 = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuZoom_125 = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuZoom_150 = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuZoom_200 = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuZoom_400 = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuZoom_800 = New System.Windows.Forms.ToolStripMenuItem
    Me.randunten = New System.Windows.Forms.PictureBox
    Me.VScrollBar1 = New System.Windows.Forms.VScrollBar
    Me.picV = New System.Windows.Forms.PictureBox
    Me.picH = New System.Windows.Forms.PictureBox
    Me.ToolStrip1.SuspendLayout()
    CType(Me.randoben, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.ContextMenuStrip1.SuspendLayout()
    CType(Me.randrechts, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.randlinks, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.MenuStrip1.SuspendLayout()
    CType(Me.randunten, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.picV, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.picH, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'cmdPageFirst
    '
    Me.cmdPageFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.cmdPageFirst.Image = CType(resources.GetObject("cmdPageFirst.Image"), System.Drawing.Image)
    Me.cmdPageFirst.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.cmdPageFirst.Name = "cmdPageFirst"
    Me.cmdPageFirst.Size = New System.Drawing.Size(23, 22)
    Me.cmdPageFirst.Text = "ToolStripButton5"
    '
    'ToolStripSeparator1
    '
    Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
    Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
    '
    'cmdEmail
    '
    Me.cmdEmail.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.cmdEmail.Image = CType(resources.GetObject("cmdEmail.Image"), System.Drawing.Image)
    Me.cmdEmail.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.cmdEmail.Name = "cmdEmail"
    Me.cmdEmail.Size = New System.Drawing.Size(23, 22)
    Me.cmdEmail.Text = "ToolStripButton4"
    '
    'cmdPageLast
    '
    Me.cmdPageLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.cmdPageLast.Image = CType(resources.GetObject("cmdPageLast.Image"), System.Drawing.Image)
    Me.cmdPageLast.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.cmdPageLast.Name = "cmdPageLast"
    Me.cmdPageLast.Size = New System.Drawing.Size(23, 22)
    Me.cmdPageLast.Text = "ToolStripButton8"
    '
    'cmdPageNext
    '
    Me.cmdPageNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.cmdPageNext.Image = CType(resources.GetObject("cmdPageNext.Image"), System.Drawing.Image)
    Me.cmdPageNext.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.cmdPageNext.Name = "cmdPageNext"
    Me.cmdPageNext.Size = New System.Drawing.Size(23, 22)
    Me.cmdPageNext.Text = "ToolStripButton7"
    '
    'cmdPagePrev
    '
    Me.cmdPagePrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.cmdPagePrev.Image = CType(resources.GetObject("cmdPagePrev.Image"), System.Drawing.Image)
    Me.cmdPagePrev.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.cmdPagePrev.Name = "cmdPagePrev"
    Me.cmdPagePrev.Size = New System.Drawing.Size(23, 22)
    Me.cmdPagePrev.Text = "ToolStripButton6"
    '
    'cmdPrint
    '
    Me.cmdPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
    Me.cmdPrint.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.cmdPrint.Name = "cmdPrint"
    Me.cmdPrint.Size = New System.Drawing.Size(23, 22)
    Me.cmdPrint.Text = "ToolStripButton3"
    '
    'HScrollBar1
    '
    Me.HScrollBar1.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.HScrollBar1.LargeChange = 2
    Me.HScrollBar1.Location = New System.Drawing.Point(0, 644)
    Me.HScrollBar1.Maximum = 1
    Me.HScrollBar1.Name = "HScrollBar1"
    Me.HScrollBar1.Size = New System.Drawing.Size(686, 17)
    Me.HScrollBar1.TabIndex = 14
    '
    'mnuInfo
    '
    Me.mnuInfo.Name = "mnuInfo"
    Me.mnuInfo.Size = New System.Drawing.Size(40, 20)
    Me.mnuInfo.Text = "Info"
    '
    'mnuZoom_user
    '
    Me.mnuZoom_user.Name = "mnuZoom_user"
    Me.mnuZoom_user.Size = New System.Drawing.Size(105, 22)
    Me.mnuZoom_user.Text = "100"
    '
    'cmdSave
    '
    Me.cmdSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
    Me.cmdSave.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.cmdSave.Name = "cmdSave"
    Me.cmdSave.Size = New System.Drawing.Size(23, 22)
    Me.cmdSave.Text = "ToolStripButton2"
    '
    'cmdOpen
    '
    Me.cmdOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.cmdOpen.Image = CType(resources.GetObject("cmdOpen.Image"), System.Drawing.Image)
    Me.cmdOpen.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.cmdOpen.Name = "cmdOpen"
    Me.cmdOpen.Size = New System.Drawing.Size(23, 22)
    Me.cmdOpen.Text = "ToolStripButton1"
    '
    'ToolStrip1
    '
    Me.ToolStrip1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.ToolStrip1.AutoSize = False
    Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
    Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdOpen, Me.cmdSave, Me.cmdPrint, Me.cmdEmail, Me.ToolStripSeparator1, Me.cmdPageFirst, Me.cmdPagePrev, Me.cmdPageNext, Me.cmdPageLast, Me.ToolStripSeparator2, Me.cmdPdf, Me.ToolStripSeparator4, Me.cmbSeiten, Me.lblSeiten, Me.ToolStripSeparator3, Me.cmbZoom})
    Me.ToolStrip1.Location = New System.Drawing.Point(0, 25)
    Me.ToolStrip1.Name = "ToolStrip1"
    Me.ToolStrip1.Size = New System.Drawing.Size(686, 25)
    Me.ToolStrip1.TabIndex = 15
    Me.ToolStrip1.Text = "ToolStrip1"
    '
    'ToolStripSeparator2
    '
    Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
    Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
    '
    'cmdPdf
    '
    Me.cmdPdf.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.cmdPdf.Image = CType(resources.GetObject("cmdPdf.Image"), System.Drawing.Image)
    Me.cmdPdf.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.cmdPdf.Name = "cmdPdf"
    Me.cmdPdf.Size = New System.Drawing.Size(23, 22)
    Me.cmdPdf.Text = "ToolStripButton9"
    '
    'ToolStripSeparator4
    '
    Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
    Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
    '
    'cmbSeiten
    '
    Me.cmbSeiten.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbSeiten.Name = "cmbSeiten"
    Me.cmbSeiten.Size = New System.Drawing.Size(75, 25)
    '
    'lblSeiten
    '
    Me.lblSeiten.Name = "lblSeiten"
    Me.lblSeiten.Size = New System.Drawing.Size(57, 22)
    Me.lblSeiten.Text = " von 1000"
    '
    'ToolStripSeparator3
    '
    Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
    Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
    '
    'cmbZoom
    '
    Me.cmbZoom.MaxLength = 5
    Me.cmbZoom.Name = "cmbZoom"
    Me.cmbZoom.Size = New System.Drawing.Size(75, 25)
    '
    'randoben
    '
    Me.randoben.Location = New System.Drawing.Point(212, 49)
    Me.randoben.Name = "randoben"
    Me.randoben.Size = New System.Drawing.Size(20, 21)
    Me.randoben.TabIndex = 20
    Me.randoben.TabStop = False
    Me.randoben.Visible = False
    '
    'ContextMenuStrip1
    '
    Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.ToolStripMenuItem8, Me.ToolStripMenuItem9, Me.ToolStripMenuItem10, Me.ToolStripMenuItem11, Me.ToolStripMenuItem12})
    Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
    Me.ContextMenuStrip1.Size = New System.Drawing.Size(106, 224)
    Me.ContextMenuStrip1.Text = "Zoom"
    '
    'ToolStripMenuItem3
    '
    Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
    Me.ToolStripMenuItem3.Size = New System.Drawing.Size(105, 22)
    Me.ToolStripMenuItem3.Text = "25 %"
    '
    'ToolStripMenuItem4
    '
    Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
    Me.ToolStripMenuItem4.Size = New System.Drawing.Size(105, 22)
    Me.ToolStripMenuItem4.Text = "50 %"
    '
    'ToolStripMenuItem5
    '
    Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
    Me.ToolStripMenuItem5.Size = New System.Drawing.Size(105, 22)
    Me.ToolStripMenuItem5.Text = "75 %"
    '
    'ToolStripMenuItem6
    '
    Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
    Me.ToolStripMenuItem6.Size = New System.Drawing.Size(105, 22)
    Me.ToolStripMenuItem6.Text = "100 %"
    '
    'ToolStripMenuItem7
    '
    Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
    Me.ToolStripMenuItem7.Size = New System.Drawing.Size(105, 22)
    Me.ToolStripMenuItem7.Text = "125 %"
    '
    'ToolStripMenuItem8
    '
    Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
    Me.ToolStripMenuItem8.Size = New System.Drawing.Size(105, 22)
    Me.ToolStripMenuItem8.Text = "150 %"
    '
    'ToolStripMenuItem9
    '
    Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
    Me.ToolStripMenuItem9.Size = New System.Drawing.Size(105, 22)
    Me.ToolStripMenuItem9.Text = "200 %"
    '
    'ToolStripMenuItem10
    '
    Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
    Me.ToolStripMenuItem10.Size = New System.Drawing.Size(105, 22)
    Me.ToolStripMenuItem10.Text = "400 %"
    '
    'ToolStripMenuItem11
    '
    Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
    Me.ToolStripMenuItem11.Size = New System.Drawing.Size(105, 22)
    Me.ToolStripMenuItem11.Text = "800 %"
    '
    'ToolStripMenuItem12
    '
    Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
    Me.ToolStripMenuItem12.Size = New System.Drawing.Size(105, 22)
    Me.ToolStripMenuItem12.Text = "100"
    Me.ToolStripMenuItem12.Visible = False
    '
    'randrechts
    '
    Me.randrechts.Location = New System.Drawing.Point(408, 109)
    Me.randrechts.Name = "randrechts"
    Me.randrechts.Size = New System.Drawing.Size(20, 21)
    Me.randrechts.TabIndex = 19
    Me.randrechts.TabStop = False
    Me.randrechts.Visible = False
    '
    'randlinks
    '
    Me.randlinks.Location = New System.Drawing.Point(60, 109)
    Me.randlinks.Name = "randlinks"
    Me.randlinks.Size = New System.Drawing.Size(20, 21)
    Me.randlinks.TabIndex = 18
    Me.randlinks.TabStop = False
    Me.randlinks.Visible = False
    '
    'MenuStrip1
    '
    Me.MenuStrip1.AutoSize = False
    Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuAnsicht, Me.mnuZoom, Me.mnuInfo})
    Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
    Me.MenuStrip1.Name = "MenuStrip1"
    Me.MenuStrip1.Size = New System.Drawing.Size(686, 24)
    Me.MenuStrip1.TabIndex = 13
    Me.MenuStrip1.Text = "MenuStrip1"
    '
    'mnuFile
    '
    Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile_open, Me.mnuFile_print, Me.mnuFile_mailsend, Me.mnuFile_save, Me.mnuFile_clipboad, Me.ToolStripMenuItem1, Me.mnuFile_close})
    Me.mnuFile.Name = "mnuFile"
    Me.mnuFile.Size = New System.Drawing.Size(46, 20)
    Me.mnuFile.Text = "Datei"
    '
    'mnuFile_open
    '
    Me.mnuFile_open.Image = CType(resources.GetObject("mnuFile_open.Image"), System.Drawing.Image)
    Me.mnuFile_open.Name = "mnuFile_open"
    Me.mnuFile_open.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
    Me.mnuFile_open.Size = New System.Drawing.Size(208, 22)
    Me.mnuFile_open.Text = "Bericht &öffnen..."
    '
    'mnuFile_print
    '
    Me.mnuFile_print.Image = CType(resources.GetObject("mnuFile_print.Image"), System.Drawing.Image)
    Me.mnuFile_print.Name = "mnuFile_print"
    Me.mnuFile_print.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
    Me.mnuFile_print.Size = New System.Drawing.Size(208, 22)
    Me.mnuFile_print.Text = "Drucken..."
    '
    'mnuFile_mailsend
    '
    Me.mnuFile_mailsend.Image = CType(resources.GetObject("mnuFile_mailsend.Image"), System.Drawing.Image)
    Me.mnuFile_mailsend.Name = "mnuFile_mailsend"
    Me.mnuFile_mailsend.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
    Me.mnuFile_mailsend.Size = New System.Drawing.Size(208, 22)
    Me.mnuFile_mailsend.Text = "Mail senden"
    '
    'mnuFile_save
    '
    Me.mnuFile_save.Image = CType(resources.GetObject("mnuFile_save.Image"), System.Drawing.Image)
    Me.mnuFile_save.Name = "mnuFile_save"
    Me.mnuFile_save.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
    Me.mnuFile_save.Size = New System.Drawing.Size(208, 22)
    Me.mnuFile_save.Text = "Speichern unter..."
    '
    'mnuFile_clipboad
    '
    Me.mnuFile_clipboad.Image = CType(resources.GetObject("mnuFile_clipboad.Image"), System.Drawing.Image)
    Me.mnuFile_clipboad.Name = "mnuFile_clipboad"
    Me.mnuFile_clipboad.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
    Me.mnuFile_clipboad.Size = New System.Drawing.Size(208, 22)
    Me.mnuFile_clipboad.Text = "Zwichenablage"
    '
    'ToolStripMenuItem1
    '
    Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
    Me.ToolStripMenuItem1.Size = New System.Drawing.Size(205, 6)
    '
    'mnuFile_close
    '
    Me.mnuFile_close.Name = "mnuFile_close"
    Me.mnuFile_close.Size = New System.Drawing.Size(208, 22)
    Me.mnuFile_close.Text = "Schließen"
    '
    'mnuAnsicht
    '
    Me.mnuAnsicht.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAnsichtErsteSeite, Me.mnuAnsichtVorherigeSeite, Me.mnuAnsichtNächsteSeite, Me.mnuAnsichtLetzteSeite, Me.mnuAnsichtVergrößern, Me.mnuAnsichtVerkleinern})
    Me.mnuAnsicht.Name = "mnuAnsicht"
    Me.mnuAnsicht.Size = New System.Drawing.Size(59, 20)
    Me.mnuAnsicht.Text = "Ansicht"
    '
    'mnuAnsichtErsteSeite
    '
    Me.mnuAnsichtErsteSeite.Name = "mnuAnsichtErsteSeite"
    Me.mnuAnsichtErsteSeite.ShortcutKeys = System.Windows.Forms.Keys.F2
    Me.mnuAnsichtErsteSeite.Size = New System.Drawing.Size(217, 22)
    Me.mnuAnsichtErsteSeite.Text = "Erste Seite"
    '
    'mnuAnsichtVorherigeSeite
    '
    Me.mnuAnsichtVorherigeSeite.Name = "mnuAnsichtVorherigeSeite"
    Me.mnuAnsichtVorherigeSeite.ShortcutKeys = System.Windows.Forms.Keys.F3
    Me.mnuAnsichtVorherigeSeite.Size = New System.Drawing.Size(217, 22)
    Me.mnuAnsichtVorherigeSeite.Text = "Seite zurück"
    '
    'mnuAnsichtNächsteSeite
    '
    Me.mnuAnsichtNächsteSeite.Name = "mnuAnsichtNächsteSeite"
    Me.mnuAnsichtNächsteSeite.ShortcutKeys = System.Windows.Forms.Keys.F4
    Me.mnuAnsichtNächsteSeite.Size = New System.Drawing.Size(217, 22)
    Me.mnuAnsichtNächsteSeite.Text = "nächste Seite"
    '
    'mnuAnsichtLetzteSeite
    '
    Me.mnuAnsichtLetzteSeite.Name = "mnuAnsichtLetzteSeite"
    Me.mnuAnsichtLetzteSeite.ShortcutKeys = System.Windows.Forms.Keys.F5
    Me.mnuAnsichtLetzteSeite.Size = New System.Drawing.Size(217, 22)
    Me.mnuAnsichtLetzteSeite.Text = "letzte Seite"
    '
    'mnuAnsichtVergrößern
    '
    Me.mnuAnsichtVergrößern.Name = "mnuAnsichtVergrößern"
    Me.mnuAnsichtVergrößern.ShortcutKeys = CType((((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.RButton) _
                Or System.Windows.Forms.Keys.ShiftKey) Or System.Windows.Forms.Keys.Space), System.Windows.Forms.Keys)
    Me.mnuAnsichtVergrößern.Size = New System.Drawing.Size(217, 22)
    Me.mnuAnsichtVergrößern.Text = "Ansicht vergößern"
    '
    'mnuAnsichtVerkleinern
    '
    Me.mnuAnsichtVerkleinern.Name = "mnuAnsichtVerkleinern"
    Me.mnuAnsichtVerkleinern.ShortcutKeys = CType((((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.LButton) _
                Or System.Windows.Forms.Keys.ShiftKey) Or System.Windows.Forms.Keys.Space), System.Windows.Forms.Keys)
    Me.mnuAnsichtVerkleinern.Size = New System.Drawing.Size(217, 22)
    Me.mnuAnsichtVerkleinern.Text = "Ansicht verkleinern"
    '
    'mnuZoom
    '
    Me.mnuZoom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuZoom_25, Me.mnuZoom_50, Me.mnuZoom_75, Me.mnuZoom_100, Me.mnuZoom_125, Me.mnuZoom_150, Me.mnuZoom_200, Me.mnuZoom_400, Me.mnuZoom_800, Me.mnuZoom_user})
    Me.mnuZoom.Name = "mnuZoom"
    Me.mnuZoom.Size = New System.Drawing.Size(51, 20)
    Me.mnuZoom.Text = "Zoom"
    '
    'mnuZoom_25
    '
    Me.mnuZoom_25.Name = "mnuZoom_25"
    Me.mnuZoom_25.Size = New System.Drawing.Size(105, 22)
    Me.mnuZoom_25.Text = "25 %"
    '
    'mnuZoom_50
    '
    Me.mnuZoom_50.Name = "mnuZoom_50"
    Me.mnuZoom_50.Size = New System.Drawing.Size(105, 22)
    Me.mnuZoom_50.Text = "50 %"
    '
    'mnuZoom_75
    '
    Me.mnuZoom_75.Name = "mnuZoom_75"
    Me.mnuZoom_75.Size = New System.Drawing.Size(105, 22)
    Me.mnuZoom_75.Text = "75 %"
    '
    'mnuZoom_100
    '
    Me.mnuZoom_100.Checked = True
    Me.mnuZoom_100.CheckState = System.Windows.Forms.CheckState.Checked
    Me.mnuZoom_100.Name = "mnuZoom_100"
    Me.mnuZoom_100.Size = New System.Drawing.Size(105, 22)
    Me.mnuZoom_100.Text = "100 %"
    '
    'mnuZoom_125
    '
    Me.mnuZoom_125.Name = "mnuZoom_125"
    Me.mnuZoom_125.Size = New System.Drawing.Size(105, 22)
    Me.mnuZoom_125.Text = "125 %"
    '
    'mnuZoom_150
    '
    Me.mnuZoom_150.Name = "mnuZoom_150"
    Me.mnuZoom_150.Size = New System.Drawing.Size(105, 22)
    Me.mnuZoom_150.Text = "150 %"
    '
    'mnuZoom_200
    '
    Me.mnuZoom_200.Name = "mnuZoom_200"
    Me.mnuZoom_200.Size = New System.Drawing.Size(105, 22)
    Me.mnuZoom_200.Text = "200 %"
    '
    'mnuZoom_400
    '
    Me.mnuZoom_400.Name = "mnuZoom_400"
    Me.mnuZoom_400.Size = New System.Drawing.Size(105, 22)
    Me.mnuZoom_400.Text = "400 %"
    '
    'mnuZoom_800
    '
    Me.mnuZoom_800.Name = "mnuZoom_800"
    Me.mnuZoom_800.Size = New System.Drawing.Size(105, 22)
    Me.mnuZoom_800.Text = "800 %"
    '
    'randunten
    '
    Me.randunten.Location = New System.Drawing.Point(187, 400)
    Me.randunten.Name = "randunten"
    Me.randunten.Size = New System.Drawing.Size(20, 21)
    Me.randunten.TabIndex = 21
    Me.randunten.TabStop = False
    Me.randunten.Visible = False
    '
    'VScrollBar1
    '
    Me.VScrollBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.VScrollBar1.LargeChange = 2
    Me.VScrollBar1.Location = New System.Drawing.Point(669, 49)
    Me.VScrollBar1.Maximum = 1
    Me.VScrollBar1.Name = "VScrollBar1"
    Me.VScrollBar1.Size = New System.Drawing.Size(17, 595)
    Me.VScrollBar1.TabIndex = 16
    '
    'picV
    '
    Me.picV.BackColor = System.Drawing.Color.White
    Me.picV.Location = New System.Drawing.Point(123, 76)
    Me.picV.Name = "picV"
    Me.picV.Size = New System.Drawing.Size(348, 354)
    Me.picV.TabIndex = 12
    Me.picV.TabStop = False
    Me.picV.WaitOnLoad = True
    '
    'picH
    '
    Me.picH.BackColor = System.Drawing.Color.Silver
    Me.picH.Location = New System.Drawing.Point(67, 43)
    Me.picH.Margin = New System.Windows.Forms.Padding(0)
    Me.picH.Name = "picH"
    Me.picH.Size = New System.Drawing.Size(348, 354)
    Me.picH.TabIndex = 17
    Me.picH.TabStop = False
    Me.picH.WaitOnLoad = True
    '
    'frmPreview
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(686, 661)
    Me.Controls.Add(Me.HScrollBar1)
    Me.Controls.Add(Me.ToolStrip1)
    Me.Controls.Add(Me.MenuStrip1)
    Me.Controls.Add(Me.VScrollBar1)
    Me.Controls.Add(Me.randoben)
    Me.Controls.Add(Me.randrechts)
    Me.Controls.Add(Me.randlinks)
    Me.Controls.Add(Me.randunten)
    Me.Controls.Add(Me.picV)
    Me.Controls.Add(Me.picH)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MinimumSize = New System.Drawing.Size(470, 550)
    Me.Name = "frmPreview"
    Me.Text = "frmPreview"
    Me.ToolStrip1.ResumeLayout(False)
    Me.ToolStrip1.PerformLayout()
    CType(Me.randoben, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ContextMenuStrip1.ResumeLayout(False)
    CType(Me.randrechts, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.randlinks, System.ComponentModel.ISupportInitialize).EndInit()
    Me.MenuStrip1.ResumeLayout(False)
    Me.MenuStrip1.PerformLayout()
    CType(Me.randunten, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.picV, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.picH, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents cmdPageFirst As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents cmdEmail As System.Windows.Forms.ToolStripButton
  Friend WithEvents cmdPageLast As System.Windows.Forms.ToolStripButton
  Friend WithEvents cmdPageNext As System.Windows.Forms.ToolStripButton
  Friend WithEvents cmdPagePrev As System.Windows.Forms.ToolStripButton
  Friend WithEvents cmdPrint As System.Windows.Forms.ToolStripButton
  Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
  Friend WithEvents mnuInfo As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuZoom_user As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents cmdSave As System.Windows.Forms.ToolStripButton
  Friend WithEvents cmdOpen As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
  Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents cmdPdf As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents cmbSeiten As System.Windows.Forms.ToolStripComboBox
  Friend WithEvents lblSeiten As System.Windows.Forms.ToolStripLabel
  Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents cmbZoom As System.Windows.Forms.ToolStripComboBox
  Friend WithEvents randoben As System.Windows.Forms.PictureBox
  Friend WithEvents randrechts As System.Windows.Forms.PictureBox
  Friend WithEvents randlinks As System.Windows.Forms.PictureBox
  Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
  Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuFile_open As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuFile_print As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuFile_mailsend As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuFile_save As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuFile_clipboad As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents mnuFile_close As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuAnsicht As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuAnsichtErsteSeite As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuAnsichtVorherigeSeite As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuAnsichtNächsteSeite As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuAnsichtLetzteSeite As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuAnsichtVergrößern As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuAnsichtVerkleinern As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuZoom As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuZoom_25 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuZoom_50 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuZoom_75 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuZoom_100 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuZoom_125 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuZoom_150 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuZoom_200 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuZoom_400 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuZoom_800 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents randunten As System.Windows.Forms.PictureBox
  Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
  Friend WithEvents picV As System.Windows.Forms.PictureBox
  Friend WithEvents picH As System.Windows.Forms.PictureBox
  Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
End Class
