Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Me.GroupBox1.Controls.Add(Me.txErgMalFaktor)
        Me.GroupBox1.Controls.Add(Me.lbFaktor)
        Me.GroupBox1.Controls.Add(Me.TextBox5)
        Me.GroupBox1.Controls.Add(Me.TextBox3)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.cbVerdichtungsArtTB)
        Me.GroupBox1.Controls.Add(Me.Label92)
        Me.GroupBox1.Controls.Add(Me.cbVerdichtungTB)
        Me.GroupBox1.Controls.Add(Me.lbVerdichtung)
        Me.GroupBox1.Controls.Add(Me.TextBox4)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(-1, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(727, 119)
        Me.GroupBox1.TabIndex = 28
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Position des gesuchten Wertes innerhalb der Quelldatei"
        '
        'txErgMalFaktor
        '
        Me.txErgMalFaktor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txErgMalFaktor.Location = New System.Drawing.Point(614, 92)
        Me.txErgMalFaktor.Name = "txErgMalFaktor"
        Me.txErgMalFaktor.Size = New System.Drawing.Size(50, 21)
        Me.txErgMalFaktor.TabIndex = 6
        Me.txErgMalFaktor.Text = "1"
        Me.txErgMalFaktor.Visible = False
        '
        'lbFaktor
        '
        Me.lbFaktor.AutoSize = True
        Me.lbFaktor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFaktor.Location = New System.Drawing.Point(576, 97)
        Me.lbFaktor.Name = "lbFaktor"
        Me.lbFaktor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbFaktor.Size = New System.Drawing.Size(37, 13)
        Me.lbFaktor.TabIndex = 32
        Me.lbFaktor.Text = "Faktor"
        Me.lbFaktor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbFaktor, "Ergebnis * Faktor")
        Me.lbFaktor.Visible = False
        '
        'TextBox5
        '
        Me.TextBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(268, 92)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(48, 21)
        Me.TextBox5.TabIndex = 2
        Me.TextBox5.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(269, 67)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(47, 21)
        Me.TextBox3.TabIndex = 1
        Me.TextBox3.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(269, 42)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(47, 21)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.Visible = False
        '
        'cbVerdichtungsArtTB
        '
        Me.cbVerdichtungsArtTB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbVerdichtungsArtTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbVerdichtungsArtTB.FormattingEnabled = True
        Me.cbVerdichtungsArtTB.Location = New System.Drawing.Point(501, 64)
        Me.cbVerdichtungsArtTB.Name = "cbVerdichtungsArtTB"
        Me.cbVerdichtungsArtTB.Size = New System.Drawing.Size(161, 23)
        Me.cbVerdichtungsArtTB.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cbVerdichtungsArtTB, "Ermittelt aus den Rohdaten der Quelldatei:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Summe" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Minimalwert" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mittelwert" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Maximalwert" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Einstellung" & _
                " wird auch f" & Global.Microsoft.VisualBasic.ChrW(252) & "r den Tagesbericht im " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Betriebstageb" & Global.Microsoft.VisualBasic.ChrW(252) & "ch" & _
                "er " & Global.Microsoft.VisualBasic.ChrW(252) & "bernommen)")
        Me.cbVerdichtungsArtTB.Visible = False
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label92.Location = New System.Drawing.Point(337, 68)
        Me.Label92.Name = "Label92"
        Me.Label92.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label92.Size = New System.Drawing.Size(162, 15)
        Me.Label92.TabIndex = 30
        Me.Label92.Text = "Berechnung (aus Rohdaten)"
        Me.Label92.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label92, "Ermittelt aus den Rohdaten der Quelldatei:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Summe" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Minimalwert" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mittelwert" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Maximalwert")
        Me.Label92.Visible = False
        '
        'cbVerdichtungTB
        '
        Me.cbVerdichtungTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbVerdichtungTB.FormattingEnabled = True
        Me.cbVerdichtungTB.Location = New System.Drawing.Point(501, 90)
        Me.cbVerdichtungTB.Name = "cbVerdichtungTB"
        Me.cbVerdichtungTB.Size = New System.Drawing.Size(66, 23)
        Me.cbVerdichtungTB.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cbVerdichtungTB, "Verdichtung der Rohdaten aus der " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Quelldatei in Minuten." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Dieser Zeitraum w" & _
                "ird in den Tagesbericht gespeichert.")
        Me.cbVerdichtungTB.Visible = False
        '
        'lbVerdichtung
        '
        Me.lbVerdichtung.AutoSize = True
        Me.lbVerdichtung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbVerdichtung.Location = New System.Drawing.Point(318, 94)
        Me.lbVerdichtung.Name = "lbVerdichtung"
        Me.lbVerdichtung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbVerdichtung.Size = New System.Drawing.Size(180, 15)
        Me.lbVerdichtung.TabIndex = 28
        Me.lbVerdichtung.Text = "Rohdatenverdichtung (Minuten)"
        Me.lbVerdichtung.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lbVerdichtung, "Verdichtung der Rohdaten aus der " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Quelldatei in Minuten." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Dieser Zeitraum w" & _
                "ird in den Tagesbericht gespeichert.")
        Me.lbVerdichtung.Visible = False
        '
        'TextBox4
        '
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(501, 41)
        Me.TextBox4.MinimumSize = New System.Drawing.Size(58, 4)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(210, 21)
        Me.TextBox4.TabIndex = 3
        Me.TextBox4.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(7, 16)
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
        Me.Label18.Location = New System.Drawing.Point(4, 94)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(261, 20)
        Me.Label18.TabIndex = 21
        Me.Label18.Text = "Wert Spalte"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label18.Visible = False
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(315, 46)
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
        Me.Label16.Location = New System.Drawing.Point(1, 66)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(265, 22)
        Me.Label16.TabIndex = 19
        Me.Label16.Text = "Datum Spalte"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label16, "Info:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-  SpaltenNr. eingeben in der sich das Datum befindet." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-  Feld leer lassen, wenn kein Datum innerhal" & _
                "b der Quelldatei vorhanden ist" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "und das Datum aus dem Dateinamen entnommen werden soll. ")
        Me.Label16.Visible = False
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(9, 45)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(256, 18)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "Datum Zeile"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label15, "Info:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-   0 eingeben, dann wird das Datum automatisch aus allen Zeilen in der Datumspal" & _
                "te gesucht." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "-   ZeilenNr. eingeben, wenn die Datenzeile immer gleich ist." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.Label15.Visible = False
        '
        'TabSBW
        '
        Me.TabSBW.BackColor = System.Drawing.SystemColors.Control
        Me.TabSBW.Controls.Add(Me.txBÜDauer)
        Me.TabSBW.Controls.Add(Me.Label71)
        Me.TabSBW.Controls.Add(Me.txBÜm3)
        Me.TabSBW.Controls.Add(Me.txBÜBeginn)
        Me.TabSBW.Controls.Add(Me.Label84)
        Me.TabSBW.Controls.Add(Me.txBÜEnde)
        Me.TabSBW.Controls.Add(Me.Label85)
        Me.TabSBW.Controls.Add(Me.Label87)
        Me.TabSBW.Controls.Add(Me.GroupBox15)
        Me.TabSBW.Controls.Add(Me.Label136)
        Me.TabSBW.Controls.Add(Me.txNiederschlag)
        Me.TabSBW.Controls.Add(Me.Label137)
        Me.TabSBW.Controls.Add(Me.txKÜDauer)
        Me.TabSBW.Controls.Add(Me.Label131)
        Me.TabSBW.Controls.Add(Me.txKÜBeginn)
        Me.TabSBW.Controls.Add(Me.Label132)
        Me.TabSBW.Controls.Add(Me.txKÜEnde)
        Me.TabSBW.Controls.Add(Me.Label134)
        Me.TabSBW.Controls.Add(Me.txBEDauer)
        Me.TabSBW.Controls.Add(Me.Label72)
        Me.TabSBW.Controls.Add(Me.Label88)
        Me.TabSBW.Controls.Add(Me.txKÜm3)
        Me.TabSBW.Controls.Add(Me.Label89)
        Me.TabSBW.Controls.Add(Me.Label83)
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
        Me.TabSBW.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabSBW.Size = New System.Drawing.Size(727, 186)
        Me.TabSBW.TabIndex = 1
        Me.TabSBW.Text = "Sonderbauwerk (csv_1)"
        '
        'txBÜDauer
        '
        Me.txBÜDauer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txBÜDauer.Location = New System.Drawing.Point(363, 74)
        Me.txBÜDauer.Name = "txBÜDauer"
        Me.txBÜDauer.Size = New System.Drawing.Size(35, 20)
        Me.txBÜDauer.TabIndex = 86
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.BackColor = System.Drawing.SystemColors.Control
        Me.Label71.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.Location = New System.Drawing.Point(325, 78)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(36, 13)
        Me.Label71.TabIndex = 99
        Me.Label71.Text = "Dauer"
        Me.ToolTip1.SetToolTip(Me.Label71, "L/s")
        '
        'txBÜm3
        '
        Me.txBÜm3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txBÜm3.Location = New System.Drawing.Point(478, 74)
        Me.txBÜm3.Name = "txBÜm3"
        Me.txBÜm3.Size = New System.Drawing.Size(35, 20)
        Me.txBÜm3.TabIndex = 87
        '
        'txBÜBeginn
        '
        Me.txBÜBeginn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txBÜBeginn.Location = New System.Drawing.Point(209, 74)
        Me.txBÜBeginn.Name = "txBÜBeginn"
        Me.txBÜBeginn.Size = New System.Drawing.Size(35, 20)
        Me.txBÜBeginn.TabIndex = 84
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.BackColor = System.Drawing.SystemColors.Control
        Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label84.Location = New System.Drawing.Point(166, 78)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(40, 13)
        Me.Label84.TabIndex = 89
        Me.Label84.Text = "Beginn"
        Me.ToolTip1.SetToolTip(Me.Label84, "Date/Time")
        '
        'txBÜEnde
        '
        Me.txBÜEnde.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txBÜEnde.Location = New System.Drawing.Point(283, 74)
        Me.txBÜEnde.Name = "txBÜEnde"
        Me.txBÜEnde.Size = New System.Drawing.Size(35, 20)
        Me.txBÜEnde.TabIndex = 85
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.BackColor = System.Drawing.SystemColors.Control
        Me.Label85.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label85.Location = New System.Drawing.Point(405, 79)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(71, 13)
        Me.Label85.TabIndex = 85
        Me.Label85.Text = "Q Menge [m³]"
        Me.ToolTip1.SetToolTip(Me.Label85, "m³")
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.BackColor = System.Drawing.SystemColors.Control
        Me.Label87.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label87.Location = New System.Drawing.Point(251, 78)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(32, 13)
        Me.Label87.TabIndex = 83
        Me.Label87.Text = "Ende"
        Me.ToolTip1.SetToolTip(Me.Label87, "Date/Time")
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.GroupBox17)
        Me.GroupBox15.Location = New System.Drawing.Point(12, 92)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(619, 8)
        Me.GroupBox15.TabIndex = 111
        Me.GroupBox15.TabStop = False
        '
        'GroupBox17
        '
        Me.GroupBox17.Location = New System.Drawing.Point(0, 31)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(619, 8)
        Me.GroupBox17.TabIndex = 97
        Me.GroupBox17.TabStop = False
        '
        'Label136
        '
        Me.Label136.AutoSize = True
        Me.Label136.BackColor = System.Drawing.SystemColors.Control
        Me.Label136.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label136.Location = New System.Drawing.Point(6, 103)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(72, 13)
        Me.Label136.TabIndex = 110
        Me.Label136.Text = "Niederschlag:"
        '
        'txNiederschlag
        '
        Me.txNiederschlag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txNiederschlag.Location = New System.Drawing.Point(209, 99)
        Me.txNiederschlag.Name = "txNiederschlag"
        Me.txNiederschlag.Size = New System.Drawing.Size(35, 20)
        Me.txNiederschlag.TabIndex = 108
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.BackColor = System.Drawing.SystemColors.Control
        Me.Label137.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label137.Location = New System.Drawing.Point(166, 103)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(40, 13)
        Me.Label137.TabIndex = 109
        Me.Label137.Text = "Menge"
        Me.ToolTip1.SetToolTip(Me.Label137, "Spaltennummer Niederschlagsmenge")
        '
        'txKÜDauer
        '
        Me.txKÜDauer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txKÜDauer.Location = New System.Drawing.Point(363, 48)
        Me.txKÜDauer.Name = "txKÜDauer"
        Me.txKÜDauer.Size = New System.Drawing.Size(35, 20)
        Me.txKÜDauer.TabIndex = 82
        '
        'Label131
        '
        Me.Label131.AutoSize = True
        Me.Label131.BackColor = System.Drawing.SystemColors.Control
        Me.Label131.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label131.Location = New System.Drawing.Point(325, 52)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(36, 13)
        Me.Label131.TabIndex = 107
        Me.Label131.Text = "Dauer"
        Me.ToolTip1.SetToolTip(Me.Label131, "L/s")
        '
        'txKÜBeginn
        '
        Me.txKÜBeginn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txKÜBeginn.Location = New System.Drawing.Point(209, 48)
        Me.txKÜBeginn.Name = "txKÜBeginn"
        Me.txKÜBeginn.Size = New System.Drawing.Size(35, 20)
        Me.txKÜBeginn.TabIndex = 80
        '
        'Label132
        '
        Me.Label132.AutoSize = True
        Me.Label132.BackColor = System.Drawing.SystemColors.Control
        Me.Label132.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label132.Location = New System.Drawing.Point(166, 52)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(40, 13)
        Me.Label132.TabIndex = 105
        Me.Label132.Text = "Beginn"
        Me.ToolTip1.SetToolTip(Me.Label132, "Date/Time")
        '
        'txKÜEnde
        '
        Me.txKÜEnde.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txKÜEnde.Location = New System.Drawing.Point(283, 48)
        Me.txKÜEnde.Name = "txKÜEnde"
        Me.txKÜEnde.Size = New System.Drawing.Size(35, 20)
        Me.txKÜEnde.TabIndex = 81
        '
        'Label134
        '
        Me.Label134.AutoSize = True
        Me.Label134.BackColor = System.Drawing.SystemColors.Control
        Me.Label134.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label134.Location = New System.Drawing.Point(251, 52)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(32, 13)
        Me.Label134.TabIndex = 103
        Me.Label134.Text = "Ende"
        Me.ToolTip1.SetToolTip(Me.Label134, "Date/Time")
        '
        'txBEDauer
        '
        Me.txBEDauer.BackColor = System.Drawing.SystemColors.Window
        Me.txBEDauer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txBEDauer.Location = New System.Drawing.Point(364, 20)
        Me.txBEDauer.Name = "txBEDauer"
        Me.txBEDauer.Size = New System.Drawing.Size(35, 20)
        Me.txBEDauer.TabIndex = 77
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
        Me.Label88.Location = New System.Drawing.Point(5, 52)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(84, 13)
        Me.Label88.TabIndex = 94
        Me.Label88.Text = "Klärüberlauf KÜ:"
        '
        'txKÜm3
        '
        Me.txKÜm3.BackColor = System.Drawing.SystemColors.Window
        Me.txKÜm3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txKÜm3.Location = New System.Drawing.Point(478, 48)
        Me.txKÜm3.Name = "txKÜm3"
        Me.txKÜm3.Size = New System.Drawing.Size(35, 20)
        Me.txKÜm3.TabIndex = 83
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.BackColor = System.Drawing.SystemColors.Control
        Me.Label89.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label89.Location = New System.Drawing.Point(407, 52)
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
        Me.Label83.Location = New System.Drawing.Point(6, 78)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(103, 13)
        Me.Label83.TabIndex = 91
        Me.Label83.Text = "Beckenüberlauf BÜ:"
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
        Me.txBEHmaxZeit.Location = New System.Drawing.Point(599, 20)
        Me.txBEHmaxZeit.Name = "txBEHmaxZeit"
        Me.txBEHmaxZeit.Size = New System.Drawing.Size(35, 20)
        Me.txBEHmaxZeit.TabIndex = 79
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
        Me.txBEHmaxM.Location = New System.Drawing.Point(479, 20)
        Me.txBEHmaxM.Name = "txBEHmaxM"
        Me.txBEHmaxM.Size = New System.Drawing.Size(35, 20)
        Me.txBEHmaxM.TabIndex = 78
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.BackColor = System.Drawing.SystemColors.Control
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.Location = New System.Drawing.Point(167, 25)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(40, 13)
        Me.Label79.TabIndex = 79
        Me.Label79.Text = "Beginn"
        Me.ToolTip1.SetToolTip(Me.Label79, "Date/Time")
        '
        'txBEEnde
        '
        Me.txBEEnde.BackColor = System.Drawing.Color.LightGoldenrodYellow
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
        Me.Label81.Location = New System.Drawing.Point(525, 24)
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
        Me.Label76.Location = New System.Drawing.Point(423, 24)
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
        Me.Label70.Size = New System.Drawing.Size(316, 13)
        Me.Label70.TabIndex = 38
        Me.Label70.Text = "<<  ------- Spaltennummer in der csv-Quelldatei  (Adresse)  ------- >> "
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
        Me.GroupBox19.Controls.Add(Me.GroupBox12)
        Me.GroupBox19.Location = New System.Drawing.Point(7, 65)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(619, 8)
        Me.GroupBox19.TabIndex = 96
        Me.GroupBox19.TabStop = False
        '
        'GroupBox12
        '
        Me.GroupBox12.Location = New System.Drawing.Point(0, 31)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(619, 8)
        Me.GroupBox12.TabIndex = 97
        Me.GroupBox12.TabStop = False
        '
        'TabSBW4
        '
        Me.TabSBW4.BackColor = System.Drawing.SystemColors.Control
        Me.TabSBW4.Controls.Add(Me.txSBW4ParNameBUNiveau)
        Me.TabSBW4.Controls.Add(Me.txSBW4ParNameKUNiveau)
        Me.TabSBW4.Controls.Add(Me.Label154)
        Me.TabSBW4.Controls.Add(Me.Label142)
        Me.TabSBW4.Controls.Add(Me.Label141)
        Me.TabSBW4.Controls.Add(Me.Label129)
        Me.TabSBW4.Controls.Add(Me.txSBW4BUm)
        Me.TabSBW4.Controls.Add(Me.lbmcm3)
        Me.TabSBW4.Controls.Add(Me.txSBW4KUm)
        Me.TabSBW4.Controls.Add(Me.Label127)
        Me.TabSBW4.Controls.Add(Me.lbmcm2)
        Me.TabSBW4.Controls.Add(Me.GroupBox26)
        Me.TabSBW4.Controls.Add(Me.lbmcm1)
        Me.TabSBW4.Controls.Add(Me.GroupBox21)
        Me.TabSBW4.Controls.Add(Me.txSBW4BENullM)
        Me.TabSBW4.Controls.Add(Me.txSBW4Zeitstempel)
        Me.TabSBW4.Controls.Add(Me.txSBW4ParNameNiederschlag)
        Me.TabSBW4.Controls.Add(Me.Label115)
        Me.TabSBW4.Controls.Add(Me.Label102)
        Me.TabSBW4.Controls.Add(Me.txSBW4ParNameBU)
        Me.TabSBW4.Controls.Add(Me.txSBW4ParNameKU)
        Me.TabSBW4.Controls.Add(Me.Label107)
        Me.TabSBW4.Controls.Add(Me.Label124)
        Me.TabSBW4.Controls.Add(Me.txSBW4Nutzwert)
        Me.TabSBW4.Controls.Add(Me.Label125)
        Me.TabSBW4.Controls.Add(Me.txSBW4PAR)
        Me.TabSBW4.Controls.Add(Me.Label126)
        Me.TabSBW4.Controls.Add(Me.Label104)
        Me.TabSBW4.Controls.Add(Me.txSBW4Faktor)
        Me.TabSBW4.Controls.Add(Me.Label66)
        Me.TabSBW4.Controls.Add(Me.txSBW4ParNameHöhenstand)
        Me.TabSBW4.Controls.Add(Me.Label91)
        Me.TabSBW4.Controls.Add(Me.Label36)
        Me.TabSBW4.Controls.Add(Me.Label105)
        Me.TabSBW4.ImageIndex = 1
        Me.TabSBW4.Location = New System.Drawing.Point(4, 24)
        Me.TabSBW4.Name = "TabSBW4"
        Me.TabSBW4.Size = New System.Drawing.Size(727, 186)
        Me.TabSBW4.TabIndex = 2
        Me.TabSBW4.Text = "Sonderbauwerk (csv_4)"
        '
        'txSBW4ParNameBUNiveau
        '
        Me.txSBW4ParNameBUNiveau.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txSBW4ParNameBUNiveau.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4ParNameBUNiveau.Location = New System.Drawing.Point(503, 159)
        Me.txSBW4ParNameBUNiveau.MinimumSize = New System.Drawing.Size(58, 4)
        Me.txSBW4ParNameBUNiveau.Name = "txSBW4ParNameBUNiveau"
        Me.txSBW4ParNameBUNiveau.Size = New System.Drawing.Size(217, 20)
        Me.txSBW4ParNameBUNiveau.TabIndex = 160
        '
        'txSBW4ParNameKUNiveau
        '
        Me.txSBW4ParNameKUNiveau.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txSBW4ParNameKUNiveau.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4ParNameKUNiveau.Location = New System.Drawing.Point(503, 137)
        Me.txSBW4ParNameKUNiveau.MinimumSize = New System.Drawing.Size(58, 4)
        Me.txSBW4ParNameKUNiveau.Name = "txSBW4ParNameKUNiveau"
        Me.txSBW4ParNameKUNiveau.Size = New System.Drawing.Size(217, 20)
        Me.txSBW4ParNameKUNiveau.TabIndex = 154
        '
        'Label154
        '
        Me.Label154.AutoSize = True
        Me.Label154.BackColor = System.Drawing.Color.Gainsboro
        Me.Label154.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label154.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label154.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label154.Location = New System.Drawing.Point(5, 120)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(318, 15)
        Me.Label154.TabIndex = 165
        Me.Label154.Text = "Ermittlung der Überlaufzeit falls keine Überlaufmenge verfügbar ist"
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.BackColor = System.Drawing.Color.Gainsboro
        Me.Label142.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label142.Location = New System.Drawing.Point(231, 162)
        Me.Label142.Name = "Label142"
        Me.Label142.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label142.Size = New System.Drawing.Size(270, 13)
        Me.Label142.TabIndex = 164
        Me.Label142.Text = "Niveaumessung Beckenüberlauf BÜ (Parmametername)"
        Me.Label142.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label142, "Parametername in der CSV-Datei" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Höhenstandsmessung vom Becküberlauf")
        '
        'Label141
        '
        Me.Label141.AutoSize = True
        Me.Label141.BackColor = System.Drawing.Color.Gainsboro
        Me.Label141.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label141.Location = New System.Drawing.Point(251, 142)
        Me.Label141.Name = "Label141"
        Me.Label141.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label141.Size = New System.Drawing.Size(251, 13)
        Me.Label141.TabIndex = 163
        Me.Label141.Text = "Niveaumessung Klärüberlauf KÜ (Parmametername)"
        Me.Label141.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label141, "Parametername in der CSV-Datei" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Höhenstandsmessung vom Klärüberlauf")
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.BackColor = System.Drawing.Color.Gainsboro
        Me.Label129.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label129.Location = New System.Drawing.Point(57, 164)
        Me.Label129.Name = "Label129"
        Me.Label129.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label129.Size = New System.Drawing.Size(85, 13)
        Me.Label129.TabIndex = 158
        Me.Label129.Text = "Schwelle BÜ bei"
        Me.Label129.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label129, "Höhe der Überlaufschwelle (m) vom Beckenüberlauf")
        '
        'txSBW4BUm
        '
        Me.txSBW4BUm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4BUm.Location = New System.Drawing.Point(147, 160)
        Me.txSBW4BUm.Name = "txSBW4BUm"
        Me.txSBW4BUm.Size = New System.Drawing.Size(42, 20)
        Me.txSBW4BUm.TabIndex = 157
        '
        'lbmcm3
        '
        Me.lbmcm3.AutoSize = True
        Me.lbmcm3.BackColor = System.Drawing.Color.Gainsboro
        Me.lbmcm3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbmcm3.Location = New System.Drawing.Point(191, 163)
        Me.lbmcm3.Name = "lbmcm3"
        Me.lbmcm3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbmcm3.Size = New System.Drawing.Size(15, 13)
        Me.lbmcm3.TabIndex = 159
        Me.lbmcm3.Text = "m"
        Me.lbmcm3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbmcm3, "Wasserstandshöhe im Becken (m)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "die den Einstaubeginn festlegt.")
        '
        'txSBW4KUm
        '
        Me.txSBW4KUm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4KUm.Location = New System.Drawing.Point(147, 139)
        Me.txSBW4KUm.Name = "txSBW4KUm"
        Me.txSBW4KUm.Size = New System.Drawing.Size(42, 20)
        Me.txSBW4KUm.TabIndex = 151
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.BackColor = System.Drawing.Color.Gainsboro
        Me.Label127.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label127.Location = New System.Drawing.Point(58, 143)
        Me.Label127.Name = "Label127"
        Me.Label127.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label127.Size = New System.Drawing.Size(85, 13)
        Me.Label127.TabIndex = 152
        Me.Label127.Text = "Schwelle KÜ bei"
        Me.Label127.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label127, "Höhe der Überlaufschwelle (m) vom Klärüberlauf")
        '
        'lbmcm2
        '
        Me.lbmcm2.AutoSize = True
        Me.lbmcm2.BackColor = System.Drawing.Color.Gainsboro
        Me.lbmcm2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbmcm2.Location = New System.Drawing.Point(191, 142)
        Me.lbmcm2.Name = "lbmcm2"
        Me.lbmcm2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbmcm2.Size = New System.Drawing.Size(15, 13)
        Me.lbmcm2.TabIndex = 153
        Me.lbmcm2.Text = "m"
        Me.lbmcm2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbmcm2, "Wasserstandshöhe im Becken (m)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "die den Einstaubeginn festlegt.")
        '
        'GroupBox26
        '
        Me.GroupBox26.Controls.Add(Me.Label130)
        Me.GroupBox26.Controls.Add(Me.rbUberlaufMengeLS)
        Me.GroupBox26.Controls.Add(Me.rbUberlaufMengeM3)
        Me.GroupBox26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox26.Location = New System.Drawing.Point(28, 83)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(172, 27)
        Me.GroupBox26.TabIndex = 134
        Me.GroupBox26.TabStop = False
        '
        'Label130
        '
        Me.Label130.AutoSize = True
        Me.Label130.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label130.Location = New System.Drawing.Point(6, 8)
        Me.Label130.Name = "Label130"
        Me.Label130.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label130.Size = New System.Drawing.Size(79, 13)
        Me.Label130.TabIndex = 127
        Me.Label130.Text = "Überlaufmenge"
        Me.Label130.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label130, "Überlaufmenge (Dimension) in der CSV-Datei")
        '
        'rbUberlaufMengeLS
        '
        Me.rbUberlaufMengeLS.AutoSize = True
        Me.rbUberlaufMengeLS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbUberlaufMengeLS.Location = New System.Drawing.Point(119, 6)
        Me.rbUberlaufMengeLS.Name = "rbUberlaufMengeLS"
        Me.rbUberlaufMengeLS.Size = New System.Drawing.Size(45, 17)
        Me.rbUberlaufMengeLS.TabIndex = 110
        Me.rbUberlaufMengeLS.Text = "Liter"
        Me.ToolTip1.SetToolTip(Me.rbUberlaufMengeLS, "Aus den  einzelnen l/s - Werten im Zeitraum wird  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "die Gesamtm" & _
                "enge  in m³ errechnet. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Zeitraum:  Beckeneinstaubeginn bis Beckeneinstauende")
        Me.rbUberlaufMengeLS.UseVisualStyleBackColor = True
        '
        'rbUberlaufMengeM3
        '
        Me.rbUberlaufMengeM3.AutoSize = True
        Me.rbUberlaufMengeM3.Checked = True
        Me.rbUberlaufMengeM3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbUberlaufMengeM3.Location = New System.Drawing.Point(85, 6)
        Me.rbUberlaufMengeM3.Name = "rbUberlaufMengeM3"
        Me.rbUberlaufMengeM3.Size = New System.Drawing.Size(36, 17)
        Me.rbUberlaufMengeM3.TabIndex = 111
        Me.rbUberlaufMengeM3.TabStop = True
        Me.rbUberlaufMengeM3.Text = "m³"
        Me.ToolTip1.SetToolTip(Me.rbUberlaufMengeM3, "Fertiger, vom Prozessleitsystem ermittelter Wert in m³." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Alle Werte im Zeitr" & _
                "aum werden addiert." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Zeitraum:  Beckeneinstaubegin bis Beckeneinstauende")
        Me.rbUberlaufMengeM3.UseVisualStyleBackColor = True
        '
        'lbmcm1
        '
        Me.lbmcm1.AutoSize = True
        Me.lbmcm1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbmcm1.Location = New System.Drawing.Point(192, 38)
        Me.lbmcm1.Name = "lbmcm1"
        Me.lbmcm1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbmcm1.Size = New System.Drawing.Size(15, 13)
        Me.lbmcm1.TabIndex = 134
        Me.lbmcm1.Text = "m"
        Me.lbmcm1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbmcm1, "Wasserstandshöhe im Becken (m)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "die den Einstaubeginn festlegt.")
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.rbCM)
        Me.GroupBox21.Controls.Add(Me.Label103)
        Me.GroupBox21.Controls.Add(Me.rbM)
        Me.GroupBox21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox21.Location = New System.Drawing.Point(28, 57)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(172, 27)
        Me.GroupBox21.TabIndex = 133
        Me.GroupBox21.TabStop = False
        '
        'rbCM
        '
        Me.rbCM.AutoSize = True
        Me.rbCM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbCM.Location = New System.Drawing.Point(119, 6)
        Me.rbCM.Name = "rbCM"
        Me.rbCM.Size = New System.Drawing.Size(39, 17)
        Me.rbCM.TabIndex = 130
        Me.rbCM.Text = "cm"
        Me.ToolTip1.SetToolTip(Me.rbCM, "Aus den  einzelnen l/s - Werten im Zeitraum wird  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "die Gesamtm" & _
                "enge  in m³ errechnet. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Zeitraum:  Beckeneinstaubeginn bis Beckeneinstauende")
        Me.rbCM.UseVisualStyleBackColor = True
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label103.Location = New System.Drawing.Point(6, 8)
        Me.Label103.Name = "Label103"
        Me.Label103.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label103.Size = New System.Drawing.Size(44, 13)
        Me.Label103.TabIndex = 132
        Me.Label103.Text = "Höhe in"
        Me.Label103.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label103, "Überlaufmenge (Dimension) in der CSV-Datei")
        '
        'rbM
        '
        Me.rbM.AutoSize = True
        Me.rbM.Checked = True
        Me.rbM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbM.Location = New System.Drawing.Point(85, 7)
        Me.rbM.Name = "rbM"
        Me.rbM.Size = New System.Drawing.Size(33, 17)
        Me.rbM.TabIndex = 131
        Me.rbM.TabStop = True
        Me.rbM.Text = "m"
        Me.ToolTip1.SetToolTip(Me.rbM, "Fertiger, vom Prozessleitsystem ermittelter Wert in m³." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Alle Werte im Zeitr" & _
                "aum werden addiert." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Zeitraum:  Beckeneinstaubegin bis Beckeneinstauende")
        Me.rbM.UseVisualStyleBackColor = True
        '
        'txSBW4BENullM
        '
        Me.txSBW4BENullM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4BENullM.Location = New System.Drawing.Point(147, 35)
        Me.txSBW4BENullM.Name = "txSBW4BENullM"
        Me.txSBW4BENullM.Size = New System.Drawing.Size(42, 20)
        Me.txSBW4BENullM.TabIndex = 104
        Me.txSBW4BENullM.Text = "0"
        '
        'txSBW4Zeitstempel
        '
        Me.txSBW4Zeitstempel.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txSBW4Zeitstempel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4Zeitstempel.Location = New System.Drawing.Point(147, 4)
        Me.txSBW4Zeitstempel.Name = "txSBW4Zeitstempel"
        Me.txSBW4Zeitstempel.Size = New System.Drawing.Size(42, 20)
        Me.txSBW4Zeitstempel.TabIndex = 100
        '
        'txSBW4ParNameNiederschlag
        '
        Me.txSBW4ParNameNiederschlag.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txSBW4ParNameNiederschlag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4ParNameNiederschlag.Location = New System.Drawing.Point(503, 102)
        Me.txSBW4ParNameNiederschlag.MinimumSize = New System.Drawing.Size(58, 4)
        Me.txSBW4ParNameNiederschlag.Name = "txSBW4ParNameNiederschlag"
    End Sub
End Class
