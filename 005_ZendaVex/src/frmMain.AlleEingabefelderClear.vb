' Resets the form's input controls to a starting state. It covers a CSV/text section, a group of
' tx-prefixed fields, a database (MDB) section and a spreadsheet (XLS) section. Most text boxes
' and labels are emptied, while the target combo boxes, separator and radio button get fixed
' defaults. The default target text depends on the Sprache field.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Variablen"

    ''' <summary>
    ''' These controls are declared WithEvents, so Handles clauses elsewhere in the partial class
    ''' can attach to their events.
    ''' </summary>
    Friend WithEvents RBQuelleGleich As System.Windows.Forms.RadioButton
    Friend WithEvents TBKennung As System.Windows.Forms.TextBox
    Friend WithEvents txtQuellpfad_CSV As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents LabelErmittelterWert As System.Windows.Forms.Label
    Friend WithEvents txtXLSparameterSpalte As System.Windows.Forms.TextBox
    Friend WithEvents txtXLStabelle As System.Windows.Forms.TextBox
    Friend WithEvents txtQuellpfad_XLS As System.Windows.Forms.TextBox
    Friend WithEvents txtXLSdatumZelle As System.Windows.Forms.TextBox
    Friend WithEvents txtXLSparameterZelle As System.Windows.Forms.TextBox

#End Region

#Region "Methoden"
    ''' <summary>
    ''' Reads only Sprache and writes only control properties, so it can be called repeatedly with
    ''' the same result.
    ''' </summary>
    Public Sub AlleEingabefelderClear()

        CBTypCSV.Text = ""
        ' Only the exact value "e" gives "Monthly Report"; any other value, including empty, gives
        ' "Monatsbericht".
        If Sprache = "e" Then CBZielCSV.Text = "Monthly Report" Else CBZielCSV.Text = "Monatsbericht"
        ' The separator defaults to a semicolon, not an empty string.
        CBTrenner.Text = ";"
        cb1000erPunkt.Checked = False
        txtQuellpfad_CSV.Text = ""
        RBQuelleGleich.Checked = True
        TBKennung.Text = ""
        TextBox1.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        LabelErmittelterWert.Text = ""

        ' These fields are cleared to empty with no default values.
        txBEBeginn.Text = ""
        txBEEnde.Text = ""
        txBEHmaxM.Text = ""
        txBEHmaxZeit.Text = ""
        txBÜBeginn.Text = ""
        txBÜEnde.Text = ""
        txBÜm3.Text = ""
        txKÜm3.Text = ""

        CBTypDB.Text = ""
        ' This repeats the target default from the CSV section. Changing the default text means
        ' editing all three sections.
        If Sprache = "e" Then CBZielDB.Text = "Monthly Report" Else CBZielDB.Text = "Monatsbericht"
        txtQuellpfad_MDB.Text = ""
        txtMDBtabelle.Text = ""
        txtMDBparameter.Text = ""
        txtMDBdatum.Text = ""
        lblErmittelterWertMDB.Text = ""

        CBTypXLS.Text = ""
        ' This is the same language-dependent target default again, for the spreadsheet section.
        If Sprache = "e" Then CBZielXLS.Text = "Monthly Report" Else CBZielXLS.Text = "Monatsbericht"
        txtQuellpfad_XLS.Text = ""
        txtXLStabelle.Text = ""
        txtXLSdatumSpalte.Text = ""
        txtXLSparameterSpalte.Text = ""
        txtXLSdatumZelle.Text = ""
        txtXLSparameterZelle.Text = ""
        lblErmittelterWertXLS.Text = ""

    End Sub

#End Region

End Class
