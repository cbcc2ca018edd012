' Declares the controls that show and edit an SBW 4.0 record as fields of frmMain: text boxes for
' the values, with labels, radio buttons and group boxes around them. Each field is Friend
' WithEvents, so any method of frmMain can handle a control's events with a Handles clause, and
' that binding moves along when the field is given a new control. Many controls come in pairs
' whose second name ends in XL, such as txSBW4ParNameBU and txSBW4ParNameBUXL. Every field stays
' Nothing until a control instance is assigned to it.
Imports System.Net.Sockets
Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "SBW-Datensatz"


#Region "SBW 4.0 Datenstruktur"

    ''' <summary>
    ''' Friend lets any code in the same assembly reach these controls directly, not only frmMain
    ''' itself.
    ''' </summary>
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents txSBW4Zeitstempel As System.Windows.Forms.TextBox
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents txSBW4Faktor As System.Windows.Forms.TextBox

    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents txSBW4ParNameHöhenstand As System.Windows.Forms.TextBox
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents txSBW4ParNameBU As System.Windows.Forms.TextBox
    Friend WithEvents txSBW4ParNameKU As System.Windows.Forms.TextBox
    Friend WithEvents txSBW4BENullM As System.Windows.Forms.TextBox
    Friend WithEvents Label102 As System.Windows.Forms.Label
#End Region

    Friend WithEvents Label130 As System.Windows.Forms.Label
    ''' <summary>
    ''' A radio button clears the other buttons only within its own parent container, so whether
    ''' rbUberlaufMengeM3 and rbUberlaufMengeLS exclude each other depends on where they are placed,
    ''' not on being declared together.
    ''' </summary>
    Friend WithEvents rbUberlaufMengeM3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbUberlaufMengeLS As System.Windows.Forms.RadioButton
    Friend WithEvents txKÜDauer As System.Windows.Forms.TextBox
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents txKÜBeginn As System.Windows.Forms.TextBox
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents txKÜEnde As System.Windows.Forms.TextBox
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents txXLSKÜDauer As System.Windows.Forms.TextBox
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents txXLSKÜBeginn As System.Windows.Forms.TextBox
    Friend WithEvents Label133 As System.Windows.Forms.Label
    Friend WithEvents txXLSKÜEnde As System.Windows.Forms.TextBox
    Friend WithEvents Label135 As System.Windows.Forms.Label
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents txNiederschlag As System.Windows.Forms.TextBox
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents txSBW4ParNameNiederschlag As System.Windows.Forms.TextBox
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents txXLSNiederschlag As System.Windows.Forms.TextBox
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents txSBW4KUcm As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The same holds for rbCM and rbM. To find the chosen option, code must test Checked on each
    ''' button, because a container holds no selected value of its own.
    ''' </summary>
    Friend WithEvents rbCM As System.Windows.Forms.RadioButton
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents rbM As System.Windows.Forms.RadioButton
    Friend WithEvents lbmcm1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox26 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents lbmcm3XL As System.Windows.Forms.Label
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents txSBW4BUmXL As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox27 As System.Windows.Forms.GroupBox
    Friend WithEvents Label140 As System.Windows.Forms.Label
    Friend WithEvents rbUberlaufMengeLSXL As System.Windows.Forms.RadioButton
    Friend WithEvents rbUberlaufMengeM3XL As System.Windows.Forms.RadioButton
    Friend WithEvents lbmcm2XL As System.Windows.Forms.Label
    Friend WithEvents lbmcm1XL As System.Windows.Forms.Label
    Friend WithEvents GroupBox28 As System.Windows.Forms.GroupBox
    Friend WithEvents rbCMXL As System.Windows.Forms.RadioButton
    Friend WithEvents Label143 As System.Windows.Forms.Label
    Friend WithEvents rbMXL As System.Windows.Forms.RadioButton
    Friend WithEvents txSBW4KUmXL As System.Windows.Forms.TextBox
    Friend WithEvents txSBW4BENullMXL As System.Windows.Forms.TextBox
    Friend WithEvents txSBW4ZeitstempelXL As System.Windows.Forms.TextBox
    Friend WithEvents txSBW4ParNameNiederschlagXL As System.Windows.Forms.TextBox
    Friend WithEvents Label144 As System.Windows.Forms.Label
    Friend WithEvents Label145 As System.Windows.Forms.Label
    Friend WithEvents Label146 As System.Windows.Forms.Label
    Friend WithEvents txSBW4ParNameBUXL As System.Windows.Forms.TextBox
    Friend WithEvents txSBW4ParNameKUXL As System.Windows.Forms.TextBox
    Friend WithEvents Label147 As System.Windows.Forms.Label
    Friend WithEvents Label148 As System.Windows.Forms.Label
    ''' <summary>
    ''' A TextBox's Text is always a string, so code that needs a number from txSBW4NutzwertXL or
    ''' similar boxes must parse it and deal with empty or non-numeric input.
    ''' </summary>
    Friend WithEvents txSBW4NutzwertXL As System.Windows.Forms.TextBox
    Friend WithEvents Label149 As System.Windows.Forms.Label
    Friend WithEvents txSBW4PARXL As System.Windows.Forms.TextBox
    Friend WithEvents Label150 As System.Windows.Forms.Label

#End Region

End Class
