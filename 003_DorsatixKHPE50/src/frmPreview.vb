Imports System.Drawing.Printing

Partial Friend Class frmPreview
  ''' <summary>
  ''' Win32 calls used by BasisForm_Resize to read the window style, write it back without the
  ''' caption bits, and make Windows redraw the frame so the change shows at once.
  ''' </summary>
  Private Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hWnd As Integer, ByVal nIndex As Integer) As Integer
  Private Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal hWnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
  Private Declare Function DrawMenuBar Lib "user32" (ByVal hWnd As Integer) As Integer
  '
  ' untere Konstanten werden noch zum Verbergen des Formrandes benötigt.
  '
  Private Const GWL_STYLE As Short = -16
  ''' <summary>
  ''' GWL_STYLE is the GetWindowLong index of the window style, and WS_CAPTION the style mask for
  ''' the title bar with its border.
  ''' </summary>
  Private Const WS_CAPTION As Integer = &HC00000

  '
  '
  Public Event OpenReport(ByVal Filename As String)
  ''' <summary>
  ''' OpenReport carries the file name chosen in cmdOpen_Click, MailClick comes from the mail button
  ''' and menu item, and Prints passes on the progress count raised by cPrintFile.
  ''' </summary>
  Public Event MailClick()
  Public Event Prints(ByVal Prints As Integer)
  Public Event PdfCreated()

  '
  Private WithEvents mvarcPrintFile As cPrintFile
  '
  Private mvarKhrRead As cKhrRead
  '
  Private mvarStructure As cStructure
  ''' <summary>
  ''' mvarStructure, mvarKhrFile and mvarPrintDocument come from SetStructure and mvarVar from
  ''' SetVar; the Load handler dereferences all of them, so a form loaded before those calls stops
  ''' with a NullReferenceException.
  ''' </summary>
  Private mvarKhrFile As cKhrFile
  Private mvarVar As cFileCollection
  '
  Private mvarConAbstandOben As Integer = 65
  '
  Private mvarPaperBeforeZoomX As Single
  ''' <summary>
  ''' Width and height in pixels of the page fitted into the scroll area at zoom 1, written by
  ''' GetPaperBeforeZoom; both the zoom factor and the zoomed picture size are derived from them.
  ''' </summary>
  Private mvarPaperBeforeZoomY As Single
  '
  '
  Private mvarPrintDocument As cPrintDocument
  '
  '
  Private mvarReportLoadedAndOk As Boolean = False
  '
  Private mvarRefresh As Boolean = False
  '
  Private mvarSperreIsOn As Boolean = True
  '
  Private mvarZoomfaktor As Single
  ''' <summary>
  ''' Zoom step position: 0 to 9 follow the ten cmbZoom entries, 10 marks a custom percentage; the
  ''' multiplier itself lives in mvarZoomfaktor.
  ''' </summary>
  Private mvarZoomfaktorIndex As Integer
  '
  Private mvarBolPrieviewIs1To1 As Boolean
  '
  Private mvarStopPaint As Boolean
  '
  Private mvarDesktopPixelProMMY As Single
  '
  Private mvarCursorRes101 As Object
  ''' <summary>
  ''' Cursor objects built from the cur101 and cur102 resources the first time DrawMouseCursor runs
  ''' in FormModi, then reused for every later call.
  ''' </summary>
  Private mvarCursorRes102 As Object
  Private mvarCursor101 As System.Windows.Forms.Cursor
  Private mvarCursor102 As System.Windows.Forms.Cursor
  '
  Public Sub frmPreview_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
    ' Runs once after SetStructure and SetVar: it opens the report through a new cKhrRead, lays
    ' out the window, and then either draws the first page and enables the commands or, when
    ' opening fails, hides the page and margin boxes and disables the commands.
    ' mvarReportLoadedAndOk becomes True only after the first draw, so the resize handlers do
    ' nothing until then, and mvarRefresh is set last so the draws made here do not force a full
    ' repaint.
    Dim reportCorrect As Boolean
    '
    ' PreloadImage
    '
    Icon = My.Resources.khpe
    '
    mvarKhrFile.SeiteAktuell = 1
    '
    ' Opaciz
    '
    Opacity = mvarStructure.T_FormPreviewStructur.Opacity
    '
    mvarKhrRead = New cKhrRead(mvarPrintDocument, mvarKhrFile, mvarStructure.T_LogigStructure.ErrorFile)
    ' The reader receives the collection before OpenReportToRead, whose result decides which of
    ' the two branches below runs.
    mvarKhrRead.SetVar(mvarVar)
    reportCorrect = mvarKhrRead.OpenReportToRead
    ' SetFormLoad runs whether or not the report opened, so the window is always placed, titled
    ' and given its zoom list; it also resets mvarReportLoadedAndOk to False.
    SetFormLoad()
    If reportCorrect = True Then
      If mvarStructure.T_FormPreviewStructur.FormModi = True Then
        ' In FormModi the same context menu is attached to the page and all four margin boxes, so
        ' a right click anywhere on the page shows the zoom entries of ToolStripMenuItem3 to 12.
        picV.ContextMenuStrip = ContextMenuStrip1
        randlinks.ContextMenuStrip = ContextMenuStrip1
        randoben.ContextMenuStrip = ContextMenuStrip1
        randrechts.ContextMenuStrip = ContextMenuStrip1
        randunten.ContextMenuStrip = ContextMenuStrip1
      End If
      SetFormMenüEnableDisable(True)
      ' cmdSave disable?
      cmdSave.Enabled = mvarStructure.T_LogigStructure.FileIsTemp
      '
      ' Seitenzahlen einfügen
      cmbSeiten.Items.Clear()
      Dim i As Integer
      ' One entry per page with texts "1" to Seitenzahl, so combo index i always stands for page i
      ' + 1; with Seitenzahl 0 the list stays empty and selecting index 0 below throws
      ' ArgumentOutOfRangeException.
      For i = 1 To mvarKhrFile.Seitenzahl
        cmbSeiten.Items.Add(i.ToString)
      Next i
      ' This raises cmbSeiten_SelectedIndexChanged, which returns at once because mvarSperreIsOn
      ' stays True until the Shown event.
      cmbSeiten.SelectedIndex = 0

      '
      ' Preview Zeichnn
      '
      If mvarStructure.T_FormPreviewStructur.EinsToEins = True And mvarStructure.T_FormPreviewStructur.FormFirstZoom = False Then
        DrawPreviewEinstoEins()
      Else
        DrawPreviewZoom(1, 1)
      End If
      '
      mvarReportLoadedAndOk = True
      ' Called directly because the Resize events raised while the window was laid out returned
      ' early with mvarReportLoadedAndOk still False; this applies the borderless style now.
      BasisForm_Resize(sender, e)
      picV.Enabled = True
      picV.Visible = True
      picH.Visible = True
      '
    Else
      ' Nothing can be shown, so the page, its black box and the margin boxes are hidden and the
      ' report commands disabled, while open and close stay usable.
      picV.Visible = False
      picH.Visible = False
      '
      randlinks.Visible = False
      randoben.Visible = False
      randrechts.Visible = False
      randunten.Visible = False
      SetFormMenüEnableDisable(False)
      '
    End If
    mvarRefresh = True
  End Sub
  '
  Private Sub SetFormLoad()
    ' Restores the saved rectangle, in which Right and Bottom hold width and height as FormClosed
    ' stores them. Sizes are raised to MinimumSize and any Left or Top below 1 becomes 0; for
    ' example a saved (-8, 20, 300, 200) against a minimum of 640 by 480 gives Left 0, Top 20,
    ' size 640 by 480.
    Dim r As API.RECT = cFormSetPos.GetPos
    If r.Right < Me.MinimumSize.Width Then
      r.Right = Me.MinimumSize.Width
    End If
    If r.Bottom < Me.MinimumSize.Height Then
      r.Bottom = Me.MinimumSize.Height
    End If
    If r.Left < 1 Then
      r.Left = 0
    End If
    If r.Top < 1 Then
      r.Top = 0
    End If
    Left = r.Left
    Top = r.Top
    Width = r.Right
    Height = r.Bottom
    WindowState = cFormSetPos.GetWindowsState
    '
    ' Pic-Zstände
    '
    mvarReportLoadedAndOk = False
    ' The desktop's vertical pixels per millimetre are cached here because GetZoomfaktor, called
    ' at the end of this method, needs them to size the zoomed page.
    Dim dt As New cDesktop
    mvarDesktopPixelProMMY = dt.PixelProMM_Y
    dt = Nothing
    ' PrintStructur
    '
    '
    With mvarStructure
      Text = .T_FormPreviewStructur.Name
      ' Temporary report files keep the configured title; any other file gets its file name
      ' appended in square brackets.
      If mvarKhrFile.FileIsTemp = False Then
        Text = Text + " [" + cFile.ExtractFile(mvarKhrFile.FileName) + "]"
      End If
      BackColor = ColorTranslator.FromOle(.T_FormPreviewStructur.Color1)
      mnuFile_print.Visible = .T_FormPreviewStructur.ButtonPrintMenü
      cmdPrint.Visible = .T_FormPreviewStructur.ButtonPrint
      mnuFile_open.Visible = .T_FormPreviewStructur.ButtonFileOpen
      cmdOpen.Visible = .T_FormPreviewStructur.ButtonFileOpen
      mnuFile_save.Visible = .T_FormPreviewStructur.ButtonFileSave
      cmdSave.Visible = .T_FormPreviewStructur.ButtonFileSave
      mnuFile_clipboad.Visible = .T_FormPreviewStructur.ButtonClipboard
      mnuFile_mailsend.Visible = .T_FormPreviewStructur.ButtonEmail
      cmdEmail.Visible = .T_FormPreviewStructur.ButtonEmail
      mnuInfo.Visible = .T_FormPreviewStructur.ButtonInfo
      Icon = mvarStructure.T_FormPreviewStructur.Icon
    End With
    ToolStrip1.Width = Width
    ToolStrip1.Top = MenuStrip1.Height
    '
    ' Pics
    '
    randlinks.BackColor = picV.BackColor
    randrechts.BackColor = picV.BackColor
    randoben.BackColor = picV.BackColor
    randunten.BackColor = picV.BackColor
    '
    picH.BackColor = Color.Black
    '
    DrawLanguage()
    '
    cmbZoom.Items.Clear()
    ' The entries are in ascending order, which the step up and step down handlers rely on.
    ' GetZoomfaktor maps 25 to 150 to indexes 0 to 5 and 200, 400, 800 to 7, 8, 9; 175 has no Case
    ' of its own, so it takes the custom path and gets index 10.
    cmbZoom.Items.Add("25 %")
    cmbZoom.Items.Add("50 %")
    cmbZoom.Items.Add("75 %")
    cmbZoom.Items.Add("100 %")
    cmbZoom.Items.Add("125 %")
    cmbZoom.Items.Add("150 %")
    cmbZoom.Items.Add("175 %")
    cmbZoom.Items.Add("200 %")
    cmbZoom.Items.Add("400 %")
    cmbZoom.Items.Add("800 %")
    mnuZoom_user.Visible = False
    ' Val reads the leading number of the configured entry, so "100 %" gives 100 and a factor for
    ' s = 1. Setting SelectedIndex next raises cmbZoom_SelectedIndexChanged, which only records
    ' the index because the report is not yet marked as loaded.
    GetZoomfaktor(CInt(Val(cmbZoom.Items.Item(mvarStructure.T_FormPreviewStructur.ZoomIndex).ToString)))
    cmbZoom.SelectedIndex = mvarStructure.T_FormPreviewStructur.ZoomIndex
    mvarZoomfaktorIndex = mvarStructure.T_FormPreviewStructur.ZoomIndex
    picV.BackColor = Color.White
  End Sub
  '
  Private Sub SetFormMenüEnableDisable(ByVal Value As Boolean)
    cmdEmail.Enabled = Value
    cmdPageFirst.Enabled = Value
    cmdPageLast.Enabled = Value
    cmdPageNext.Enabled = Value
    cmdPagePrev.Enabled = Value
    cmdPdf.Enabled = Value
    cmdPrint.Enabled = Value
    '
    mnuAnsicht.Enabled = Value
    mnuZoom.Enabled = Value
    mnuFile_mailsend.Enabled = Value
    mnuFile_print.Enabled = Value
    mnuFile_save.Enabled = Value
    If Value = False Then
      picV.Visible = False
      picH.Visible = False
      cmdSave.Enabled = False
      picV.Enabled = False
    End If
  End Sub
  '
  Private Sub DrawLanguage()
    Select Case mvarStructure.T_FormPreviewStructur.Language
      Case 0
        lblSeiten.Text = " von "
        ' Dateimenu
        mnuFile.Text = "&Datei"
        mnuFile_open.Text = "Bericht öffnen..."
        mnuFile_print.Text = "Drucken..."
        mnuFile_mailsend.Text = "Mail senden..."
        mnuFile_save.Text = "Speichern unter..."
        mnuFile_close.Text = "Schließen"
        mnuFile_clipboad.Text = "Zwischenablage"
        ' Ansicht
        mnuAnsicht.Text = "&Ansicht"
        mnuAnsichtErsteSeite.Text = "Erste Seite"
        mnuAnsichtVorherigeSeite.Text = "Vorherige Seite"
        mnuAnsichtNächsteSeite.Text = "Nächste Seite"
        mnuAnsichtLetzteSeite.Text = "Letzte Seite"
        mnuAnsichtVergrößern.Text = "Vergrößern"
        mnuAnsichtVerkleinern.Text = "Verkleinern"
        mnuZoom.Text = "&Zoom"
        cmdPdf.ToolTipText = "PDF-Datei erstellen"
      Case 1
        lblSeiten.Text = " of "
        ' Dateimenu
        mnuFile.Text = "&File"
        mnuFile_open.Text = "Open report..."
        mnuFile_print.Text = "Print..."
        mnuFile_mailsend.Text = "Send email..."
        mnuFile_save.Text = "Save as..."
        mnuFile_close.Text = "Close"
        mnuFile_clipboad.Text = "Clipboard"
        ' Ansicht
        mnuAnsicht.Text = "&View"
        mnuAnsichtErsteSeite.Text = "First page"
        mnuAnsichtVorherigeSeite.Text = "Previous page"
        mnuAnsichtNächsteSeite.Text = "Next page"
        mnuAnsichtLetzteSeite.Text = "Last page"
        mnuAnsichtVergrößern.Text = "Extend"
        mnuAnsichtVerkleinern.Text = "Smaller"
        cmdPdf.ToolTipText = "Create PDF-File"
    End Select
    cmdEmail.ToolTipText = mnuFile_mailsend.Text
    cmdOpen.ToolTipText = mnuFile_open.Text
    cmdPrint.ToolTipText = mnuFile_print.Text
    cmdSave.ToolTipText = mnuFile_save.Text
    cmdPageFirst.ToolTipText = mnuAnsichtErsteSeite.Text
    cmdPageLast.ToolTipText = mnuAnsichtLetzteSeite.Text
    cmdPageNext.ToolTipText = mnuAnsichtNächsteSeite.Text
    cmdPagePrev.ToolTipText = mnuAnsichtVorherigeSeite.Text
  End Sub
  '
  Private Event Resize(ByVal sender As Object, ByVal e As EventArgs)
  '
  Private Sub BasisForm_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize
    '
    ' Set Preview
    '
    If Not mvarReportLoadedAndOk Then
      Exit Sub
    End If
    '
    If mvarStructure.T_FormPreviewStructur.ShowBorder = False Then
      ' Borderless mode is applied on every resize: MinimumSize drops to zero, the menu and tool
      ' bars are hidden, and the WS_CAPTION bits are cleared from the window style; DrawMenuBar
      ' makes Windows redraw the frame so the title bar disappears at once.
      MinimumSize = New System.Drawing.Size(0, 0)
      '
      MenuStrip1.Visible = False
      mnuZoom.Visible = False
      mnuInfo.Visible = False
      mnuAnsicht.Visible = False
      ToolStrip1.Visible = False
      Dim l As Integer
      l = GetWindowLong(Me.Handle.ToInt32, GWL_STYLE)
      l = l And Not WS_CAPTION
      SetWindowLong(Me.Handle.ToInt32, GWL_STYLE, l)
      DrawMenuBar(Me.Handle.ToInt32)
    End If
    ' Raises the form's own Private Resize event declared above, passing on the original sender
    ' and arguments.
    RaiseEvent Resize(sender, e)

  End Sub
  '
  Private Sub frmPreview_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

    If mvarSperreIsOn Then
      Exit Sub
    End If
    ' Esc closes the form, F2 to F5 go to the first, previous, next and last page; each page key
    ' acts only while its toolbar button is enabled, so the limits set in picV_Paint also bind the
    ' keyboard.
    If e.KeyCode = Keys.Escape Then
      Me.Close()
    ElseIf e.KeyCode = Keys.F2 Then
      If cmdPageFirst.Enabled Then
        cmdPageFirst_Click(Nothing, Nothing)
      End If
    ElseIf e.KeyCode = Keys.F3 Then
      If cmdPagePrev.Enabled Then
        cmdPagePrev_Click(Nothing, Nothing)
      End If
    ElseIf e.KeyCode = Keys.F4 Then
      If cmdPageNext.Enabled Then
        cmdPageNext_Click(Nothing, Nothing)
      End If
    ElseIf e.KeyCode = Keys.F5 Then
      If cmdPageLast.Enabled Then
        cmdPageLast_Click(Nothing, Nothing)
      End If
    End If
  End Sub

  ''' <summary>
  ''' In the fitted view a resize refits the whole page; in the zoomed view the picture keeps its
  ''' size and only the scroll ranges are recomputed by DrawPreviewZoomResize.
  ''' </summary>
  Private Sub frmPreview_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
    If Not mvarReportLoadedAndOk Then
      Exit Sub
    End If
    If mvarBolPrieviewIs1To1 Then
      DrawPreviewEinstoEins()
    Else
      Dim lngAlteMaxBaroffset As Single = VScrollBar1.Value
      DrawPreviewZoomResize()
    End If
  End Sub
  '
  Private Sub frmPreview_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseWheel
    If mvarSperreIsOn Then
      Exit Sub
    End If

    Try
      ' The scroll value moves against the wheel delta, so one notch down (delta -120) adds 120;
      ' the checks after it pull the value back to Maximum - LargeChange or to 0. A value outside
      ' the bar's range makes the assignment throw, and the empty Catch then skips this wheel
      ' step.
      VScrollBar1.Value += e.Delta * (-1)
      If e.Delta < 0 Then
        ' hoch
        If (VScrollBar1.Value + e.Delta * (-1)) > (VScrollBar1.Maximum - VScrollBar1.LargeChange) Then
          VScrollBar1.Value = (VScrollBar1.Maximum - VScrollBar1.LargeChange)
        End If
      Else
        If (VScrollBar1.Value + e.Delta * (-1)) < 0 Then
          VScrollBar1.Value = 0
        End If
      End If
      ' Same rule as VScrollBar1_Scroll: picV.Top = 65 - scroll value, so value 0 leaves the page
      ' top 65 pixels below the form top.
      picV.Top = mvarConAbstandOben - VScrollBar1.Value
    Catch ex As Exception

    End Try

  End Sub
  '
  Private Sub mnuFile_close_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFile_close.Click
    Me.Close()
  End Sub
  Private Sub mnuInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuInfo.Click
    Dim frm As New frmInfo
    frm.Show(Me)
  End Sub
  '
  Private Sub mnuZoom_25_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuZoom_25.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    ' Each fixed zoom item works alike: GetZoomfaktor clears and sets the check marks and computes
    ' the factor, then DrawPreviewZoom(1, 1) redraws with the page anchored at its top-left
    ' corner.
    GetZoomfaktor(25)
    mnuZoom_25.Checked = True
    DrawPreviewZoom(1, 1)
  End Sub
  '
  Private Sub mnuZoom_50_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuZoom_50.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    GetZoomfaktor(50)
    mnuZoom_50.Checked = True
    DrawPreviewZoom(1, 1)
  End Sub
  '
  Private Sub mnuZoom_75_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuZoom_75.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    GetZoomfaktor(75)
    mnuZoom_75.Checked = True
    DrawPreviewZoom(1, 1)
  End Sub
  '
  Private Sub mnuZoom_100_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuZoom_100.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    GetZoomfaktor(100)
    mnuZoom_100.Checked = True
    DrawPreviewZoom(1, 1)
  End Sub
  '
  Private Sub mnuZoom_125_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuZoom_125.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    GetZoomfaktor(125)
    mnuZoom_125.Checked = True
    DrawPreviewZoom(1, 1)
  End Sub
  '
  Private Sub mnuZoom_150_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuZoom_150.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    GetZoomfaktor(150)
    mnuZoom_150.Checked = True
    DrawPreviewZoom(1, 1)
  End Sub
  '
  Private Sub mnuZoom_200_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuZoom_200.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    GetZoomfaktor(200)
    mnuZoom_200.Checked = True
    DrawPreviewZoom(1, 1)
  End Sub
  '
  Private Sub mnuZoom_400_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuZoom_400.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    GetZoomfaktor(400)
    mnuZoom_400.Checked = True
    DrawPreviewZoom(1, 1)
  End Sub
  '
  Private Sub mnuZoom_800_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuZoom_800.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    GetZoomfaktor(800)
    mnuZoom_800.Checked = True
    DrawPreviewZoom(1, 1)
  End Sub
  '
  Private Sub mnuZoom_user_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuZoom_user.Click
    Dim u As String
    If mvarSperreIsOn Then
      Exit Sub
    End If
    ' The custom item's caption is the last custom value GetZoomfaktor wrote, such as "130 %", so
    ' removing the percent sign and trimming gives 130 back.
    u = mnuZoom_user.Text
    u = Trim(Replace(u, "%", ""))
    GetZoomfaktor(CInt(u))
    DrawPreviewZoom(1, 1)
    '
  End Sub
  '
  Public Sub cmbZoom_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cmbZoom.KeyDown
    Dim u As String
    If mvarSperreIsOn Then
      Exit Sub
    End If
    If e.KeyCode = Keys.Enter Then
      ' Val returns a number for any text: "150 %" gives 150, and "abc" gives 0, which
      ' GetZoomfaktor raises to 25. Focus then moves to the vertical bar so the wheel scrolls the
      ' page.
      u = Val(cmbZoom.Text).ToString
      If Not IsNumeric(u) Then
        Exit Sub
      Else
        GetZoomfaktor(CInt(u))
        DrawPreviewZoom(1, 1)
        VScrollBar1.Focus()
      End If
    End If
  End Sub
  '

  Private Sub cmbZoom_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbZoom.SelectedIndexChanged
    '
    Dim u As String
    If Trim(cmbZoom.Text) = "" Then
      Exit Sub
    End If
    u = Val(cmbZoom.Text).ToString
    If Not IsNumeric(u) Then
      Exit Sub
    End If
    ' The index is stored before the loaded check, so the choice made during SetFormLoad is kept;
    ' computing and drawing wait until a report is loaded.
    mvarZoomfaktorIndex = cmbZoom.SelectedIndex
    If Not mvarReportLoadedAndOk Then
      Exit Sub
    End If
    GetZoomfaktor(CInt(u))
    DrawPreviewZoom(1, 1)
    VScrollBar1.Focus()
  End Sub
  Private Sub VScrollBar1_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles VScrollBar1.MouseWheel
    Dim i As Integer = 1
    i = e.Delta
  End Sub
  Private Sub VScrollBar1_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles VScrollBar1.Scroll
    If mvarSperreIsOn Then
      Exit Sub
    End If
    ' Scrolling moves the picture box itself, not its contents: at value 0 the page top sits 65
    ' pixels below the form top and rises one pixel per unit, and the margin boxes follow through
    ' DrawRand.
    picV.Top = mvarConAbstandOben - VScrollBar1.Value
    DrawRand()
  End Sub
  '
  Private Sub VScrollBar1_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles VScrollBar1.ValueChanged
    Dim i As Integer = 1
    i = VScrollBar1.Value
  End Sub
  '
  Private Sub HScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
    ' Wertzuweisungen sind riskant.... immer
    ' Set Preview
    On Error Resume Next
    If mvarSperreIsOn Then
      Exit Sub
    End If
    ' Horizontal counterpart with a 20-pixel left gap: picV.Left = 20 - value, the same rule
    ' DrawPreviewZoom uses when it sets HScrollBar1.Value.
    picV.Left = 0 - HScrollBar1.Value + 20
    DrawRand()
  End Sub

  ''' <summary>
  ''' Keeps the references for the Load handler and for later drawing and printing;
  ''' mnuFile_print_Click may later reassign mvarPrintDocument from the print dialog.
  ''' </summary>
  Public Sub SetStructure(ByRef s As cStructure, ByRef KhrFile As cKhrFile, ByRef pd As cPrintDocument)
    mvarStructure = s
    mvarKhrFile = KhrFile
    '
    ' Druck -Document
    mvarPrintDocument = pd
  End Sub
  '
  Public Sub SetVar(ByRef var As cFileCollection)
    ' The collection is passed to the cKhrRead created in the Load handler before the report is
    ' opened.
    mvarVar = var
  End Sub
  '
  Private Function GetZoomfaktor(ByVal value As Integer) As Single
    ' Clears every check mark in both zoom menus first; the Case below then checks the matching
    ' item in the main menu and in the context menu, so the two always agree.
    ResetZoom()
    '
    Dim s As Single
    Select Case value
      Case 25
        s = 0.25
        mvarZoomfaktorIndex = 0
        mnuZoom_25.Checked = True
        ToolStripMenuItem3.Checked = True
      Case 50
        s = 0.5
        mvarZoomfaktorIndex = 1
        mnuZoom_50.Checked = True
        ToolStripMenuItem4.Checked = True
      Case 75
        s = 0.75
        mvarZoomfaktorIndex = 2
        mnuZoom_75.Checked = True
        ToolStripMenuItem5.Checked = True
      Case 100
        s = 1
        mvarZoomfaktorIndex = 3
        mnuZoom_100.Checked = True
        ToolStripMenuItem6.Checked = True
      Case 125
        s = 1.25
        mvarZoomfaktorIndex = 4
        mnuZoom_125.Checked = True
        ToolStripMenuItem7.Checked = True
      Case 150
        s = 1.5
        mvarZoomfaktorIndex = 5
        mnuZoom_150.Checked = True
        ToolStripMenuItem8.Checked = True
      Case 200
        s = 2
        mvarZoomfaktorIndex = 7
        mnuZoom_200.Checked = True
        ToolStripMenuItem9.Checked = True
      Case 400
        s = 4
        mvarZoomfaktorIndex = 8
        mnuZoom_400.Checked = True
        ToolStripMenuItem10.Checked = True
      Case 800
        s = 8
        mvarZoomfaktorIndex = 9
        mnuZoom_800.Checked = True
        ToolStripMenuItem11.Checked = True
      Case Else
        '
        ' ----------------------------------------------------------------------------
        ' Wert kein Schritt - Zoom nach gewünschter größe zeichnen
        '
        If value > 800 Then value = 800
        ' Any other value is clamped to 25..800 and shown as the custom entry in both menus with
        ' index 10; for example 130 gives s = 1.3 and the caption "130 %", and 5000 becomes 800
        ' with s = 8.
        If value <= 25 Then value = 25
        '
        mnuZoom_user.Checked = True
        mnuZoom_user.Text = value.ToString + " %"
        mnuZoom_user.Visible = True
        ToolStripMenuItem12.Checked = True
        ToolStripMenuItem12.Text = value.ToString + " %"
        ToolStripMenuItem12.Visible = True
        s = value / 100
        mvarZoomfaktorIndex = 10
    End Select
    cmbZoom.Text = value.ToString
    '
    GetPaperBeforeZoom()
    ' The factor is the page height in desktop pixels at s divided by the fitted height, so
    ' DrawPreviewZoom's mvarPaperBeforeZoomY * mvarZoomfaktor gives that pixel height back
    ' whatever the window size, as long as the bars keep their size between the calls. Example:
    ' PaperYzmm 2000, 4 pixels per mm, s 0.5 and fitted height 500 give 200 * 4 * 0.5 / 500 = 0.8,
    ' and 500 * 0.8 = 400 pixels.
    mvarZoomfaktor = (mvarKhrFile.PaperYzmm / 10) * mvarDesktopPixelProMMY * s / mvarPaperBeforeZoomY
    Return mvarZoomfaktor
  End Function
  '
  Private Function GetPaperWidthResize() As Single
    '
    ' Wirkliche PaperWidth holen
    '
    Dim picHeight As Integer = VScrollBar1.Height
    ' The usable area is the vertical bar's height by the horizontal bar's width minus the
    ' vertical bar's width. If the area is relatively narrower than the paper, the full width is
    ' returned, otherwise the width the full height gives; for a 600-pixel-high area and a paper
    ' ratio of 0.7 that is 420. DrawMouseCursor compares this width with the shown page width.
    Dim picWidth As Integer = HScrollBar1.Width - VScrollBar1.Width
    '
    Dim x, y As Integer
    '
    Dim ratio_is As Single = picWidth / picHeight
    Dim ratio_should As Single = mvarKhrFile.PaperXzmm / mvarKhrFile.PaperYzmm
    If ratio_is < ratio_should Then
      x = picWidth
    Else
      y = picHeight
      x = CInt(picHeight * ratio_should)
    End If
    '
    Return x
  End Function
  '
  Private Sub GetPaperBeforeZoom()
    '
    ' Wirkliche PaperWidth holen
    '
    Dim x As Single = mvarConAbstandOben
    ' Fits the paper into the area left after 65 pixels at the top and one vertical-bar width at
    ' the left. Example: picWidth 800, picHeight 600 and a 17-pixel bar give 783 by 535, ratio
    ' about 1.46; a paper ratio of 0.7 is smaller, so the height is 535 and the width 535 * 0.7 =
    ' 374.5.
    Dim startX As Single = VScrollBar1.Width
    Dim picHeight As Integer = VScrollBar1.Height
    Dim picWidth As Integer = HScrollBar1.Width - VScrollBar1.Width
    '
    Dim PaperBeforeZoomWidth, PaperBeforeZoomHeight As Single
    '
    Dim ratio_is As Single = (picWidth - startX) / (picHeight - x)
    Dim ratio_should As Single = mvarKhrFile.PaperXzmm / mvarKhrFile.PaperYzmm
    If ratio_is < ratio_should Then
      PaperBeforeZoomWidth = picWidth - startX
      PaperBeforeZoomHeight = PaperBeforeZoomWidth / ratio_should
      x = (picHeight - PaperBeforeZoomHeight) / 2
    Else
      PaperBeforeZoomHeight = picHeight - x
      PaperBeforeZoomWidth = PaperBeforeZoomHeight * ratio_should
      startX = (picWidth - PaperBeforeZoomWidth) / 2
    End If
    mvarPaperBeforeZoomX = PaperBeforeZoomWidth
    mvarPaperBeforeZoomY = PaperBeforeZoomHeight
  End Sub
  '
  Private Sub ResetZoom()
    ' Called only from GetZoomfaktor, so that exactly one zoom item ends up checked in each menu;
    ' the context menu's items are treated as ToolStripMenuItem one by one.
    Dim m As ToolStripMenuItem
    Dim obj As Object
    '
    For Each m In mnuZoom.DropDownItems
      m.Checked = False
    Next
    For Each obj In ContextMenuStrip1.Items
      m = obj
      m.Checked = False
    Next
  End Sub
  '
  Private Sub DrawPreviewZoom(ByRef X As Single, ByRef Y As Single)
    ' X and Y are a point on the page at zoom 1; the zoomed picture is placed so that this point
    ' lands in the middle of the visible area, and callers pass (1, 1) to start at the top-left
    ' corner. The previous image is disposed first, and the page itself is drawn later by
    ' picV_Paint.
    If Not (picV.Image Is Nothing) Then
      picV.BackColor = Color.White
      picV.Image.Dispose()
      picV.Image = Nothing
    End If
    ' Collect Pixel Values
    Dim picHeight As Integer = VScrollBar1.Height
    Dim picWidth As Integer = HScrollBar1.Width - VScrollBar1.Width
    '
    GetPaperBeforeZoom()
    '
    ' Draw Preview
    Dim ImageHeight, ImageX, ImageY, ImageWidth As Integer
    '
    ImageHeight = CInt(mvarPaperBeforeZoomY * mvarZoomfaktor)
    ImageWidth = CInt(mvarPaperBeforeZoomX * mvarZoomfaktor)
    '
    Dim YForV, XForH, YForHmax, XForHmax As Single
    '
    ' Retten für Center...
    '
    YForV = Y * mvarZoomfaktor
    XForH = X * mvarZoomfaktor
    '
    If ImageHeight + mvarConAbstandOben * 2 >= picHeight Then
      ImageY = CInt(YForV - CSng(picHeight / 2))
      If ImageY < 0 Then
        ImageY = 0
      End If
      '
      YForHmax = ImageHeight + mvarConAbstandOben - picHeight
      VScrollBar1.Maximum = CInt(YForHmax + ImageHeight / 10)
      VScrollBar1.LargeChange = CInt(ImageHeight / 10)
      VScrollBar1.SmallChange = CInt(ImageHeight / 7)
      '
      If YForV - mvarConAbstandOben > 0 Then
        If YForV - mvarConAbstandOben < VScrollBar1.Maximum Then
          VScrollBar1.Value = ImageY
          ImageY = (ImageY - mvarConAbstandOben) * -1
        Else
          ' A point beyond the scroll range puts the bar at its last position, never below 0, and
          ' shifts the picture to match.
          VScrollBar1.Value = IIf(VScrollBar1.Maximum - VScrollBar1.LargeChange >= 0, VScrollBar1.Maximum - VScrollBar1.LargeChange, 0)
          ImageY = (0 - VScrollBar1.Maximum) + mvarConAbstandOben + VScrollBar1.LargeChange
        End If
      Else
        ImageY = mvarConAbstandOben
        VScrollBar1.Value = 0
        VScrollBar1.Maximum = CInt(YForHmax + ImageHeight / 10)
      End If
      VScrollBar1.Enabled = True
    Else
      '
      ' Wenn nur eine Seite sichtbar, VScroll disabeln. 
      '
      ImageY = mvarConAbstandOben
      VScrollBar1.Enabled = False
    End If
    '
    ' Herrizontal
    '
    If ImageWidth + 40 >= picWidth Then
      ImageX = CInt(XForH - CSng(picWidth / 2))
      If ImageX < 0 Then
        ImageX = 0
      End If
      XForHmax = ImageWidth + 40 - picWidth
      '
      ' Horizontal
      HScrollBar1.Maximum = CInt(XForHmax + ImageWidth / 10)
      HScrollBar1.LargeChange = CInt(ImageWidth / 10)
      HScrollBar1.SmallChange = CInt(ImageWidth / 7)
      ' 
      If XForH - 40 > 0 Then
        If XForH - 20 < HScrollBar1.Maximum Then
          HScrollBar1.Value = IIf(ImageX - 20 < 1, 0, ImageX)
          ImageX = IIf(ImageX - 20 < 1, 20, (ImageX - 20) * -1)
        Else
          HScrollBar1.Value = HScrollBar1.Maximum - HScrollBar1.LargeChange
          ImageX = (0 - HScrollBar1.Maximum) + 20 + HScrollBar1.LargeChange
        End If
      Else
        ImageX = 20
        HScrollBar1.Value = 0
        HScrollBar1.Maximum = CInt(XForHmax + ImageWidth / 10)
      End If
      HScrollBar1.Enabled = True
    Else
      ImageX = CInt(picWidth / 2 - ImageWidth / 2)
      HScrollBar1.Enabled = False
    End If
    ' Changed bounds repaint the whole form so background, margins and the black box are redrawn;
    ' unchanged bounds repaint only the page. Both wait for mvarRefresh, which stays False until
    ' the Load handler finishes.
    If Not ImageX = picV.Left Or Not ImageY = picV.Top Or Not ImageWidth = picV.Width Or Not ImageHeight = picV.Height Then
      picV.SetBounds(ImageX, ImageY, ImageWidth, ImageHeight)
      If mvarRefresh Then
        Refresh()
      End If
    Else
      picV.SetBounds(ImageX, ImageY, ImageWidth, ImageHeight)
      If mvarRefresh Then
        picV.Refresh()
      End If
    End If
    ' 
    '
    ' Rand zeichnen 
    '
    DrawRand()
    '
    ' MousCursor
    '
    mvarBolPrieviewIs1To1 = False
    ' Marks the zoomed view, so resizes and page changes redraw through this layout, and sets the
    ' click cursor to match.
    DrawMouseCursor(False)
    If VScrollBar1.Enabled Then
      VScrollBar1.Focus()
    End If

  End Sub
  '
  Private Sub DrawPreviewZoomResize()
    ' Keeps picV at its current size and only recomputes the scroll ranges for the new area:
    ' Maximum is the overflow, raised to 1 if negative, and LargeChange is added to it when the
    ' bar stays enabled, the same reach rule as in DrawPreviewZoom.
    Dim picHeight As Integer = VScrollBar1.Height
    Dim picWidth As Integer = HScrollBar1.Width - VScrollBar1.Width
    Dim ImageY, ImageX As Single
    Dim ImageHeight As Single = picV.Height
    Dim ImageWidth As Single = picV.Width
    Dim YForHmax, XForHmax, YForV, XForH As Single

    If ImageHeight >= picHeight - mvarConAbstandOben * 2 Then
      VScrollBar1.Maximum = CInt(ImageHeight - picHeight + mvarConAbstandOben)
      If VScrollBar1.Maximum < 0 Then
        VScrollBar1.Maximum = 1
      End If
      VScrollBar1.LargeChange = CInt(ImageHeight / 10)
      VScrollBar1.SmallChange = CInt(VScrollBar1.LargeChange / 7)
      If ImageHeight > picHeight - mvarConAbstandOben * 1.1 Then
        VScrollBar1.Enabled = True
        VScrollBar1.Maximum += VScrollBar1.LargeChange
      Else
        VScrollBar1.Enabled = False
      End If
    Else
      ImageY = mvarConAbstandOben
      VScrollBar1.Enabled = False
    End If
    '
    ' Herrizontal
    '
    If ImageWidth >= picWidth - VScrollBar1.Width + 20 Then
      ImageX = CInt(XForH + picWidth / 2)
      XForHmax = ImageWidth - picWidth + VScrollBar1.Width * 2
      '
      ' Horizontal
      HScrollBar1.Maximum = CInt(XForHmax)
      HScrollBar1.LargeChange = CInt(ImageWidth / 10)
      HScrollBar1.SmallChange = CInt(HScrollBar1.LargeChange / 7)
      '
      If HScrollBar1.Maximum < 0 Then
        HScrollBar1.Maximum = 1
      End If
      If ImageWidth > picWidth - 20 Then
        HScrollBar1.Maximum += HScrollBar1.LargeChange
        HScrollBar1.Enabled = True
      Else
        HScrollBar1.Enabled = False
      End If
    Else
      ImageX = CInt(picWidth / 2 - ImageWidth / 2)
      HScrollBar1.Enabled = False
    End If
    '
    If ImageY = mvarConAbstandOben AndAlso ImageX = CInt(picWidth / 2 - ImageWidth / 2) Then
      picV.SetBounds(ImageX, ImageY, ImageWidth, ImageHeight)
    End If
    picV.Refresh()
    ' 
    '
    ' Rand zeichnen 
    '
    DrawRand()
    '
  End Sub

  ''' <summary>
  ''' Fits the whole current page into the window with no scrolling; a zero paper size is logged to
  ''' the error file and nothing is drawn. Both bars are disabled and mvarBolPrieviewIs1To1 is set,
  ''' so later resizes and page changes refit the page.
  ''' </summary>
  Private Sub DrawPreviewEinstoEins()
    Dim y As Integer = mvarConAbstandOben
    Dim startX As Integer = VScrollBar1.Width
    '
    If Not (picV.Image Is Nothing) Then
      picV.BackColor = Color.White
      picV.Image.Dispose()
      picV.Image = Nothing
    End If
    '
    If mvarKhrFile.PaperXzmm = 0 Or mvarKhrFile.PaperYzmm = 0 Then
      cFile.ErrorFileWrite(mvarStructure.T_LogigStructure.ErrorFile, "Wrong Papersize DrawPreviewEinsToEins, X: " & mvarKhrFile.PaperXzmm & " | Y: " & mvarKhrFile.PaperYzmm)
      Exit Sub
    End If
    '
    ' Wirkliche PaperWidth holen
    '
    Dim picHeight As Integer = VScrollBar1.Height
    Dim picWidth As Integer = HScrollBar1.Width - VScrollBar1.Width
    '
    Dim imageWidth, imageHeight As Integer
    '
    Dim ratio_is As Single = (picWidth - (startX * 2)) / (picHeight - (y * 2))
    Dim ratio_should As Single = mvarKhrFile.PaperXzmm / mvarKhrFile.PaperYzmm
    If ratio_is < ratio_should Then
      imageWidth = picWidth - startX
      imageHeight = CInt(imageWidth / ratio_should)
      y = CInt((picHeight - imageHeight) / 2)
    Else
      imageHeight = picHeight - y
      imageWidth = CInt(imageHeight * ratio_should)
      startX = CInt((picWidth - imageWidth) / 2)
    End If
    ' The page is centred horizontally and placed y plus the horizontal bar's height from the top;
    ' the repaint choice follows the same rule as in DrawPreviewZoom.
    If Not CInt((picWidth - imageWidth) / 2) = picV.Left Or Not y + HScrollBar1.Height = picV.Top Or Not imageWidth = picV.Width Or Not imageHeight = picV.Height Then
      picV.SetBounds(CInt((picWidth - imageWidth) / 2), y + HScrollBar1.Height, imageWidth, imageHeight)
      If mvarRefresh Then
        Refresh()
      End If
    Else
      picV.SetBounds(CInt((picWidth - imageWidth) / 2), y + HScrollBar1.Height, imageWidth, imageHeight)
      If mvarRefresh Then
        picV.Refresh()
      End If
    End If
    HScrollBar1.Enabled = False
    VScrollBar1.Enabled = False
    mvarBolPrieviewIs1To1 = True
    DrawRand()
    DrawMouseCursor(True)
  End Sub
  '
  Private Sub DrawRand()
    ' Places the black picH box, the page's size, offset right and down by 1 pixel below zoom 1
    ' and by 3 otherwise, then lays the margin boxes along the page edges. scale is picV.Height
    ' divided by ten times PaperYzmm: a 594-pixel page with PaperYzmm 2970 gives 0.02, so a
    ' RandLinks of 1000 becomes a 20-pixel strip.
    Dim scale As Single
    Dim bd As Integer

    If mvarZoomfaktor < 1 Then
      bd = 1
    Else
      bd = 3
    End If
    picH.SetBounds(picV.Left + bd, picV.Top + bd, picV.Width, picV.Height)
    scale = (picV.Height / mvarKhrFile.PaperYzmm) / 10
    randlinks.SetBounds(picV.Left, picV.Top, CInt(mvarPrintDocument.RandLinks * scale), picV.Height)
    randoben.SetBounds(picV.Left, picV.Top, picV.Width, CInt(mvarPrintDocument.RandOben * scale))
    randrechts.SetBounds((picV.Left + picV.Width) - CInt(mvarPrintDocument.RandRechts * scale), picV.Top, CInt(mvarPrintDocument.RandRechts * scale), picV.Height)
    randunten.SetBounds(picV.Left, (picV.Top + picV.Height) - CInt(mvarPrintDocument.RandUnten * scale), picV.Width, CInt(mvarPrintDocument.RandUnten * scale))
    randlinks.Visible = True
    randoben.Visible = True
    randrechts.Visible = True
    randunten.Visible = True
  End Sub
  '
  Private Sub DrawMouseCursor(ByVal EinsToEins As Boolean)
    ' Acts only in FormModi, where a click toggles between the fitted and the zoomed view; the
    ' cursor resources are turned into Cursor objects once and cached in the fields.
    If Not mvarStructure.T_FormPreviewStructur.FormModi Then
      Exit Sub
    End If
    '
    Dim scale As Single = GetPaperWidthResize()
    '
    If mvarCursor101 Is Nothing Then
      mvarCursorRes101 = My.Resources.cur101
      mvarCursor101 = New System.Windows.Forms.Cursor(CType(mvarCursorRes101.Handle, IntPtr))
      mvarCursorRes102 = My.Resources.cur102
      mvarCursor102 = New System.Windows.Forms.Cursor(CType(mvarCursorRes102.Handle, IntPtr))
    End If
    '
    If EinsToEins = True Then
      If scale > picV.Width * mvarZoomfaktor Then
        picV.Cursor = mvarCursor101
      Else
        picV.Cursor = mvarCursor102
      End If
    Else
      If scale < picV.Width * mvarZoomfaktor Then
        picV.Cursor = mvarCursor101
      Else
        picV.Cursor = mvarCursor102
      End If
    End If
    randlinks.Cursor = picV.Cursor
    randrechts.Cursor = picV.Cursor
    randoben.Cursor = picV.Cursor
    randunten.Cursor = picV.Cursor
  End Sub
  '
  Public Sub picV_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picV.MouseDown
    If mvarSperreIsOn Then
      Exit Sub
    End If
    ' In FormModi a left click on the zoomed page returns to the fitted view, and on the fitted
    ' page zooms so the clicked point ends up in the middle; other buttons do nothing here.
    If mvarStructure.T_FormPreviewStructur.FormModi Then
      '
      ' Wirklichez Zoom? Modi
      '
      If e.Button = Windows.Forms.MouseButtons.Left Then
        ' vergößern 
        If Not mvarBolPrieviewIs1To1 Then
          ' Zu normal
          DrawPreviewEinstoEins()
        Else
          ' zoom errechnen......
          ' zu Drawpreview 
          DrawPreviewZoom(e.X, e.Y)
        End If
      End If
    Else
      ' normales Zoom
      If e.Button = Windows.Forms.MouseButtons.Left Then
        ' vergößern 
        If cmbZoom.SelectedIndex > 0 Then
          ' A left click selects the lower entry before the current one, for example 100 % to 75
          ' %, stopping at 25 %; setting SelectedIndex raises cmbZoom_SelectedIndexChanged, which
          ' computes the factor and redraws.
          cmbZoom.SelectedIndex -= 1
        End If
      ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
        ' Verkleinern
        If cmbZoom.SelectedIndex < cmbZoom.Items.Count - 1 Then
          ' A right click selects the next, higher entry, stopping at 800 %.
          cmbZoom.SelectedIndex += 1
        End If
      End If
    End If
  End Sub
  Private Sub mnuFile_save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFile_save.Click
    '
    ' Saveas
    '
    If mvarSperreIsOn Then
      Exit Sub
    End If
    ' The lock keeps other handlers out while the dialog is open and is cleared at the end of the
    ' method; a failed copy is caught, so it does not skip that reset.
    mvarSperreIsOn = True
    Dim dlg As New SaveFileDialog
    ' A configured save folder becomes the dialog's start folder only if it exists.
    If Not mvarStructure.T_FormPreviewStructur.DirSavePath = "" Then
      If IO.Directory.Exists(mvarStructure.T_FormPreviewStructur.DirSavePath) Then
        dlg.InitialDirectory = mvarStructure.T_FormPreviewStructur.DirSavePath
      End If
    End If
    If mvarStructure.T_FormPreviewStructur.Language = cStructure.LanguageEnum.German Then
      dlg.Filter = "*.khr (Reportdateien KHPE)|*.khr|Alle Dateien|*.*"
    Else
      dlg.Filter = "*.khr (Reportfiles KHPE)|*.khr|All Files|*.*"
    End If
    dlg.AddExtension = True
    dlg.CheckPathExists = True
    dlg.ValidateNames = True
    dlg.DefaultExt = "*.khr"
    dlg.FileName = "Report"
    If dlg.ShowDialog() = DialogResult.OK Then
      ' Daten weiterleiten
      If cFile.FileExist(mvarKhrFile.FileName) = True Then
        Try
          ' A failed copy is reported with its message.
          FileCopy(mvarKhrFile.FileName, dlg.FileName)
        Catch ex As Exception
          MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
      End If
    End If

    dlg.Dispose()
    mvarSperreIsOn = False
  End Sub
  '
  Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
    '
    ' Saveas
    '
    If mvarSperreIsOn Then
      Exit Sub
    End If
    mvarSperreIsOn = True
    Dim dlg As New SaveFileDialog

    If Not mvarStructure.T_FormPreviewStructur.DirSavePath = "" Then
      If IO.Directory.Exists(mvarStructure.T_FormPreviewStructur.DirSavePath) Then
        dlg.InitialDirectory = mvarStructure.T_FormPreviewStructur.DirSavePath
      End If
    End If
    ' The toolbar save works only for temporary files, matching the Load handler, which enables
    ' cmdSave only then; after a successful copy the title shows the new file name.
    If mvarStructure.T_LogigStructure.FileIsTemp = True Then
      If mvarStructure.T_FormPreviewStructur.Language = cStructure.LanguageEnum.German Then
        dlg.Filter = "*.khr (Reportdateien KHPE)|*.khr|Alle Dateien|*.*"
      Else
        dlg.Filter = "*.khr (Reportfiles KHPE)|*.khr|All Files|*.*"
      End If
      dlg.AddExtension = True
      dlg.CheckPathExists = True
      dlg.ValidateNames = True
      dlg.DefaultExt = "*.khr"
      dlg.FileName = "Report"
      If dlg.ShowDialog() = DialogResult.OK Then
        ' Daten weiterleiten
        If cFile.FileExist(mvarKhrFile.FileName) = True Then
          Try
            FileCopy(mvarKhrFile.FileName, dlg.FileName)
            Text = mvarStructure.T_FormPreviewStructur.Name + " [" + cFile.ExtractFile(dlg.FileName) + "]"

          Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
          End Try
        End If
      End If
    End If
    dlg.Dispose()
    mvarSperreIsOn = False
  End Sub

  '
  Private Sub frmPreview_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
    Dim g As cGradient
    ' A gradient background is drawn only when the two configured colours differ; otherwise the
    ' BackColor taken from Color1 in SetFormLoad shows.
    If mvarStructure.T_FormPreviewStructur.Color1 <> mvarStructure.T_FormPreviewStructur.Color2 Then
      ' Informationen eintragen
      g = New cGradient(Me)
      g.Color1 = mvarStructure.T_FormPreviewStructur.Color1
      g.Color2 = mvarStructure.T_FormPreviewStructur.Color2
      g.Direction = KHPE.Orientation.Horizontal
      g.MakeGradient()
    End If
  End Sub
  '
  Private Sub picV_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles picV.Paint
    '
    ' Paper zeichnen
    '
    If Not mvarReportLoadedAndOk = True Or mvarKhrRead Is Nothing Then
      Exit Sub
    End If
    ' mvarStopPaint keeps the handler from running again while it is still drawing, and
    ' mnuFile_print_Click holds it True while the dialog and job run, so the page is not drawn
    ' meanwhile.
    If mvarStopPaint Then
      Exit Sub
    End If
    mvarStopPaint = True
    ' The page is played onto the paint device context in a rectangle sized by PicturePreview;
    ' GetHdc and ReleaseHdc must pair, and e.Graphics cannot be used between them.
    Dim hdc As IntPtr
    Dim picRect As API.RECT
    '
    ' preload Image
    ' -> reicht groß genug.... zeichnen auf das Betrachtende Image
    '
    hdc = e.Graphics.GetHdc
    picRect.Right = mvarStructure.T_FormPreviewStructur.PicturePreview.Width
    picRect.Bottom = mvarStructure.T_FormPreviewStructur.PicturePreview.Height
    mvarKhrRead.WriteMetafileOnDevice(hdc, mvarKhrFile.SeiteAktuell, picRect)
    e.Graphics.ReleaseHdc(hdc)
    '
    cmbSeiten.SelectedIndex = mvarKhrFile.SeiteAktuell - 1
    ' The combo selection set just above raises cmbSeiten_SelectedIndexChanged, which returns at
    ' once because the page already matches.
    Dim SeitenZahl As Integer = mvarKhrFile.Seitenzahl
    Dim akutSeite As Integer = mvarKhrFile.SeiteAktuell
    '
    cmdPageFirst.Enabled = False
    cmdPagePrev.Enabled = False
    cmdPageLast.Enabled = False
    cmdPageNext.Enabled = False
    '
    '
    Select Case mvarStructure.T_FormPreviewStructur.Language
      Case 0
        lblSeiten.Text = " von " & SeitenZahl
      Case 1
        lblSeiten.Text = " of " & SeitenZahl
    End Select
    ' The buttons follow the position: with 3 pages, page 1 enables Next and Last, page 3 First
    ' and Prev, page 2 all four; a single page leaves all four disabled. The page menu items and
    ' F2 to F5 check these same buttons.
    If SeitenZahl > 1 Then
      Select Case akutSeite
        Case 1
          cmdPageLast.Enabled = True
          cmdPageNext.Enabled = True
        Case SeitenZahl
          cmdPageFirst.Enabled = True
          cmdPagePrev.Enabled = True
        Case Else
          cmdPageFirst.Enabled = True
          cmdPagePrev.Enabled = True
          cmdPageLast.Enabled = True
          cmdPageNext.Enabled = True
      End Select
    End If
    '
    mvarStopPaint = False
  End Sub
  '
  Private Sub cmdOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOpen.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    '
    Dim openfile As New OpenFileDialog
    If Not mvarStructure.T_FormPreviewStructur.DirOpenPath = "" Then
      If IO.Directory.Exists(mvarStructure.T_FormPreviewStructur.DirOpenPath) Then
        openfile.InitialDirectory = mvarStructure.T_FormPreviewStructur.DirOpenPath
      End If
    End If
    If mvarStructure.T_FormPreviewStructur.Language = cStructure.LanguageEnum.German Then
      openfile.Filter = "*.khr (Reportdateien KHPE)|*.khr|Alle Dateien|*.*"
    Else
      openfile.Filter = "*.khr (Reportfiles KHPE)|*.khr|All Files|*.*"
    End If
    openfile.AddExtension = True
    openfile.CheckPathExists = True
    openfile.ValidateNames = True
    openfile.DefaultExt = "*.khr"
    openfile.FileName = "Report"
    If openfile.ShowDialog() = DialogResult.OK Then
      Dim s As String = openfile.FileName
      openfile.Dispose()
      ' Both bars stay disabled while the host handles OpenReport and are enabled again
      ' afterwards; mvarSperreIsOn ends False.
      ToolStrip1.Enabled = False
      MenuStrip1.Enabled = False
      RaiseEvent OpenReport(s)
      mvarSperreIsOn = True
      ToolStrip1.Enabled = True
      MenuStrip1.Enabled = True
      mvarSperreIsOn = False
    Else
      openfile.Dispose()
    End If

  End Sub
  '
  Private Sub cmdPageFirst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPageFirst.Click
    '
    If mvarSperreIsOn Then
      Exit Sub
    End If
    '
    If mvarKhrFile.SeiteAktuell > 1 Then
      ' Each page command changes SeiteAktuell, calls SetPageSize with the new page and redraws in
      ' the current view; asking for the page already shown does nothing.
      mvarKhrFile.SeiteAktuell = 1
      mvarKhrRead.SetPageSize(mvarKhrFile.SeiteAktuell)
      If mvarBolPrieviewIs1To1 Then
        DrawPreviewEinstoEins()
      Else
        DrawPreviewZoom(1, 1)
      End If
    End If
  End Sub
  '
  Private Sub cmdPagePrev_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPagePrev.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    If mvarKhrFile.SeiteAktuell > 1 Then
      mvarKhrFile.SeiteAktuell = (mvarKhrFile.SeiteAktuell - 1)
      mvarKhrRead.SetPageSize(mvarKhrFile.SeiteAktuell)
      If mvarBolPrieviewIs1To1 Then
        DrawPreviewEinstoEins()
      Else
        DrawPreviewZoom(1, 1)
      End If
    End If
    '
  End Sub
  '
  Private Sub cmdPageNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPageNext.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    If mvarKhrFile.SeiteAktuell < mvarKhrFile.Seitenzahl Then
      mvarKhrFile.SeiteAktuell = (mvarKhrFile.SeiteAktuell + 1)
      mvarKhrRead.SetPageSize(mvarKhrFile.SeiteAktuell)
      If mvarBolPrieviewIs1To1 Then
        DrawPreviewEinstoEins()
      Else
        DrawPreviewZoom(1, 1)
      End If
    End If
    '
  End Sub
  '
  Private Sub cmdPageLast_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPageLast.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    If mvarKhrFile.SeiteAktuell < mvarKhrFile.Seitenzahl Then
      mvarKhrFile.SeiteAktuell = mvarKhrFile.Seitenzahl
      mvarKhrRead.SetPageSize(mvarKhrFile.SeiteAktuell)
      If mvarBolPrieviewIs1To1 Then
        DrawPreviewEinstoEins()
      Else
        DrawPreviewZoom(1, 1)
      End If
    End If
    '
  End Sub
  '
  Private Sub cmbSeiten_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbSeiten.SelectedIndexChanged
    If mvarSperreIsOn Then
      Exit Sub
    End If

    ' Combo index i selects page i + 1; the early return for the page already shown also ends the
    ' call made when picV_Paint sets the combo.
    If Not mvarReportLoadedAndOk Then
      Exit Sub
    End If
    '
    If mvarKhrFile.SeiteAktuell = cmbSeiten.SelectedIndex + 1 Then
      Exit Sub
    End If
    ' Sets the page size and redraws like the page buttons. The paint handler then updates the
    ' navigation buttons.
    mvarKhrFile.SeiteAktuell = cmbSeiten.SelectedIndex + 1
    mvarKhrRead.SetPageSize(mvarKhrFile.SeiteAktuell)
    If mvarBolPrieviewIs1To1 Then
      DrawPreviewEinstoEins()
    Else
      DrawPreviewZoom(1, 1)
    End If
    '
  End Sub
  '
  Public Sub New()
    ' This call is required by the Windows Form Designer.
    InitializeComponent()
    '
  End Sub
  '
  Public Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
    '
    If mvarSperreIsOn Then
      Exit Sub
    End If
    ' Prints every page, one copy, to the current printer with no dialog; pages are listed as the
    ' strings "1" to Seitenzahl. The cPrintFile sits in the WithEvents field while printing so its
    ' Prints events reach mvarcPrintFile_Prints, and setting the field to Nothing afterwards
    ' detaches that handler.
    mvarcPrintFile = New cPrintFile(mvarPrintDocument, mvarKhrFile, mvarStructure.T_LogigStructure.ErrorFile)
    mvarSperreIsOn = True
    Dim pages As New cFileCollection()
    Dim p As Integer
    For p = 1 To mvarKhrFile.Seitenzahl
      pages.AddValue(p.ToString, 0, False)
    Next
    mvarcPrintFile.Copies() = 1
    mvarcPrintFile.Print(pages, "")
    mvarcPrintFile = Nothing
    pages = Nothing
    mvarSperreIsOn = False
  End Sub
  '
  Public Sub mnuFile_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_print.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    mvarSperreIsOn = True
    ' The dialog opens with all pages from 1 to Seitenzahl and also offers the current page, a
    ' selection, some pages and printing to a file.
    Dim cPrintDLG As New PrintDialog()
    '
    cPrintDLG.Document = mvarPrintDocument
    cPrintDLG.ShowNetwork = True
    cPrintDLG.AllowCurrentPage = True
    cPrintDLG.AllowPrintToFile = True
    cPrintDLG.AllowSelection = True
    cPrintDLG.AllowSomePages = True
    cPrintDLG.ShowHelp = False
    cPrintDLG.PrinterSettings.MinimumPage = 1
    cPrintDLG.PrinterSettings.MaximumPage = mvarKhrFile.Seitenzahl
    cPrintDLG.PrinterSettings.FromPage = 1
    cPrintDLG.PrinterSettings.ToPage = mvarKhrFile.Seitenzahl
    cPrintDLG.PrinterSettings.Collate = False

    Dim result As DialogResult = cPrintDLG.ShowDialog()
    Dim pages As cFileCollection
    Dim p As Integer
    Dim filename As String
    If result = DialogResult.OK Then
      ' After OK the printer chosen in the dialog is read back and its pixel densities copied into
      ' the structure; mvarStopPaint blocks picV_Paint until the job ends.
      mvarPrintDocument = cPrintDLG.Document

      mvarPrintDocument.RefreshPrinterProperty()
      mvarStructure.T_PrinterStructur.PixelProMM_X = mvarPrintDocument.PixelProMM_X
      mvarStructure.T_PrinterStructur.PixelProMM_Y = mvarPrintDocument.PixelProMM_Y
      mvarStructure.T_PrinterStructur.PixelProZoll_X = mvarPrintDocument.PixelProZoll_X
      mvarStructure.T_PrinterStructur.PixelProZoll_Y = mvarPrintDocument.PixelProZoll_Y
      mvarStopPaint = True
      filename = ""
      Dim fromPage, toPage As Integer
      ' Selection prints only the current page, like CurrentPage. Example: 10 pages with SomePages
      ' 3 to 5 gives the list "3", "4", "5".
      Select Case cPrintDLG.PrinterSettings.PrintRange
        Case PrintRange.AllPages
          fromPage = 1
          toPage = mvarKhrFile.Seitenzahl
        Case PrintRange.CurrentPage
          fromPage = mvarKhrFile.SeiteAktuell
          toPage = mvarKhrFile.SeiteAktuell
        Case PrintRange.Selection
          fromPage = mvarKhrFile.SeiteAktuell
          toPage = mvarKhrFile.SeiteAktuell
        Case PrintRange.SomePages
          fromPage = cPrintDLG.PrinterSettings.FromPage
          toPage = cPrintDLG.PrinterSettings.ToPage
      End Select

      If cPrintDLG.PrintToFile Then
        filename = GetFileFromDlg()
        ' Cancelling the file name aborts the job and restores the printer data and both flags
        ' just as a finished job does.
        If filename = "" Then
          cPrintDLG.Dispose()
          mvarPrintDocument.C_SetPrinterName(mvarPrintDocument.PrinterDeviceName)
          mvarPrintDocument.RefreshPrinterProperty()
          mvarStructure.T_PrinterStructur.PixelProMM_X = mvarPrintDocument.PixelProMM_X
          mvarStructure.T_PrinterStructur.PixelProMM_Y = mvarPrintDocument.PixelProMM_Y
          mvarStructure.T_PrinterStructur.PixelProZoll_X = mvarPrintDocument.PixelProZoll_X
          mvarStructure.T_PrinterStructur.PixelProZoll_Y = mvarPrintDocument.PixelProZoll_Y
          mvarStopPaint = False
          mvarSperreIsOn = False
          '
          Exit Sub
        End If
      End If

      pages = New cFileCollection()

      For p = fromPage To toPage
        pages.AddValue(p.ToString, 0, False)
      Next

      mvarcPrintFile = New cPrintFile(mvarPrintDocument, mvarKhrFile, mvarStructure.T_LogigStructure.ErrorFile)
      mvarcPrintFile.Copies() = cPrintDLG.PrinterSettings.Copies
      mvarcPrintFile.Print(pages, filename)
      mvarcPrintFile = Nothing
      ' DeleteFiles is called on the page list after printing; the printer is then set again by
      ' its device name and its properties reread, so the structure's densities match it again.
      pages.DeleteFiles()
      pages = Nothing
      mvarPrintDocument.C_SetPrinterName(mvarPrintDocument.PrinterDeviceName)
      mvarPrintDocument.RefreshPrinterProperty()
      mvarStructure.T_PrinterStructur.PixelProMM_X = mvarPrintDocument.PixelProMM_X
      mvarStructure.T_PrinterStructur.PixelProMM_Y = mvarPrintDocument.PixelProMM_Y
      mvarStructure.T_PrinterStructur.PixelProZoll_X = mvarPrintDocument.PixelProZoll_X
      mvarStructure.T_PrinterStructur.PixelProZoll_Y = mvarPrintDocument.PixelProZoll_Y
    End If
    cPrintDLG.Dispose()
    mvarStopPaint = False
    mvarSperreIsOn = False
    ' picV is repainted because painting was blocked while the dialog and job ran.
    picV.Refresh()

  End Sub
  '
  Private Function GetFileFromDlg() As String
    ' Asks for the print-to-file target with no filter and no added extension; returns an empty
    ' string on cancel, which mnuFile_print_Click treats as abort.
    Dim dlg As New SaveFileDialog
    If Not mvarStructure.T_FormPreviewStructur.DirSavePath = "" Then
      If IO.Directory.Exists(mvarStructure.T_FormPreviewStructur.DirSavePath) Then
        dlg.InitialDirectory = mvarStructure.T_FormPreviewStructur.DirSavePath
      End If
    End If
    dlg.AddExtension = False
    dlg.CheckPathExists = True
    dlg.ValidateNames = True
    Dim s As String = ""
    If dlg.ShowDialog() = DialogResult.OK Then
      ' Daten weiterleiten
      s = dlg.FileName
    End If

    dlg.Dispose()
    Return s
  End Function

  '
  Private Sub randoben_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles randoben.MouseDown
    ' A click on a margin box toggles the view like a click on the page in FormModi, but unlike
    ' picV_MouseDown it checks neither the lock nor FormModi; the coordinates are relative to the
    ' margin box.
    If Not mvarBolPrieviewIs1To1 Then
      ' Zu normal
      DrawPreviewEinstoEins()
    Else
      ' zoom errechnen......
      ' zu Drawpreview 
      DrawPreviewZoom(e.X, e.Y)
    End If
  End Sub
  '
  Private Sub randlinks_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles randlinks.MouseDown
    If Not mvarBolPrieviewIs1To1 Then
      ' Zu normal
      DrawPreviewEinstoEins()
    Else
      ' zoom errechnen......
      ' zu Drawpreview 
      DrawPreviewZoom(e.X, e.Y)
    End If
  End Sub
  '
  Private Sub randrechts_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles randrechts.MouseDown
    ' The right and bottom margins pass coordinates measured from the page's far corner: a click
    ' at (5, 10) on a page 400 by 600 zooms around (395, 590).
    If Not mvarBolPrieviewIs1To1 Then
      ' Zu normal
      DrawPreviewEinstoEins()
    Else
      ' zoom errechnen......
      ' zu Drawpreview 
      DrawPreviewZoom((picV.Width - e.X), (picV.Height - e.Y))
    End If
  End Sub
  '
  Private Sub randunten_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles randunten.MouseDown
    If Not mvarBolPrieviewIs1To1 Then
      ' Zu normal
      DrawPreviewEinstoEins()
    Else
      ' zoom errechnen......
      ' zu Drawpreview 
      DrawPreviewZoom((picV.Width - e.X), (picV.Height - e.Y))
    End If
  End Sub
  '
  Private Sub mnuAnsichtErsteSeite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAnsichtErsteSeite.Click
    ' Menu page commands act only while the matching toolbar button is enabled, so the limits
    ' picV_Paint sets apply to them too.
    If cmdPageFirst.Enabled Then
      cmdPageFirst_Click(Nothing, Nothing)
    End If
  End Sub
  '
  Private Sub mnuAnsichtVorherigeSeite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAnsichtVorherigeSeite.Click
    If cmdPagePrev.Enabled Then
      cmdPagePrev_Click(Nothing, Nothing)
    End If
  End Sub
  '
  Private Sub mnuAnsichtNächsteSeite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAnsichtNächsteSeite.Click
    If cmdPageNext.Enabled Then
      cmdPageNext_Click(Nothing, Nothing)
    End If
  End Sub
  '
  Private Sub mnuAnsichtLetzteSeite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAnsichtLetzteSeite.Click
    If cmdPageLast.Enabled Then
      cmdPageLast_Click(Nothing, Nothing)
    End If
  End Sub
  '
  Private Sub mnuFile_open_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFile_open.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    ' Uses the same dialog and OpenReport event as the toolbar button.
    cmdOpen_Click(sender, e)
  End Sub
  '
  Private Sub cmdPdf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPdf.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    ' Cancelling the dialog leaves without changes and clears the lock; otherwise the chosen path
    ' is written to the PDF structure's FileNative before ExportToPdf receives the whole
    ' structure.
    mvarSperreIsOn = True
    Dim dlg As New SaveFileDialog
    If Not mvarStructure.T_FormPreviewStructur.DirSavePath = "" Then
      If IO.Directory.Exists(mvarStructure.T_FormPreviewStructur.DirSavePath) Then
        dlg.InitialDirectory = mvarStructure.T_FormPreviewStructur.DirSavePath
      End If
    End If
    If mvarStructure.T_FormPreviewStructur.Language = cStructure.LanguageEnum.German Then
      dlg.Filter = "*.pdf (PDF-File)|*.pdf|Alle Dateien|*.*"
      dlg.FileName = "unbenannt"
    Else
      dlg.Filter = "*.pdf (PDF-File)|*.pdf|All Files|*.*"
      dlg.FileName = "unknown"
    End If
    dlg.AddExtension = True
    dlg.CheckPathExists = True
    dlg.ValidateNames = True
    dlg.DefaultExt = "*.pdf"
    Dim s As String = ""
    If dlg.ShowDialog() = DialogResult.OK Then
      ' Daten weiterleiten
      s = dlg.FileName
    End If

    dlg.Dispose()
    If s = "" Then
      mvarSperreIsOn = False
      Exit Sub
    End If
    ' Wait cursors and disabled bars cover the export; afterwards the form and page cursors are
    ' restored, the margin boxes getting the page's cursor.
    Dim wcursor, pcursor As Windows.Forms.Cursor
    wcursor = Cursor
    pcursor = picV.Cursor
    Cursor = Cursors.WaitCursor
    picV.Cursor = Cursors.WaitCursor
    randlinks.Cursor = Cursors.WaitCursor
    randoben.Cursor = Cursors.WaitCursor
    randrechts.Cursor = Cursors.WaitCursor
    randunten.Cursor = Cursors.WaitCursor
    ToolStrip1.Enabled = False
    MenuStrip1.Enabled = False
    ' The current page is remembered and written back after the export, then GetPageSize(True) is
    ' called and the view redrawn, in zoom mode starting at (0, 0).
    Dim c As Integer = mvarKhrFile.SeiteAktuell
    '
    ' PDF export
    '
    mvarStructure.T_LogigStructure.PdfStructure.FileNative = s
    mvarKhrFile.ExportToPdf(mvarStructure)
    mvarKhrFile.SeiteAktuell = c
    mvarKhrFile.GetPageSize(True)
    If mvarBolPrieviewIs1To1 Then
      DrawPreviewEinstoEins()
    Else
      DrawPreviewZoom(0, 0)
    End If
    '
    ToolStrip1.Enabled = True
    MenuStrip1.Enabled = True
    Cursor = wcursor
    picV.Cursor = pcursor
    randlinks.Cursor = pcursor
    randoben.Cursor = pcursor
    randrechts.Cursor = pcursor
    randunten.Cursor = pcursor
    mvarSperreIsOn = False
    ' PdfCreated is raised only after the lock is cleared and the controls are usable again.
    RaiseEvent PdfCreated()
  End Sub
  '
  Private Sub frmPreview_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    '
    ' Form verändert?
    '
    mvarSperreIsOn = True
    If Not mvarKhrRead Is Nothing Then
      mvarKhrRead = Nothing
    End If
    Dim r As API.RECT
    r.Left = Left
    r.Top = Top
    r.Right = Width
    r.Bottom = Height
    cFormSetPos.SetPos(r, MyBase.WindowState)
  End Sub
  '
  Private Sub cmdEmail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEmail.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    ' Sending mail is left to the host; mnuFile_mailsend raises the same event.
    RaiseEvent MailClick()
  End Sub
  '
  Private Sub mvarcPrintFile_Prints(ByVal Prints As Integer) Handles mvarcPrintFile.Prints
    ' Passes the print progress from cPrintFile on to the host unchanged.
    RaiseEvent Prints(Prints)
  End Sub
  '
  Private Sub ContextMenuStrip1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuStrip1.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    Dim t As String = ""
    t = "hahah"
    ContextMenuStrip1.Text = t
  End Sub
  '
  Private Sub ToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem3.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    ' Context-menu zoom items call the main menu handlers for the same percentage; since
    ' GetZoomfaktor checks both menus, either entry keeps them in step.
    mnuZoom_25_Click(Nothing, Nothing)
  End Sub
  '
  Private Sub ToolStripMenuItem4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem4.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    mnuZoom_50_Click(Nothing, Nothing)
  End Sub
  '
  Private Sub ToolStripMenuItem5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem5.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    mnuZoom_75_Click(Nothing, Nothing)
  End Sub
  '
  Private Sub ToolStripMenuItem6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem6.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    mnuZoom_100_Click(Nothing, Nothing)
  End Sub
  '
  Private Sub ToolStripMenuItem7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem7.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    mnuZoom_125_Click(Nothing, Nothing)
  End Sub
  '
  Private Sub ToolStripMenuItem8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem8.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    mnuZoom_150_Click(Nothing, Nothing)
  End Sub
  '
  Private Sub ToolStripMenuItem9_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem9.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    mnuZoom_200_Click(Nothing, Nothing)
  End Sub
  '
  Private Sub ToolStripMenuItem10_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem10.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    mnuZoom_400_Click(Nothing, Nothing)
  End Sub
  '
  Private Sub ToolStripMenuItem11_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem11.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    mnuZoom_800_Click(Nothing, Nothing)
  End Sub
  '
  Private Sub ToolStripMenuItem12_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem12.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    ' Reuses the custom main-menu item, whose caption GetZoomfaktor keeps equal to this item's
    ' caption.
    mnuZoom_user_Click(Nothing, Nothing)
  End Sub
  '
  Private Sub frmPreview_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
    ' Input is accepted only from here on: mvarSperreIsOn starts True, so clicks, keys and
    ' scrolling during loading are ignored.
    mvarSperreIsOn = False
  End Sub
  '
  Private Sub mnuFile_clipboad_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFile_clipboad.Click
    Try
      ' The reader supplies a metafile file for the current page, which is loaded and put on the
      ' clipboard as an enhanced metafile; Using disposes the image, and any exception is dropped
      ' without a message.
      Dim file As String = mvarKhrRead.GetClipboardFile(mvarKhrFile.SeiteAktuell)
      Using img As New Imaging.Metafile(file)
        cMetafile.PutEnhMetafileOnClipboard(Me.Handle, img)
      End Using
    Catch ex As Exception

    End Try
  End Sub
  '
  Private Sub picV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picV.Click

  End Sub
  '
  Private Sub mnuAnsichtVergrößern_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAnsichtVergrößern.Click
    ' Selects the next, higher zoom entry, while mnuAnsichtVerkleinern selects the previous one;
    ' the combo's change handler then computes the factor and redraws.
    If cmbZoom.SelectedIndex < cmbZoom.Items.Count - 1 Then
      cmbZoom.SelectedIndex += 1
    End If
  End Sub
  '
  Private Sub mnuAnsichtVerkleinern_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAnsichtVerkleinern.Click
    If cmbZoom.SelectedIndex > 0 Then
      cmbZoom.SelectedIndex -= 1
    End If
  End Sub
  '
  Private Sub mnuFile_mailsend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFile_mailsend.Click
    If mvarSperreIsOn Then
      Exit Sub
    End If
    RaiseEvent MailClick()
  End Sub

End Class
