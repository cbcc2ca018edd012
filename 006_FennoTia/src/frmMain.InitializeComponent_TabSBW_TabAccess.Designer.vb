Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Die folgende Prozedur ist für den Windows Form-Designer erforderlich
    'Sie kann mit dem Windows Form-Designer modifiziert werden.
    'Die Prozedur nicht mit dem Code-Editor bearbeiten.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.Label92.Name = "Label92"
        Me.Label92.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label92.Size = New System.Drawing.Size(162, 15)
        Me.Label92.TabIndex = 30
        Me.Label92.Text = "Berechnung (aus Rohdaten)"
        Me.Label92.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label92, "Ermittelt aus den Rohdaten der Quelldatei:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Summe" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "M" & _
                "inimalwert" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mittelwert" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Maximalwert")
        Me.Label92.Visible = False
        '
        'cbVerdichtungTB
        '
        Me.cbVerdichtungTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbVerdichtungTB.FormattingEnabled = True
        Me.cbVerdichtungTB.Location = New System.Drawing.Point(501, 83)
        Me.cbVerdichtungTB.Name = "cbVerdichtungTB"
        Me.cbVerdichtungTB.Size = New System.Drawing.Size(73, 23)
        Me.cbVerdichtungTB.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.cbVerdichtungTB, "Verdichtung der Rohdaten aus der " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Quelldatei in Minuten." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Dieser" & _
                " Zeitraum wird in den Tagesbericht gespeichert.")
        Me.cbVerdichtungTB.Visible = False
        '
        'lbVerdichtung
        '
        Me.lbVerdichtung.AutoSize = True
        Me.lbVerdichtung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbVerdichtung.Location = New System.Drawing.Point(318, 87)
        Me.lbVerdichtung.Name = "lbVerdichtung"
        Me.lbVerdichtung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbVerdichtung.Size = New System.Drawing.Size(180, 15)
        Me.lbVerdichtung.TabIndex = 28
        Me.lbVerdichtung.Text = "Rohdatenverdichtung (Minuten)"
        Me.lbVerdichtung.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lbVerdichtung, "Verdichtung der Rohdaten aus der " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Quelldatei in Minuten." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Dieser" & _
                " Zeitraum wird in den Tagesbericht gespeichert.")
        Me.lbVerdichtung.Visible = False
        '
        'TextBox4
        '
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(501, 35)
        Me.TextBox4.MinimumSize = New System.Drawing.Size(58, 4)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(210, 21)
        Me.TextBox4.TabIndex = 2
        Me.TextBox4.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(24, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(33, 15)
        Me.Label20.TabIndex = 26
        Me.Label20.Text = "Info: "
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label20.Visible = False
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(13, 86)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(245, 16)
        Me.Label18.TabIndex = 21
        Me.Label18.Text = "Wert Spalte"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label18.Visible = False
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(315, 40)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(185, 15)
        Me.Label17.TabIndex = 20
        Me.Label17.Text = "Wert Zeile"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label17.Visible = False
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(-7, 60)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(265, 22)
        Me.Label16.TabIndex = 19
        Me.Label16.Text = "Datum Spalte"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label16, "Info:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-  SpaltenNr. eingeben in der sich das Datum befindet." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-" & _
                "  Feld leer lassen, wenn kein Datum innerhalb der Quelldatei vorhanden ist" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "und das Datum aus dem Dateinamen entnommen werd" & _
                "en soll. ")
        Me.Label16.Visible = False
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(9, 39)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(248, 18)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "Datum Zeile"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label15, "Info:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-   0 eingeben, dann wird das Datum automatisch aus allen Zeilen in der Datumsp" & _
                "alte gesucht." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-   ZeilenNr. eingeben, wenn die Datenzeile immer gleich ist." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.Label15.Visible = False
        '
        'TabSBW
        '
        Me.TabSBW.BackColor = System.Drawing.SystemColors.Control
        Me.TabSBW.Controls.Add(Me.txBÜDauer)
        Me.TabSBW.Controls.Add(Me.Label71)
        Me.TabSBW.Controls.Add(Me.txBEDauer)
        Me.TabSBW.Controls.Add(Me.Label72)
        Me.TabSBW.Controls.Add(Me.Label88)
        Me.TabSBW.Controls.Add(Me.txKÜm3)
        Me.TabSBW.Controls.Add(Me.Label89)
        Me.TabSBW.Controls.Add(Me.Label83)
        Me.TabSBW.Controls.Add(Me.txBÜm3)
        Me.TabSBW.Controls.Add(Me.txBÜBeginn)
        Me.TabSBW.Controls.Add(Me.txBÜls)
        Me.TabSBW.Controls.Add(Me.Label84)
        Me.TabSBW.Controls.Add(Me.txBÜEnde)
        Me.TabSBW.Controls.Add(Me.Label85)
        Me.TabSBW.Controls.Add(Me.Label86)
        Me.TabSBW.Controls.Add(Me.Label87)
        Me.TabSBW.Controls.Add(Me.Label82)
        Me.TabSBW.Controls.Add(Me.txBEHmaxZeit)
        Me.TabSBW.Controls.Add(Me.txBEBeginn)
        Me.TabSBW.Controls.Add(Me.txBEHmaxM)
        Me.TabSBW.Controls.Add(Me.Label79)
        Me.TabSBW.Controls.Add(Me.txBEEnde)
        Me.TabSBW.Controls.Add(Me.Label81)
        Me.TabSBW.Controls.Add(Me.Label76)
        Me.TabSBW.Controls.Add(Me.Label70)
        Me.TabSBW.Controls.Add(Me.Label122)
        Me.TabSBW.Controls.Add(Me.GroupBox18)
        Me.TabSBW.Controls.Add(Me.GroupBox19)
        Me.TabSBW.ImageIndex = 1
        Me.TabSBW.Location = New System.Drawing.Point(4, 24)
        Me.TabSBW.Name = "TabSBW"
        Me.TabSBW.Padding = New System.Windows.Forms.Padding(3)
        Me.TabSBW.Size = New System.Drawing.Size(727, 116)
        Me.TabSBW.TabIndex = 1
        Me.TabSBW.Text = "Sonderbauwerk"
        '
        'txBÜDauer
        '
        Me.txBÜDauer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txBÜDauer.Location = New System.Drawing.Point(364, 48)
        Me.txBÜDauer.Name = "txBÜDauer"
        Me.txBÜDauer.Size = New System.Drawing.Size(35, 20)
        Me.txBÜDauer.TabIndex = 100
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.BackColor = System.Drawing.SystemColors.Control
        Me.Label71.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.Location = New System.Drawing.Point(326, 52)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(36, 13)
        Me.Label71.TabIndex = 99
        Me.Label71.Text = "Dauer"
        Me.ToolTip1.SetToolTip(Me.Label71, "L/s")
        '
        'txBEDauer
        '
        Me.txBEDauer.BackColor = System.Drawing.SystemColors.Window
        Me.txBEDauer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txBEDauer.Location = New System.Drawing.Point(364, 20)
        Me.txBEDauer.Name = "txBEDauer"
        Me.txBEDauer.Size = New System.Drawing.Size(35, 20)
        Me.txBEDauer.TabIndex = 98
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.BackColor = System.Drawing.SystemColors.Control
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.Location = New System.Drawing.Point(326, 24)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(36, 13)
        Me.Label72.TabIndex = 97
        Me.Label72.Text = "Dauer"
        Me.ToolTip1.SetToolTip(Me.Label72, "m")
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.BackColor = System.Drawing.SystemColors.Control
        Me.Label88.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label88.ForeColor = System.Drawing.Color.Black
        Me.Label88.Location = New System.Drawing.Point(6, 78)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(84, 13)
        Me.Label88.TabIndex = 94
        Me.Label88.Text = "Klärüberlauf KÜ:"
        '
        'txKÜm3
        '
        Me.txKÜm3.BackColor = System.Drawing.SystemColors.Window
        Me.txKÜm3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txKÜm3.Location = New System.Drawing.Point(210, 75)
        Me.txKÜm3.Name = "txKÜm3"
        Me.txKÜm3.Size = New System.Drawing.Size(35, 20)
        Me.txKÜm3.TabIndex = 92
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.BackColor = System.Drawing.SystemColors.Control
        Me.Label89.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label89.Location = New System.Drawing.Point(139, 78)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(71, 13)
        Me.Label89.TabIndex = 92
        Me.Label89.Text = "Q Menge [m³]"
        Me.ToolTip1.SetToolTip(Me.Label89, "m³")
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.BackColor = System.Drawing.SystemColors.Control
        Me.Label83.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label83.Location = New System.Drawing.Point(6, 52)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(103, 13)
        Me.Label83.TabIndex = 91
        Me.Label83.Text = "Beckenüberlauf BÜ:"
        '
        'txBÜm3
        '
        Me.txBÜm3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txBÜm3.Location = New System.Drawing.Point(583, 48)
        Me.txBÜm3.Name = "txBÜm3"
        Me.txBÜm3.Size = New System.Drawing.Size(35, 20)
        Me.txBÜm3.TabIndex = 91
        '
        'txBÜBeginn
        '
        Me.txBÜBeginn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txBÜBeginn.Location = New System.Drawing.Point(210, 48)
        Me.txBÜBeginn.Name = "txBÜBeginn"
        Me.txBÜBeginn.Size = New System.Drawing.Size(35, 20)
        Me.txBÜBeginn.TabIndex = 79
        '
        'txBÜls
        '
        Me.txBÜls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txBÜls.Location = New System.Drawing.Point(463, 48)
        Me.txBÜls.Name = "txBÜls"
        Me.txBÜls.Size = New System.Drawing.Size(35, 20)
        Me.txBÜls.TabIndex = 90
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.BackColor = System.Drawing.SystemColors.Control
        Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label84.Location = New System.Drawing.Point(139, 52)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(40, 13)
        Me.Label84.TabIndex = 89
        Me.Label84.Text = "Beginn"
        Me.ToolTip1.SetToolTip(Me.Label84, "Date/Time")
        '
        'txBÜEnde
        '
        Me.txBÜEnde.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txBÜEnde.Location = New System.Drawing.Point(284, 48)
        Me.txBÜEnde.Name = "txBÜEnde"
        Me.txBÜEnde.Size = New System.Drawing.Size(35, 20)
        Me.txBÜEnde.TabIndex = 80
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.BackColor = System.Drawing.SystemColors.Control
        Me.Label85.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label85.Location = New System.Drawing.Point(510, 52)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(71, 13)
        Me.Label85.TabIndex = 85
        Me.Label85.Text = "Q Menge [m³]"
        Me.ToolTip1.SetToolTip(Me.Label85, "m³")
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.BackColor = System.Drawing.SystemColors.Control
        Me.Label86.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label86.Location = New System.Drawing.Point(407, 52)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(55, 13)
        Me.Label86.TabIndex = 84
        Me.Label86.Text = "Qmax [l/s]"
        Me.ToolTip1.SetToolTip(Me.Label86, "L/s")
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.BackColor = System.Drawing.SystemColors.Control
        Me.Label87.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label87.Location = New System.Drawing.Point(252, 52)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(32, 13)
        Me.Label87.TabIndex = 83
        Me.Label87.Text = "Ende"
        Me.ToolTip1.SetToolTip(Me.Label87, "Date/Time")
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.BackColor = System.Drawing.SystemColors.Control
        Me.Label82.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label82.Location = New System.Drawing.Point(5, 25)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(98, 13)
        Me.Label82.TabIndex = 82
        Me.Label82.Text = "Beckeneinstau BE:"
        '
        'txBEHmaxZeit
        '
        Me.txBEHmaxZeit.BackColor = System.Drawing.SystemColors.Window
        Me.txBEHmaxZeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txBEHmaxZeit.Location = New System.Drawing.Point(583, 20)
        Me.txBEHmaxZeit.Name = "txBEHmaxZeit"
        Me.txBEHmaxZeit.Size = New System.Drawing.Size(35, 20)
        Me.txBEHmaxZeit.TabIndex = 78
        '
        'txBEBeginn
        '
        Me.txBEBeginn.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txBEBeginn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txBEBeginn.Location = New System.Drawing.Point(210, 20)
        Me.txBEBeginn.Name = "txBEBeginn"
        Me.txBEBeginn.Size = New System.Drawing.Size(35, 20)
        Me.txBEBeginn.TabIndex = 75
        '
        'txBEHmaxM
        '
        Me.txBEHmaxM.BackColor = System.Drawing.SystemColors.Window
        Me.txBEHmaxM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txBEHmaxM.Location = New System.Drawing.Point(463, 20)
        Me.txBEHmaxM.Name = "txBEHmaxM"
        Me.txBEHmaxM.Size = New System.Drawing.Size(35, 20)
        Me.txBEHmaxM.TabIndex = 77
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.BackColor = System.Drawing.SystemColors.Control
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.Location = New System.Drawing.Point(139, 25)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(40, 13)
        Me.Label79.TabIndex = 79
        Me.Label79.Text = "Beginn"
        Me.ToolTip1.SetToolTip(Me.Label79, "Date/Time")
        '
        'txBEEnde
        '
        Me.txBEEnde.BackColor = System.Drawing.SystemColors.Window
        Me.txBEEnde.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txBEEnde.Location = New System.Drawing.Point(284, 20)
        Me.txBEEnde.Name = "txBEEnde"
        Me.txBEEnde.Size = New System.Drawing.Size(35, 20)
        Me.txBEEnde.TabIndex = 76
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.BackColor = System.Drawing.SystemColors.Control
        Me.Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.Location = New System.Drawing.Point(509, 24)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(62, 13)
        Me.Label81.TabIndex = 63
        Me.Label81.Text = "Uhrzeit max"
        Me.ToolTip1.SetToolTip(Me.Label81, "Date/Time")
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.BackColor = System.Drawing.SystemColors.Control
        Me.Label76.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.Location = New System.Drawing.Point(407, 24)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(55, 13)
        Me.Label76.TabIndex = 61
        Me.Label76.Text = "Höhe max"
        Me.ToolTip1.SetToolTip(Me.Label76, "m")
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label70.Location = New System.Drawing.Point(217, 2)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(226, 13)
        Me.Label70.TabIndex = 38
        Me.Label70.Text = "<<  Spalten-Nummern in der csv-Quelldatei  >>"
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.BackColor = System.Drawing.SystemColors.Control
        Me.Label122.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label122.Location = New System.Drawing.Point(252, 24)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(32, 13)
        Me.Label122.TabIndex = 58
        Me.Label122.Text = "Ende"
        Me.ToolTip1.SetToolTip(Me.Label122, "Date/Time")
        '
        'GroupBox18
        '
        Me.GroupBox18.Location = New System.Drawing.Point(7, 38)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(619, 8)
        Me.GroupBox18.TabIndex = 95
        Me.GroupBox18.TabStop = False
        '
        'GroupBox19
        '
        Me.GroupBox19.Location = New System.Drawing.Point(7, 65)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(619, 8)
        Me.GroupBox19.TabIndex = 96
        Me.GroupBox19.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "11blau.ico")
        Me.ImageList1.Images.SetKeyName(1, "11braun2.ico")
        Me.ImageList1.Images.SetKeyName(2, "11grau.ico")
        Me.ImageList1.Images.SetKeyName(3, "11gruen.ico")
        Me.ImageList1.Images.SetKeyName(4, "11rgelb.ico")
        Me.ImageList1.Images.SetKeyName(5, "11rosa.ico")
        Me.ImageList1.Images.SetKeyName(6, "6.ico")
        Me.ImageList1.Images.SetKeyName(7, "8.ico")
        Me.ImageList1.Images.SetKeyName(8, "3.ico")
        '
        'CBTrenner
        '
        Me.CBTrenner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBTrenner.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBTrenner.FormattingEnabled = True
        Me.CBTrenner.Location = New System.Drawing.Point(493, 33)
        Me.CBTrenner.Name = "CBTrenner"
        Me.CBTrenner.Size = New System.Drawing.Size(59, 24)
        Me.CBTrenner.TabIndex = 33
        '
        'CBZielCSV
        '
        Me.CBZielCSV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBZielCSV.FormattingEnabled = True
        Me.CBZielCSV.Location = New System.Drawing.Point(211, 35)
        Me.CBZielCSV.Name = "CBZielCSV"
        Me.CBZielCSV.Size = New System.Drawing.Size(163, 23)
        Me.CBZielCSV.TabIndex = 16
        '
        'CBTypCSV
        '
        Me.CBTypCSV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBTypCSV.FormattingEnabled = True
        Me.CBTypCSV.Location = New System.Drawing.Point(41, 35)
        Me.CBTypCSV.Name = "CBTypCSV"
        Me.CBTypCSV.Size = New System.Drawing.Size(105, 23)
        Me.CBTypCSV.TabIndex = 0
        '
        'txtQuellpfad_CSV
        '
        Me.txtQuellpfad_CSV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                                            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuellpfad_CSV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuellpfad_CSV.Location = New System.Drawing.Point(3, 79)
        Me.txtQuellpfad_CSV.Name = "txtQuellpfad_CSV"
        Me.txtQuellpfad_CSV.Size = New System.Drawing.Size(699, 20)
        Me.txtQuellpfad_CSV.TabIndex = 13
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(391, 38)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(91, 15)
        Me.Label21.TabIndex = 31
        Me.Label21.Text = "Datentrenner"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.LabelErmittelterWert)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.DateTimePickerCSV)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(10, 382)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(594, 59)
        Me.GroupBox2.TabIndex = 29
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Funktion / Verbindung testen"
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(20, 42)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(42, 15)
        Me.Label22.TabIndex = 34
        Me.Label22.Text = "Datei: "
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelErmittelterWert
        '
        Me.LabelErmittelterWert.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelErmittelterWert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelErmittelterWert.Location = New System.Drawing.Point(396, 22)
        Me.LabelErmittelterWert.Name = "LabelErmittelterWert"
        Me.LabelErmittelterWert.Size = New System.Drawing.Size(129, 19)
        Me.LabelErmittelterWert.TabIndex = 26
        Me.LabelErmittelterWert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(295, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(101, 15)
        Me.Label19.TabIndex = 23
        Me.Label19.Text = "Ermittelter Wert ="
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(220, 19)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(42, 23)
        Me.Button1.TabIndex = 25
        Me.Button1.Text = "Test"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'DateTimePickerCSV
        '
        Me.DateTimePickerCSV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePickerCSV.Location = New System.Drawing.Point(9, 20)
        Me.DateTimePickerCSV.Name = "DateTimePickerCSV"
        Me.DateTimePickerCSV.Size = New System.Drawing.Size(208, 21)
        Me.DateTimePickerCSV.TabIndex = 24
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.Color.DimGray
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(-1, 2)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(749, 20)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "Parameter: "
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RBQuelleMitDatum
        '
        Me.RBQuelleMitDatum.AutoSize = True
        Me.RBQuelleMitDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBQuelleMitDatum.Location = New System.Drawing.Point(25, 131)
        Me.RBQuelleMitDatum.Name = "RBQuelleMitDatum"
        Me.RBQuelleMitDatum.Size = New System.Drawing.Size(405, 19)
        Me.RBQuelleMitDatum.TabIndex = 19
        Me.RBQuelleMitDatum.Text = "Quelldatei hat das Datum im Dateinamen (Dateikennung erforderlich)"
        Me.ToolTip1.SetToolTip(Me.RBQuelleMitDatum, "Die Quelldatei hat das Dateidatum im Dateinamen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sind mehrere dieser Dateien im O" & _
                "rdner, so wird die zum " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Abfragedatum passende Datei " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "autom" & _
                "atisch im Ordner ermittelt.")
        Me.RBQuelleMitDatum.UseVisualStyleBackColor = True
        '
        'GroupBoxDateiname
        '
        Me.GroupBoxDateiname.Controls.Add(Me.Label13)
        Me.GroupBoxDateiname.Controls.Add(Me.Label8)
        Me.GroupBoxDateiname.Controls.Add(Me.Label12)
        Me.GroupBoxDateiname.Controls.Add(Me.Label7)
        Me.GroupBoxDateiname.Controls.Add(Me.Label11)
        Me.GroupBoxDateiname.Controls.Add(Me.Label10)
        Me.GroupBoxDateiname.Controls.Add(Me.TBKennung)
        Me.GroupBoxDateiname.Controls.Add(Me.Label90)
        Me.GroupBoxDateiname.Controls.Add(Me.Label9)
        Me.GroupBoxDateiname.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBoxDateiname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxDateiname.Location = New System.Drawing.Point(52, 142)
        Me.GroupBoxDateiname.Name = "GroupBoxDateiname"
        Me.GroupBoxDateiname.Size = New System.Drawing.Size(541, 90)
        Me.GroupBoxDateiname.TabIndex = 27
        Me.GroupBoxDateiname.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBoxDateiname, resources.GetString("GroupBoxDateiname.ToolTip"))
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(392, 76)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(104, 13)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "Jahresziffern = yyyy  "
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(3, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 15)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Dateikennung"
        Me.ToolTip1.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(392, 63)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(94, 13)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "Jahresziffern = yy  "
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(28, 38)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(288, 45)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Die Dateikennung ist erforderlich, wenn das Datum " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in irgendeiner Form im Date" & _
            "inamen enthalten ist " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "und für die Datenermittlung genutzt werden soll."
        Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(392, 37)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(89, 13)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Tagesziffern = dd"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(392, 50)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(98, 13)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Monatsziffern = mm"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TBKennung
        '
        Me.TBKennung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBKennung.Location = New System.Drawing.Point(124, 12)
        Me.TBKennung.Name = "TBKennung"
        Me.TBKennung.Size = New System.Drawing.Size(219, 22)
        Me.TBKennung.TabIndex = 14
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label90.Location = New System.Drawing.Point(374, 9)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(163, 13)
        Me.Label90.TabIndex = 18
        Me.Label90.Text = "Kennzeichen Dateikennung"
        Me.Label90.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(392, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(133, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Beliebiges Textzeichen = x"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RBQuelleNeueste
        '
        Me.RBQuelleNeueste.AutoSize = True
        Me.RBQuelleNeueste.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBQuelleNeueste.Location = New System.Drawing.Point(25, 115)
        Me.RBQuelleNeueste.Name = "RBQuelleNeueste"
        Me.RBQuelleNeueste.Size = New System.Drawing.Size(328, 19)
        Me.RBQuelleNeueste.TabIndex = 26
        Me.RBQuelleNeueste.Text = "Quelldatei ist die neueste Datei im Ordner (Dateidatum)"
        Me.ToolTip1.SetToolTip(Me.RBQuelleNeueste, "Die Quelldatei ist die neueste Datei (Dateidatum) im angegebenen Ordner." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Andere Dateien w" & _
                "erden ignoriert.")
        Me.RBQuelleNeueste.UseVisualStyleBackColor = True
        '
        'RBQuelleGleich
        '
        Me.RBQuelleGleich.AutoSize = True
        Me.RBQuelleGleich.Checked = True
        Me.RBQuelleGleich.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBQuelleGleich.Location = New System.Drawing.Point(25, 99)
        Me.RBQuelleGleich.Name = "RBQuelleGleich"
        Me.RBQuelleGleich.Size = New System.Drawing.Size(390, 19)
        Me.RBQuelleGleich.TabIndex = 25
        Me.RBQuelleGleich.TabStop = True
        Me.RBQuelleGleich.Text = "Quelldatei hat immer den gleichen Dateinamen  (z.B. Ausgabe.csv)"
        Me.ToolTip1.SetToolTip(Me.RBQuelleGleich, "Die Quelldatei hat immer den gleichen Dateinamen.")
        Me.RBQuelleGleich.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(164, 38)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 15)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Ziel"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(299, 15)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Dateipfad zum Quellordner  bzw. zu den Quelldateien"
        '
        'Button13
        '
        Me.Button13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.Location = New System.Drawing.Point(708, 76)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(29, 25)
        Me.Button13.TabIndex = 14
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Typ"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabAccess
        '
        Me.TabAccess.BackColor = System.Drawing.SystemColors.Control
        Me.TabAccess.Controls.Add(Me.GroupBox7)
        Me.TabAccess.Controls.Add(Me.GroupBox5)
        Me.TabAccess.Controls.Add(Me.txtQuellpfad_MDB)
        Me.TabAccess.Controls.Add(Me.Label48)
        Me.TabAccess.Controls.Add(Me.Button5)
        Me.TabAccess.Controls.Add(Me.Label39)
        Me.TabAccess.Controls.Add(Me.CBZielDB)
        Me.TabAccess.Controls.Add(Me.Label40)
        Me.TabAccess.Controls.Add(Me.CBTypDB)
        Me.TabAccess.Controls.Add(Me.Label25)
        Me.TabAccess.ImageIndex = 2
        Me.TabAccess.Location = New System.Drawing.Point(4, 24)
        Me.TabAccess.Name = "TabAccess"
        Me.TabAccess.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAccess.Size = New System.Drawing.Size(751, 466)
        Me.TabAccess.TabIndex = 1
        Me.TabAccess.Text = "Datenbank"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.lblErmittelterWertMDB)
        Me.GroupBox7.Controls.Add(Me.Label55)
        Me.GroupBox7.Controls.Add(Me.Button6)
        Me.GroupBox7.Controls.Add(Me.DateTimePickerMDB)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(10, 263)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(533, 56)
        Me.GroupBox7.TabIndex = 46
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Funktion testen"
        '
        'lblErmittelterWertMDB
        '
        Me.lblErmittelterWertMDB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblErmittelterWertMDB.Location = New System.Drawing.Point(396, 22)
        Me.lblErmittelterWertMDB.Name = "lblErmittelterWertMDB"
        Me.lblErmittelterWertMDB.Size = New System.Drawing.Size(129, 19)
        Me.lblErmittelterWertMDB.TabIndex = 26
        Me.lblErmittelterWertMDB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(295, 24)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(101, 15)
        Me.Label55.TabIndex = 23
        Me.Label55.Text = "Ermittelter Wert ="
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Location = New System.Drawing.Point(220, 19)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(42, 23)
        Me.Button6.TabIndex = 25
        Me.Button6.Text = "Test"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'DateTimePickerMDB
        '
        Me.DateTimePickerMDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePickerMDB.Location = New System.Drawing.Point(9, 20)
        Me.DateTimePickerMDB.Name = "DateTimePickerMDB"
        Me.DateTimePickerMDB.Size = New System.Drawing.Size(208, 21)
        Me.DateTimePickerMDB.TabIndex = 24
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtMDBdatum)
        Me.GroupBox5.Controls.Add(Me.txtMDBparameter)
        Me.GroupBox5.Controls.Add(Me.txtMDBtabelle)
        Me.GroupBox5.Controls.Add(Me.Label50)
        Me.GroupBox5.Controls.Add(Me.Label52)
        Me.GroupBox5.Controls.Add(Me.Label53)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(10, 129)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(533, 118)
        Me.GroupBox5.TabIndex = 45
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Position des gesuchten Wertes innerhalb der Datenbank"
        '
        'txtMDBdatum
        '
        Me.txtMDBdatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMDBdatum.Location = New System.Drawing.Point(184, 82)
        Me.txtMDBdatum.Name = "txtMDBdatum"
        Me.txtMDBdatum.Size = New System.Drawing.Size(179, 21)
        Me.txtMDBdatum.TabIndex = 3
        '
        'txtMDBparameter
        '
        Me.txtMDBparameter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMDBparameter.Location = New System.Drawing.Point(184, 56)
        Me.txtMDBparameter.Name = "txtMDBparameter"
        Me.txtMDBparameter.Size = New System.Drawing.Size(179, 21)
        Me.txtMDBparameter.TabIndex = 1
        '
        'txtMDBtabelle
        '
        Me.txtMDBtabelle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMDBtabelle.Location = New System.Drawing.Point(184, 30)
        Me.txtMDBtabelle.Name = "txtMDBtabelle"
        Me.txtMDBtabelle.Size = New System.Drawing.Size(179, 21)
        Me.txtMDBtabelle.TabIndex = 0
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(10, 85)
        Me.Label50.Name = "Label50"
        Me.Label50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label50.Size = New System.Drawing.Size(129, 15)
        Me.Label50.TabIndex = 21
        Me.Label50.Text = "Feldname vom Datum"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(10, 60)
        Me.Label52.Name = "Label52"
        Me.Label52.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label52.Size = New System.Drawing.Size(150, 15)
        Me.Label52.TabIndex = 19
        Me.Label52.Text = "Feldname vom Parameter"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(10, 35)
        Me.Label53.Name = "Label53"
        Me.Label53.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label53.Size = New System.Drawing.Size(162, 15)
        Me.Label53.TabIndex = 18
        Me.Label53.Text = "Name der Datenbanktabelle"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtQuellpfad_MDB
        '
        Me.txtQuellpfad_MDB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                                            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuellpfad_MDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuellpfad_MDB.Location = New System.Drawing.Point(5, 92)
        Me.txtQuellpfad_MDB.Name = "txtQuellpfad_MDB"
        Me.txtQuellpfad_MDB.Size = New System.Drawing.Size(682, 20)
        Me.txtQuellpfad_MDB.TabIndex = 42
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(7, 75)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(271, 15)
        Me.Label48.TabIndex = 44
        Me.Label48.Text = "Dateipfad zur MS-Access(c) Datenbank   (*.mdb)"
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(693, 89)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(36, 25)
        Me.Button5.TabIndex = 43
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(207, 41)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(31, 15)
        Me.Label39.TabIndex = 41
        Me.Label39.Text = "Ziel"
        '
        'CBZielDB
        '
        Me.CBZielDB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBZielDB.FormattingEnabled = True
        Me.CBZielDB.Location = New System.Drawing.Point(257, 38)
        Me.CBZielDB.Name = "CBZielDB"
        Me.CBZielDB.Size = New System.Drawing.Size(163, 23)
        Me.CBZielDB.TabIndex = 40
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(19, 41)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(29, 15)
        Me.Label40.TabIndex = 39
        Me.Label40.Text = "Typ"
        '
        'CBTypDB
        '
        Me.CBTypDB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBTypDB.FormattingEnabled = True
        Me.CBTypDB.Location = New System.Drawing.Point(66, 38)
        Me.CBTypDB.Name = "CBTypDB"
        Me.CBTypDB.Size = New System.Drawing.Size(105, 23)
        Me.CBTypDB.TabIndex = 38
    End Sub
End Class
