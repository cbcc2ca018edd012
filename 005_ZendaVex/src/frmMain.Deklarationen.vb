' Declarations the designer files use but do not hold (the usual Designer.vb head), and fields used and declared nowhere.
Partial Public Class frmMain
    ''' <summary>
    ''' Holds the designer-created components; Dispose releases it only when called with disposing
    ''' True.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Button1, Button10, Button10_Speichern, Button13, Button3, Button4, Button7, ButtonSofort, ButtonSofortTB As System.Windows.Forms.Button
    Friend WithEvents CBAufVortagTB, cbAbDatumEinlesen As System.Windows.Forms.CheckBox
    Friend WithEvents ColHeader1_Par, ColHeader2_Kat, ColHeader4KatID, ColZiel, ColumnHeader3_DBNr As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox1, GroupBox13, GroupBox14, GroupBox16, GroupBox2, GroupBoxDateiname As System.Windows.Forms.GroupBox
    Friend WithEvents Label1, Label10, Label11, Label12, Label13, Label15, Label16, Label17, Label18, Label19, Label2, Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21, Label22, Label3, Label30, Label31, Label4, Label49, Label5, Label56, Label57, Label58, Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60, Label62, Label63, Label67, Label7, Label8, Label9 As System.Windows.Forms.Label
    Friend WithEvents MaskedUhrzeit0001, MaskedUhrzeit0001TB, MaskedUhrzeitTB As System.Windows.Forms.MaskedTextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox15, PictureBox16, PictureBox17, PictureBox18, PictureBox25, PictureBox26, enPBcsv1, enPBcsv2, enPBcsv3, enPBmdb, pbHelpDB, pbHelpH260 As System.Windows.Forms.PictureBox
    Friend WithEvents pbHelpTyp1_1, pbHelpTyp1_2, pbHelpTyp2_1, pbHelpTyp2_2 As System.Windows.Forms.PictureBox
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents RBAlleParameter, RBEinParameter, RBQuelleMitDatum, RBQuelleNeueste, RBUhrzeitTB As System.Windows.Forms.RadioButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents TabControl6 As System.Windows.Forms.TabControl
    Friend WithEvents TabAccess, TabCSV, TabConfig, TabExcel, TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txBemerkungen As System.Windows.Forms.TextBox
    Friend WithEvents TimerAusleseverzBeimStart, TimerLoggerAusschalten, TimerLoggerEinAusInRegistry, TimerOPCaktualisieren As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public rsOPCAdo As ADODB.Recordset
    ''' <summary>
    ''' rsPWAdo is opened by dbOpenRs in cbDLSchreibschutzAdmin_MouseUp for the password scan, then
    ''' closed and set to Nothing there.
    ''' </summary>
    Private rsPWAdo, rsDatenAdo2, rsWakaAdo, rsOPC2Ado As ADODB.Recordset
    Private NextAusgabeStartMB As Date
    Private selLV1Idx, OPCAnzahl, intOPCStörungAnz As Integer
    Private selLV1Parameter, selLV1Kategorie, selLV1DBNr, selLV1KatID, selLV1DBNrCopy, strOPCStörungDatumAlt, strOPCStörungTextAlt, strOPCStörungItem As String
    Private btnConnectFlag, OpcAktivFlag As Boolean
    ' 006's "don't read OPC" switch, which the linked 006 frmMain.WertHolenAusQuelleAuto_WertInDBspeichern.vb reads: 005 reads no OPC, so it is a value that stays on, not a control.
    Private ReadOnly cbOPCNichtAuslesen As Object = New With {.Checked = True}
    ''' <summary>
    ''' Answers from the Environment flags and does not read hProcess, so the result describes the
    ''' current process whatever handle is passed. A 32-bit process on 64-bit Windows gives True,
    ''' and a 64-bit process gives False. The function always returns True, so the False branch in
    ''' InternalCheckIsWow64 is not reached through it.
    ''' </summary>
    Private Shared Function IsWow64Process(ByVal hProcess As IntPtr, ByRef wow64Process As Boolean) As Boolean
        wow64Process = Environment.Is64BitOperatingSystem AndAlso Not Environment.Is64BitProcess ' managed stand-in for kernel32's IsWow64Process
        Return True
    End Function
    ''' <summary>
    ''' Releases components only on an explicit Dispose (disposing True), not from the finalizer.
    ''' The base call then releases the form's own resources, so it must stay last.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
