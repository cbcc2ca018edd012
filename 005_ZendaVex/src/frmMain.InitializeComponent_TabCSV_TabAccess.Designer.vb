Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.txSBW4ParNameNiederschlag.Size = New System.Drawing.Size(217, 20)
        Me.txSBW4ParNameNiederschlag.TabIndex = 112
        Me.Label115.AutoSize = True
        Me.Label115.BackColor = System.Drawing.SystemColors.Control
        Me.Label115.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label115.Location = New System.Drawing.Point(348, 104)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(152, 13)
        Me.Label115.TabIndex = 129
        Me.Label115.Text = "Niederschlag (Parametername)"
        Me.ToolTip1.SetToolTip(Me.Label115, "Parametername in der CSV-Datei")
        Me.Label102.AutoSize = True
        Me.Label102.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label102.Location = New System.Drawing.Point(15, 39)
        Me.Label102.Name = "Label102"
        Me.Label102.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label102.Size = New System.Drawing.Size(129, 13)
        Me.Label102.TabIndex = 117
        Me.Label102.Text = "Beckeneinstau BE ab"
        Me.Label102.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label102, "Wasserstandshöhe im Becken (m)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "die den Einstaubeginn festlegt.")
        Me.txSBW4ParNameBU.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txSBW4ParNameBU.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4ParNameBU.Location = New System.Drawing.Point(503, 80)
        Me.txSBW4ParNameBU.MinimumSize = New System.Drawing.Size(58, 4)
        Me.txSBW4ParNameBU.Name = "txSBW4ParNameBU"
        Me.txSBW4ParNameBU.Size = New System.Drawing.Size(217, 20)
        Me.txSBW4ParNameBU.TabIndex = 109
        Me.txSBW4ParNameKU.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txSBW4ParNameKU.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4ParNameKU.Location = New System.Drawing.Point(503, 58)
        Me.txSBW4ParNameKU.MinimumSize = New System.Drawing.Size(58, 4)
        Me.txSBW4ParNameKU.Name = "txSBW4ParNameKU"
        Me.txSBW4ParNameKU.Size = New System.Drawing.Size(217, 20)
        Me.txSBW4ParNameKU.TabIndex = 107
        Me.Label107.AutoSize = True
        Me.Label107.BackColor = System.Drawing.SystemColors.Control
        Me.Label107.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label107.Location = New System.Drawing.Point(242, 83)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(258, 13)
        Me.Label107.TabIndex = 111
        Me.Label107.Text = "Überlaufmenge Beckenüberlauf BÜ (Parametername)"
        Me.ToolTip1.SetToolTip(Me.Label107, "Parametername in der CSV-Datei" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Wert = 'fertige'" & _
                " Überlaufmenge")
        Me.Label124.AutoSize = True
        Me.Label124.BackColor = System.Drawing.SystemColors.Control
        Me.Label124.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label124.Location = New System.Drawing.Point(261, 62)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(239, 13)
        Me.Label124.TabIndex = 110
        Me.Label124.Text = "Überlaufmenge Klärüberlauf KÜ (Parametername)"
        Me.ToolTip1.SetToolTip(Me.Label124, "Parametername in der CSV-Datei" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Wert = 'fertige'" & _
                " Überlaufmenge")
        Me.txSBW4Nutzwert.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txSBW4Nutzwert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4Nutzwert.Location = New System.Drawing.Point(295, 4)
        Me.txSBW4Nutzwert.Name = "txSBW4Nutzwert"
        Me.txSBW4Nutzwert.Size = New System.Drawing.Size(38, 20)
        Me.txSBW4Nutzwert.TabIndex = 101
        Me.Label125.AutoSize = True
        Me.Label125.BackColor = System.Drawing.Color.Gainsboro
        Me.Label125.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label125.Location = New System.Drawing.Point(205, 6)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(88, 13)
        Me.Label125.TabIndex = 109
        Me.Label125.Text = "Nutzwert (Spalte)"
        Me.txSBW4PAR.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txSBW4PAR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4PAR.Location = New System.Drawing.Point(480, 4)
        Me.txSBW4PAR.Name = "txSBW4PAR"
        Me.txSBW4PAR.Size = New System.Drawing.Size(38, 20)
        Me.txSBW4PAR.TabIndex = 102
        Me.Label126.AutoSize = True
        Me.Label126.BackColor = System.Drawing.Color.Gainsboro
        Me.Label126.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label126.Location = New System.Drawing.Point(358, 6)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(120, 13)
        Me.Label126.TabIndex = 106
        Me.Label126.Text = "Parametername (Spalte)"
        Me.Label104.AutoSize = True
        Me.Label104.BackColor = System.Drawing.Color.Gainsboro
        Me.Label104.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label104.Location = New System.Drawing.Point(42, 7)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(100, 13)
        Me.Label104.TabIndex = 102
        Me.Label104.Text = "Zeitstempel (Spalte)"
        Me.ToolTip1.SetToolTip(Me.Label104, "Spalte des Zeitstempels" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Bei" & _
                "spiel:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Zeitstempel Format:  Date Time" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "12.03.2" & _
                "016 15:30" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "12.03.2016 15:30:40")
        Me.txSBW4Faktor.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.txSBW4Faktor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4Faktor.Location = New System.Drawing.Point(652, 3)
        Me.txSBW4Faktor.Name = "txSBW4Faktor"
        Me.txSBW4Faktor.Size = New System.Drawing.Size(38, 20)
        Me.txSBW4Faktor.TabIndex = 103
        Me.txSBW4Faktor.Text = "1"
        Me.Label66.AutoSize = True
        Me.Label66.BackColor = System.Drawing.Color.Gainsboro
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.Location = New System.Drawing.Point(572, 6)
        Me.Label66.Name = "Label66"
        Me.Label66.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label66.Size = New System.Drawing.Size(77, 13)
        Me.Label66.TabIndex = 38
        Me.Label66.Text = "Korrekturfaktor"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label66, "Ergebnis * Faktor")
        Me.txSBW4ParNameHöhenstand.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txSBW4ParNameHöhenstand.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSBW4ParNameHöhenstand.Location = New System.Drawing.Point(503, 33)
        Me.txSBW4ParNameHöhenstand.MinimumSize = New System.Drawing.Size(58, 4)
        Me.txSBW4ParNameHöhenstand.Name = "txSBW4ParNameHöhenstand"
        Me.txSBW4ParNameHöhenstand.Size = New System.Drawing.Size(217, 20)
        Me.txSBW4ParNameHöhenstand.TabIndex = 105
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label91.Location = New System.Drawing.Point(243, 37)
        Me.Label91.Name = "Label91"
        Me.Label91.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label91.Size = New System.Drawing.Size(258, 13)
        Me.Label91.TabIndex = 36
        Me.Label91.Text = "Niveaumessung im Becken (Parametername)"
        Me.Label91.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label91, "Parametername in der CSV-Datei")
        Me.Label36.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label36.BackColor = System.Drawing.Color.Gainsboro
        Me.Label36.Location = New System.Drawing.Point(3, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(722, 27)
        Me.Label36.TabIndex = 135
        Me.Label105.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label105.BackColor = System.Drawing.Color.Gainsboro
        Me.Label105.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label105.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label105.Location = New System.Drawing.Point(0, 131)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(725, 52)
        Me.Label105.TabIndex = 162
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
        Me.CBTrenner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBTrenner.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBTrenner.FormattingEnabled = True
        Me.CBTrenner.Location = New System.Drawing.Point(444, 33)
        Me.CBTrenner.Name = "CBTrenner"
        Me.CBTrenner.Size = New System.Drawing.Size(59, 24)
        Me.CBTrenner.TabIndex = 33
        Me.CBZielCSV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBZielCSV.FormattingEnabled = True
        Me.CBZielCSV.Location = New System.Drawing.Point(182, 35)
        Me.CBZielCSV.Name = "CBZielCSV"
        Me.CBZielCSV.Size = New System.Drawing.Size(163, 23)
        Me.CBZielCSV.TabIndex = 16
        Me.CBTypCSV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBTypCSV.FormattingEnabled = True
        Me.CBTypCSV.Location = New System.Drawing.Point(37, 35)
        Me.CBTypCSV.Name = "CBTypCSV"
        Me.CBTypCSV.Size = New System.Drawing.Size(105, 23)
        Me.CBTypCSV.TabIndex = 0
        Me.txtQuellpfad_CSV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuellpfad_CSV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuellpfad_CSV.Location = New System.Drawing.Point(8, 79)
        Me.txtQuellpfad_CSV.Name = "txtQuellpfad_CSV"
        Me.txtQuellpfad_CSV.Size = New System.Drawing.Size(675, 20)
        Me.txtQuellpfad_CSV.TabIndex = 13
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(353, 39)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(91, 15)
        Me.Label21.TabIndex = 31
        Me.Label21.Text = "Datentrenner"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.LabelErmittelterWert)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.DateTimePickerCSV)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(14, 449)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(594, 59)
        Me.GroupBox2.TabIndex = 29
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Funktion / Verbindung testen"
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(12, 42)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(42, 15)
        Me.Label22.TabIndex = 34
        Me.Label22.Text = "Datei: "
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelErmittelterWert.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelErmittelterWert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelErmittelterWert.Location = New System.Drawing.Point(396, 22)
        Me.LabelErmittelterWert.Name = "LabelErmittelterWert"
        Me.LabelErmittelterWert.Size = New System.Drawing.Size(163, 19)
        Me.LabelErmittelterWert.TabIndex = 26
        Me.LabelErmittelterWert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(295, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(101, 15)
        Me.Label19.TabIndex = 23
        Me.Label19.Text = "Ermittelter Wert ="
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(220, 19)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(42, 23)
        Me.Button1.TabIndex = 25
        Me.Button1.Text = "Test"
        Me.Button1.UseVisualStyleBackColor = True
        Me.DateTimePickerCSV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePickerCSV.Location = New System.Drawing.Point(9, 20)
        Me.DateTimePickerCSV.Name = "DateTimePickerCSV"
        Me.DateTimePickerCSV.Size = New System.Drawing.Size(208, 21)
        Me.DateTimePickerCSV.TabIndex = 24
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.Color.OliveDrab
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(-1, 2)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(750, 20)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "Parameter:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RBQuelleMitDatum.AutoSize = True
        Me.RBQuelleMitDatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBQuelleMitDatum.Location = New System.Drawing.Point(25, 131)
        Me.RBQuelleMitDatum.Name = "RBQuelleMitDatum"
        Me.RBQuelleMitDatum.Size = New System.Drawing.Size(405, 19)
        Me.RBQuelleMitDatum.TabIndex = 19
        Me.RBQuelleMitDatum.Text = "Quelldatei hat das Datum im Dateinamen (Dateikennung erforderlich)"
        Me.ToolTip1.SetToolTip(Me.RBQuelleMitDatum, "Die Quelldatei hat das Dateidatum im Dateinamen." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sind mehr" & _
                "ere dieser Dateien im Ordner, so wird die zum " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Abfragedatum passende Datei " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "automa" & _
                "tisch im Ordner ermittelt.")
        Me.RBQuelleMitDatum.UseVisualStyleBackColor = True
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
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(392, 76)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(104, 13)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "Jahresziffern = yyyy  "
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(3, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 15)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Dateikennung"
        Me.ToolTip1.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(392, 63)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(94, 13)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "Jahresziffern = yy  "
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(28, 38)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(288, 45)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Die Dateikennung ist erforderlich, wenn das Datum " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in irgendeiner Form im Dat" & _
            "einamen enthalten ist " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "und für die Datenermittlung genutzt werden soll."
        Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(392, 37)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(89, 13)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Tagesziffern = dd"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(392, 50)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(98, 13)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Monatsziffern = mm"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TBKennung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBKennung.Location = New System.Drawing.Point(124, 12)
        Me.TBKennung.Name = "TBKennung"
        Me.TBKennung.Size = New System.Drawing.Size(219, 22)
        Me.TBKennung.TabIndex = 14
        Me.Label90.AutoSize = True
        Me.Label90.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label90.Location = New System.Drawing.Point(374, 9)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(163, 13)
        Me.Label90.TabIndex = 18
        Me.Label90.Text = "Kennzeichen Dateikennung"
        Me.Label90.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(392, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(133, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Beliebiges Textzeichen = x"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RBQuelleNeueste.AutoSize = True
        Me.RBQuelleNeueste.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBQuelleNeueste.Location = New System.Drawing.Point(25, 115)
        Me.RBQuelleNeueste.Name = "RBQuelleNeueste"
        Me.RBQuelleNeueste.Size = New System.Drawing.Size(328, 19)
        Me.RBQuelleNeueste.TabIndex = 26
        Me.RBQuelleNeueste.Text = "Quelldatei ist die neueste Datei im Ordner (Dateidatum)"
        Me.ToolTip1.SetToolTip(Me.RBQuelleNeueste, "Die Quelldatei ist die neueste Datei (Dateidatum) im angegebenen Ordner." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ande" & _
                "re Dateien werden ignoriert.")
        Me.RBQuelleNeueste.UseVisualStyleBackColor = True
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
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(152, 39)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 15)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Ziel"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(299, 15)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Dateipfad zum Quellordner  bzw. zu den Quelldateien"
        Me.Button13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.Location = New System.Drawing.Point(689, 62)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(49, 39)
        Me.Button13.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.Button13, "CSV oder TXT- Datei" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "oder Datenordner suchen.")
        Me.Button13.UseVisualStyleBackColor = True
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Typ"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TabAccess.BackColor = System.Drawing.SystemColors.Control
        Me.TabAccess.Controls.Add(Me.ckDatumUSFormat)
        Me.TabAccess.Controls.Add(Me.txSQLPW)
        Me.TabAccess.Controls.Add(Me.Label38)
        Me.TabAccess.Controls.Add(Me.txSQLBenName)
        Me.TabAccess.Controls.Add(Me.Label37)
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
        Me.TabAccess.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.TabAccess.Size = New System.Drawing.Size(751, 514)
        Me.TabAccess.TabIndex = 1
        Me.TabAccess.Text = "Datenbank"
        Me.ckDatumUSFormat.AutoSize = True
        Me.ckDatumUSFormat.Location = New System.Drawing.Point(475, 32)
        Me.ckDatumUSFormat.Name = "ckDatumUSFormat"
        Me.ckDatumUSFormat.Size = New System.Drawing.Size(199, 34)
        Me.ckDatumUSFormat.TabIndex = 49
        Me.ckDatumUSFormat.Text = "SQL-Datenbank Datumformat =" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Jahr/Monat/Tag ..."
        Me.ckDatumUSFormat.UseVisualStyleBackColor = True
        Me.txSQLPW.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSQLPW.Location = New System.Drawing.Point(318, 117)
        Me.txSQLPW.Name = "txSQLPW"
        Me.txSQLPW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txSQLPW.Size = New System.Drawing.Size(103, 22)
        Me.txSQLPW.TabIndex = 25
        Me.txSQLPW.Visible = False
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(255, 120)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(57, 15)
        Me.Label38.TabIndex = 48
        Me.Label38.Text = "Passwort"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label38.Visible = False
        Me.txSQLBenName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSQLBenName.Location = New System.Drawing.Point(102, 117)
        Me.txSQLBenName.Name = "txSQLBenName"
        Me.txSQLBenName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txSQLBenName.Size = New System.Drawing.Size(133, 22)
        Me.txSQLBenName.TabIndex = 24
        Me.txSQLBenName.Visible = False
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(10, 120)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(88, 15)
        Me.Label37.TabIndex = 25
        Me.Label37.Text = "Benutzername"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label37.Visible = False
        Me.GroupBox7.Controls.Add(Me.Label51)
        Me.GroupBox7.Controls.Add(Me.lblErmittelterWertMDB)
        Me.GroupBox7.Controls.Add(Me.Label55)
        Me.GroupBox7.Controls.Add(Me.Button6)
        Me.GroupBox7.Controls.Add(Me.DateTimePickerMDB)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(10, 299)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(533, 67)
        Me.GroupBox7.TabIndex = 46
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Funktion testen"
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(12, 45)
        Me.Label51.Name = "Label51"
        Me.Label51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label51.Size = New System.Drawing.Size(102, 13)
        Me.Label51.TabIndex = 34
        Me.Label51.Text = "Anzahl Datensätze: "
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label51.Visible = False
        Me.lblErmittelterWertMDB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblErmittelterWertMDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblErmittelterWertMDB.Location = New System.Drawing.Point(396, 22)
        Me.lblErmittelterWertMDB.Name = "lblErmittelterWertMDB"
        Me.lblErmittelterWertMDB.Size = New System.Drawing.Size(129, 19)
        Me.lblErmittelterWertMDB.TabIndex = 26
        Me.lblErmittelterWertMDB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(295, 24)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(101, 15)
        Me.Label55.TabIndex = 23
        Me.Label55.Text = "Ermittelter Wert ="
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Location = New System.Drawing.Point(220, 19)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(42, 23)
        Me.Button6.TabIndex = 36
        Me.Button6.Text = "Test"
        Me.Button6.UseVisualStyleBackColor = True
        Me.DateTimePickerMDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePickerMDB.Location = New System.Drawing.Point(9, 20)
        Me.DateTimePickerMDB.Name = "DateTimePickerMDB"
        Me.DateTimePickerMDB.Size = New System.Drawing.Size(208, 21)
        Me.DateTimePickerMDB.TabIndex = 35
        Me.GroupBox5.Controls.Add(Me.txFeldnamePARalias)
        Me.GroupBox5.Controls.Add(Me.Label46)
        Me.GroupBox5.Controls.Add(Me.Label45)
        Me.GroupBox5.Controls.Add(Me.txSQLErgMalFaktor)
        Me.GroupBox5.Controls.Add(Me.cbSQLVerdichtungsArtTB)
        Me.GroupBox5.Controls.Add(Me.Label43)
        Me.GroupBox5.Controls.Add(Me.cbSQLVerdichtungTB)
        Me.GroupBox5.Controls.Add(Me.Label44)
        Me.GroupBox5.Controls.Add(Me.txSQLParameterAlias)
        Me.GroupBox5.Controls.Add(Me.lbSQLParameterAlias)
        Me.GroupBox5.Controls.Add(Me.txtMDBdatum)
        Me.GroupBox5.Controls.Add(Me.txtMDBparameter)
        Me.GroupBox5.Controls.Add(Me.txtMDBtabelle)
        Me.GroupBox5.Controls.Add(Me.Label50)
        Me.GroupBox5.Controls.Add(Me.Label52)
        Me.GroupBox5.Controls.Add(Me.Label53)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(10, 156)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(732, 137)
        Me.GroupBox5.TabIndex = 45
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Position des gesuchten Wertes innerhalb der Datenbank"
        Me.txFeldnamePARalias.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txFeldnamePARalias.Location = New System.Drawing.Point(181, 107)
        Me.txFeldnamePARalias.Name = "txFeldnamePARalias"
        Me.txFeldnamePARalias.Size = New System.Drawing.Size(138, 21)
        Me.txFeldnamePARalias.TabIndex = 30
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(10, 110)
        Me.Label46.Name = "Label46"
        Me.Label46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label46.Size = New System.Drawing.Size(150, 15)
        Me.Label46.TabIndex = 41
        Me.Label46.Text = "Feldname ParameterAlias"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(583, 88)
        Me.Label45.Name = "Label45"
        Me.Label45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label45.Size = New System.Drawing.Size(37, 13)
        Me.Label45.TabIndex = 39
        Me.Label45.Text = "Faktor"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label45, "Ergebnis * Faktor")
        Me.Label45.Visible = False
        Me.txSQLErgMalFaktor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSQLErgMalFaktor.Location = New System.Drawing.Point(622, 84)
        Me.txSQLErgMalFaktor.Name = "txSQLErgMalFaktor"
        Me.txSQLErgMalFaktor.Size = New System.Drawing.Size(50, 21)
        Me.txSQLErgMalFaktor.TabIndex = 34
        Me.txSQLErgMalFaktor.Text = "1"
        Me.txSQLErgMalFaktor.Visible = False
        Me.cbSQLVerdichtungsArtTB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSQLVerdichtungsArtTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSQLVerdichtungsArtTB.FormattingEnabled = True
        Me.cbSQLVerdichtungsArtTB.Location = New System.Drawing.Point(509, 56)
        Me.cbSQLVerdichtungsArtTB.Name = "cbSQLVerdichtungsArtTB"
        Me.cbSQLVerdichtungsArtTB.Size = New System.Drawing.Size(161, 23)
        Me.cbSQLVerdichtungsArtTB.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.cbSQLVerdichtungsArtTB, "Ermittelt aus den Rohdaten der Quelldatei:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Summe" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Minimalwert" & _
                Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mittelwert" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Maximalwert" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Einstellung wird auch für den Tag" & _
                "esbericht im " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Betriebstagebuch übernommen)")
        Me.cbSQLVerdichtungsArtTB.Visible = False
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(345, 60)
        Me.Label43.Name = "Label43"
        Me.Label43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label43.Size = New System.Drawing.Size(162, 15)
        Me.Label43.TabIndex = 37
        Me.Label43.Text = "Berechnung (aus Rohdaten)"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label43, "Ermittelt aus den Rohdaten der Quelldatei:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Summe" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Minimalwert" & _
                Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mittelwert" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Maximalwert")
        Me.Label43.Visible = False
        Me.cbSQLVerdichtungTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSQLVerdichtungTB.FormattingEnabled = True
        Me.cbSQLVerdichtungTB.Location = New System.Drawing.Point(509, 82)
        Me.cbSQLVerdichtungTB.Name = "cbSQLVerdichtungTB"
        Me.cbSQLVerdichtungTB.Size = New System.Drawing.Size(66, 23)
        Me.cbSQLVerdichtungTB.TabIndex = 33
        Me.ToolTip1.SetToolTip(Me.cbSQLVerdichtungTB, "Verdichtung der Rohdaten aus der " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Quelldatei in Minuten." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Dieser" & _
                " Zeitraum wird in den Tagesbericht gespeichert.")
        Me.cbSQLVerdichtungTB.Visible = False
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(326, 86)
        Me.Label44.Name = "Label44"
        Me.Label44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label44.Size = New System.Drawing.Size(180, 15)
        Me.Label44.TabIndex = 35
        Me.Label44.Text = "Rohdatenverdichtung (Minuten)"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label44, "Verdichtung der Rohdaten aus der " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Quelldatei in Minuten." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Dieser" & _
                " Zeitraum wird in den Tagesbericht gespeichert.")
        Me.Label44.Visible = False
        Me.txSQLParameterAlias.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSQLParameterAlias.Location = New System.Drawing.Point(509, 29)
        Me.txSQLParameterAlias.MinimumSize = New System.Drawing.Size(58, 4)
        Me.txSQLParameterAlias.Name = "txSQLParameterAlias"
        Me.txSQLParameterAlias.Size = New System.Drawing.Size(210, 21)
        Me.txSQLParameterAlias.TabIndex = 31
        Me.txSQLParameterAlias.Visible = False
        Me.lbSQLParameterAlias.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSQLParameterAlias.Location = New System.Drawing.Point(323, 33)
        Me.lbSQLParameterAlias.Name = "lbSQLParameterAlias"
        Me.lbSQLParameterAlias.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbSQLParameterAlias.Size = New System.Drawing.Size(185, 15)
        Me.lbSQLParameterAlias.TabIndex = 33
        Me.lbSQLParameterAlias.Text = "Parametername (Alias)"
        Me.lbSQLParameterAlias.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbSQLParameterAlias.Visible = False
        Me.txtMDBdatum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMDBdatum.Location = New System.Drawing.Point(181, 81)
        Me.txtMDBdatum.Name = "txtMDBdatum"
        Me.txtMDBdatum.Size = New System.Drawing.Size(138, 21)
        Me.txtMDBdatum.TabIndex = 29
        Me.txtMDBparameter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMDBparameter.Location = New System.Drawing.Point(181, 56)
        Me.txtMDBparameter.Name = "txtMDBparameter"
        Me.txtMDBparameter.Size = New System.Drawing.Size(138, 21)
        Me.txtMDBparameter.TabIndex = 28
        Me.txtMDBtabelle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMDBtabelle.Location = New System.Drawing.Point(181, 30)
        Me.txtMDBtabelle.Name = "txtMDBtabelle"
        Me.txtMDBtabelle.Size = New System.Drawing.Size(138, 21)
        Me.txtMDBtabelle.TabIndex = 27
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(10, 85)
        Me.Label50.Name = "Label50"
        Me.Label50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label50.Size = New System.Drawing.Size(103, 15)
        Me.Label50.TabIndex = 21
        Me.Label50.Text = "Feldname Datum"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(10, 60)
        Me.Label52.Name = "Label52"
        Me.Label52.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label52.Size = New System.Drawing.Size(124, 15)
        Me.Label52.TabIndex = 19
        Me.Label52.Text = "Feldname Parameter"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(10, 35)
        Me.Label53.Name = "Label53"
        Me.Label53.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label53.Size = New System.Drawing.Size(162, 15)
        Me.Label53.TabIndex = 18
        Me.Label53.Text = "Name der Datenbanktabelle"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtQuellpfad_MDB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuellpfad_MDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuellpfad_MDB.Location = New System.Drawing.Point(5, 92)
        Me.txtQuellpfad_MDB.Name = "txtQuellpfad_MDB"
        Me.txtQuellpfad_MDB.Size = New System.Drawing.Size(669, 21)
        Me.txtQuellpfad_MDB.TabIndex = 42
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(7, 75)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(271, 15)
        Me.Label48.TabIndex = 44
        Me.Label48.Text = "Dateipfad zur MS-Access(c) Datenbank   (*.mdb)"
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(680, 75)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(62, 39)
        Me.Button5.TabIndex = 43
        Me.ToolTip1.SetToolTip(Me.Button5, "Datenbank - Datei " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "oder Datenordner suchen")
        Me.Button5.UseVisualStyleBackColor = True
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(219, 41)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(31, 15)
        Me.Label39.TabIndex = 41
        Me.Label39.Text = "Ziel"
        Me.CBZielDB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBZielDB.FormattingEnabled = True
        Me.CBZielDB.Location = New System.Drawing.Point(257, 38)
        Me.CBZielDB.Name = "CBZielDB"
        Me.CBZielDB.Size = New System.Drawing.Size(163, 23)
        Me.CBZielDB.TabIndex = 40
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(31, 41)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(29, 15)
        Me.Label40.TabIndex = 39
        Me.Label40.Text = "Typ"
        Me.CBTypDB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBTypDB.FormattingEnabled = True
        Me.CBTypDB.Location = New System.Drawing.Point(66, 38)
        Me.CBTypDB.Name = "CBTypDB"
        Me.CBTypDB.Size = New System.Drawing.Size(105, 23)
        Me.CBTypDB.TabIndex = 38
    End Sub
End Class
