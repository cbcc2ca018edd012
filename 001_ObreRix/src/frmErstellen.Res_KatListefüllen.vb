' Translates the settings form into English and loads the category list from the database. Res
' replaces the captions, tooltips, tab titles and list-view column headers of the form's controls
' with English text, but only when Sprache equals "e"; any other value leaves the controls with
' whatever text they already have. KatListefüllen rebuilds the CBKategorien drop-down from table
' tblKAT in KatSort order. It opens the recordset through dbOpenRs on the connection Cn, keeps it
' in rsKatAdo, and closes and clears it before returning. Both methods touch controls, so they
' must run after the controls exist and on the UI thread.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.io
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports System.Resources


Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Two labels of the sampling-type page, declared WithEvents so handlers can be attached with
    ''' Handles clauses; Res later assigns their long explanatory texts.
    ''' </summary>
    Public WithEvents Label110 As System.Windows.Forms.Label
    Public WithEvents Label114 As System.Windows.Forms.Label

    ''' <summary>
    ''' Assigns English wording to the form's controls by direct property assignment, one control at
    ''' a time, with no resource lookup; a newly added control stays untranslated until a line for
    ''' it is added here.
    ''' </summary>
    Public Sub Res()
        ' The comparison is an exact, case-sensitive string match, so "E" or "en" leaves the whole
        ' form untranslated; there is no Else branch.
        If (Sprache = "e") Then

            ' Hiding GroupBox14 happens only in the English branch, so with any other language
            ' setting the group stays visible as designed.
            GroupBox14.Visible = False      'Speicher ist z.Zeit inaktiv

            ' ToolTip1 is the single tooltip provider for the form; SetToolTip replaces any
            ' earlier tip on the same control rather than adding a second one.
            ToolTip1.SetToolTip(Button24, "All parameter settings are copied to this to transfer to another parameter")
            ToolTip1.SetToolTip(Button9, "Parameter tree, open/close")
            ToolTip1.SetToolTip(TextBox1, "Searches for a parameter")
            ' Tab pages are addressed by position, not by name, so TabControl1 needs at least five
            ' pages, and reordering pages in the designer would put these titles on the wrong
            ' tabs.
            TabControl1.TabPages(0).Text = "Setup"
            TabControl1.TabPages(1).Text = "Options"
            TabControl1.TabPages(2).Text = "Others"
            TabControl1.TabPages(3).Text = "Licensing"
            TabControl1.TabPages(4).Text = "Database service"
            ' The same positional rule holds for TabControl3, TabControl5 and TabControl2, which
            ' each need at least four or three pages; a missing index throws
            ' ArgumentOutOfRangeException and stops the rest of the translation.
            TabControl3.TabPages(0).Text = "Generally"
            TabControl3.TabPages(1).Text = "Reports"
            TabControl3.TabPages(2).Text = "Password protection"
            TabControl3.TabPages(3).Text = "Sewage plant"
            TabControl5.TabPages(0).Text = "Rated sizes"
            TabControl5.TabPages(1).Text = "Calculation method"
            TabControl5.TabPages(2).Text = "Type of sample"
            TabControl5.TabPages(3).Text = "Others"
            TabControl2.TabPages(0).Text = "Generally"
            TabControl2.TabPages(1).Text = "Formulas"
            TabControl2.TabPages(2).Text = "Reports"
            Label2.Text = "Search"
            ' vbNewLine splits the caption over two lines, so the label must be tall enough or
            ' auto-sized to show both.
            Label36.Text = "Parameter" & vbNewLine & "settings"
            Button24.Text = "Copy"
            Button25.Text = "Paste"
            ' Category and parameter groups each get a caption on the button plus a longer
            ' tooltip, so both must be updated together when wording changes.
            GroupBox1.Text = "Edit category"
            btKatNeu.Text = "New"
            ToolTip1.SetToolTip(btKatNeu, "Create new category")
            Button4.Text = "Rename"
            ToolTip1.SetToolTip(Button4, "Rename Category")
            Button5.Text = "Delete"
            ToolTip1.SetToolTip(Button5, "Delete Category")
            GroupBox8.Text = "Edit parameter"
            Button7.Text = "New"
            ToolTip1.SetToolTip(Button7, "Create new parameter")
            Button6.Text = "Rename"
            ToolTip1.SetToolTip(Button6, "Rename parameter")
            Button3.Text = "Delete"
            ToolTip1.SetToolTip(Button3, "Delete parameter")
            Button8.Text = "Move"
            ToolTip1.SetToolTip(Button8, "Move parameter to another category")
            ' Field labels for the parameter settings; only the captions change, while the values
            ' in the neighbouring inputs are left untouched.
            Label6.Text = "Default value"
            CheckBox1.Text = "Default value is last value"
            Label7.Text = "Limit min"
            Label8.Text = "Limit max"
            Label9.Text = "Limit min in DW"
            Label10.Text = "Value range min"
            Label11.Text = "Value range max"
            Label12.Text = "Unit"
            Label13.Text = "Decimal places"
            Label14.Text = "Autom.marking"
            Label15.Text = "Data Type"
            Label16.Text = "Parameter assignment"
            Label3.Text = " Notes to the parameter"
            Label17.Text = "Parameter No."
            Label18.Text = "Dimensioning No."
            ' The save button and the auto-save checkbox are translated independently; the
            ' checkbox caption says nothing of when saving happens, and that behaviour lives in
            ' their handlers.
            Button10_Speichern.Text = "Save settings"
            CheckBox2.Text = "Automatically save settings"
            ToolTip1.SetToolTip(CheckBox2, "Automatically save all settings")
            Label19.Text = "Formula / Function"
            Label24.Text = "Result x factor"
            ToolTip1.SetToolTip(Button2, "Clear formula")

            GroupBox3.Text = "Parameters, required for the calculation"

            ' Report options are grouped by daily, monthly and annual report; CheckBox5 and
            ' CheckBox10 get identical text, as do CheckBox4 and CheckBox11 apart from word order.
            GroupBox15.Text = "Daily reports"
            Label49.Text = "Takeover Filter: Daily report in Monthly Report"
            GroupBox6.Text = "Monthly Reports"
            CheckBox4.Text = "DW- Mark values yellow"
            CheckBox5.Text = "Show overruns"                                           '******* 22.08.2011
            CheckBox6.Text = "Calculation ONLY at DW (formula column)"
            CheckBox3.Text = "Calculate sum"
            GroupBox7.Text = "Annual Reports"
            ' The note tells the user that each ticked statistic becomes its own column in the
            ' annual report, which explains why the next eight checkboxes are listed one by one.
            Label34.Text = "(Each tick is displayed as a separate column in the annual report.)"
            CheckBox15.Text = "Sum"
            CheckBox14.Text = "Min value"
            CheckBox13.Text = "Average"
            CheckBox12.Text = "Max value"
            CheckBox19.Text = "Number of measurements"
            CheckBox18.Text = "Number of exceedances"
            CheckBox17.Text = "Average freight (kg/d)"
            CheckBox16.Text = "Efficiency"
            ' Eight checkboxes receive the identical caption "In DW", so a change of wording must
            ' be repeated on all eight.
            CheckBox20.Text = "In DW"                                      '02.05.2013
            CheckBox21.Text = "In DW"                                      '02.05.2013
            CheckBox23.Text = "In DW"                                      '02.05.2013
            CheckBox22.Text = "In DW"                                      '02.05.2013
            CheckBox27.Text = "In DW"                                      '02.05.2013
            CheckBox26.Text = "In DW"                                      '02.05.2013
            CheckBox25.Text = "In DW"                                      '02.05.2013
            CheckBox24.Text = "In DW"                                      '02.05.2013


            CheckBox8.Text = "Draw a thin line left"
            CheckBox9.Text = "Draw a thick line left"

            CheckBox11.Text = "Mark DW values yellow"           '******* 22.08.2011
            CheckBox10.Text = "Show overruns"                   '******* 22.08.2011

            ' Label42 is the only caption on its row; its neighbouring controls are not translated
            ' here.
            Label42.Text = "2. Efficiency parameters"             '27.7.2016

            ' Licensing page: the captions number the steps 1 to 6 across Label44, Label45,
            ' Button14, Label43 and BtnDBVerbinden, so renumbering one step means editing several
            ' controls.
            Label39.Text = "License"
            GroupBox12.Text = "Licensing"
            Label47.Text = "Your serial number"
            Label46.Text = "Valid only on this computer"
            Label44.Text = "1. Name of the operating log"
            Label45.Text = "2. Registration number for this Operating log (license)"
            Button14.Text = "3. Activate License"
            Button16.Text = "New"
            ToolTip1.SetToolTip(Button16, "Creates a new license for an operating log")
            ToolTip1.SetToolTip(Button13, "Select the path to database")
            ToolTip1.SetToolTip(Button17, "Deletes a license for an operating log")
            ' Chr(13) & Chr(10) is a carriage return and line feed pair, the same as vbNewLine, so
            ' each pair starts a new line inside the label.
            Label35.Text = "Please forward this serial number to the 'DWA' in Germany." & Chr(13) & Chr(10) & "Email: info@licensing.example or Tel: +49 0000 000 000" & Chr(13) & Chr(10) & "You will receive your registration number."
            Label58.Text = "----- Each operating log requires its OWN license! -----" & Chr(13) & Chr(10) & "1. Assign a meaningful name for the operating log.  e.g. KA My Town." & Chr(13) & Chr(10) & "2. Enter the registration number for this operating log." & Chr(13) & Chr(10) & "Please note the registration number for reinstallation." & Chr(13) & Chr(10) & "3. Click [Activate License] button"
            GroupBox5.Text = "Connect operating log license with database"
            Label43.Text = "4. File path to the Operating log database"
            ' The longest multi-line texts, such as this one with seven lines, depend on the
            ' label's size in the designer; longer English wording can be clipped.
            Label59.Text = "----- Each operating log requires its OWN license! -----" & Chr(13) & Chr(10) & "4. Enter the file path (location) to the database for the selected operating log." & Chr(13) & Chr(10) & "- The default database name starts with 'database_...   (eg. database_MyTown.mdb)" & Chr(13) & Chr(10) & "5. Click button [Connect the operating log to database]" & Chr(13) & Chr(10) & "6. The name of the operating log is finally displayed top left of the main program." & Chr(13) & Chr(10) & "Licensing is complete now."
            BtnDBVerbinden.Text = "5. Connect the operating log to database"
            ' The warning text is set here regardless of whether the label is currently visible,
            ' so it is ready whenever the database connection step shows it.
            lbWarnHinweis.Text = "Please wait! This process can take a long time depending on the size of the database or processing power."
            Button13.Text = "Path to Database"

            ' Database-service page: Label62, Label37, Label5, Label60 and Label61 explain the
            ' buttons translated below, so button captions and explanations should stay
            ' consistent.
            Label62.Text = "Backup Database. (Backup)" & Chr(13) & Chr(10) & "The database is the heart of the operating log. All data and your settings will be saved there." & Chr(13) & Chr(10) & "Regularly back up the database to a safe place!" & Chr(13) & Chr(10) & "If possible, not to this computer, but on an external " & Chr(13) & Chr(10) & "Disk. (for example, USB stick or external hard drive.)"
            Label37.Text = "Enter the name of backup-folder. In this folder are stored backup-copies of the database." & Chr(13) & Chr(10) & "Please input line leave blank to change the default folder 'backup' is used."
            Label5.Text = "This function deletes all files that are older than 1 month from the backup folder." & Chr(13) & Chr(10) & "Note: The operating log created autom. once a day when exiting a Backup-copy of the database." & Chr(13) & Chr(10) & "The backup folder (Backup) can be found in the installation folder." & Chr(13) & Chr(10) & "Alternatively, you can set a different backup folder in the command line. "
            Label60.Text = "Update database:" & Chr(13) & Chr(10) & "With this function you can repair the database " & Chr(13) & Chr(10) & "and update if a mistake."
            Label61.Text = "Compact Database." & Chr(13) & Chr(10) & "In the database, any unused areas are cleared and released." & Chr(13) & Chr(10) & "Please note that the operating log is closed." & Chr(13) & Chr(10) & "Quit all open also temporarily 'DALTETEC data logger'. "
            ' Button27 and Button30 carry two-line captions built with a CR LF pair, so those
            ' buttons must be high enough to show both lines.
            Button23.Text = "Backup Database"
            Button29.Text = "Hint"
            Button27.Text = "Deletes old backup-" & Chr(13) & Chr(10) & "database files"
            btDBreparieren.Text = "Update database"
            Button11.Text = "Compress Database"
            ToolTip1.SetToolTip(Button23, "Save current database to disk.")
            ToolTip1.SetToolTip(Button28, "Select a backup folder (path)")
            ToolTip1.SetToolTip(Button27, "Delete the old database copies")
            ToolTip1.SetToolTip(btDBreparieren, "Updates the current database")
            ToolTip1.SetToolTip(Button11, "Compact and repair the current database")

            GroupBox11.Text = "Reset 'data logger'"
            Label40.Text = "If error message: 'The DALTETEC data logger is already open.'" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "If the data logger is NOT opened and this message appears," & Chr(13) & Chr(10) & "then click on the button to fix the error. "
            Button30.Text = "Reset" & Chr(13) & Chr(10) & "'Data Logger'"

            ' Branding settings: four text lines and one logo path, matching the four line labels
            ' and the logo label that follow.
            Label38.Text = "If you want to insert your company name, address, contact details or your logo in the main window" & Chr(13) & Chr(10) & "of the operating log, then you can setting this here." & Chr(13) & Chr(10) & "Max. 4 lines and 1 logo (* .jpg) are possible."
            Label65.Text = "Line 1 (Name)"
            Label70.Text = "Line 2"
            Label66.Text = "Line 3"
            Label72.Text = "Line 4"
            Label71.Text = "File path to your logo."
            ToolTip1.SetToolTip(btBrandLogo, "Setting the file path to your logo.")
            cbBrandFensterFixieren.Text = "Fix main window"

            ' Plant and authority detail labels; "Any other information" appears on three
            ' different labels.
            Label77.Text = "Name of wastewater plant"
            Label78.Text = "Name of company"
            Label79.Text = "Facility item"
            Label81.Text = "Any other information"
            Label80.Text = "County (license plate)"
            Label84.Text = "District Office"
            Label83.Text = "Water Authority"

            Label90.Text = "Street"
            Label89.Text = "Zip, City"
            Label88.Text = "Phone"
            Label86.Text = "eMail"
            Label85.Text = "Internet address"
            Label57.Text = "Any other information"
            Label82.Text = "Any other information"

            GroupBox22.Text = "Address of facility"
            GroupBox21.Text = "Address of the authorities"

            Button20.Text = " Save options"

            ' Report behaviour options and the percentile setting share the Options page with the
            ' branding and address fields.
            GroupBox4.Text = "Reports"
            CheckBox31.Text = "At the end of the table, move the InputBox at the beginning of the table and in the next row."
            CheckBox28.Text = "When opening the operating log, the last active report is automatically reloaded."
            Label41.Text = "Percentile Max (setting for the evaluation report)"

            ' GroupBox14 still gets its English caption even though it was hidden at the top of
            ' this branch, so making it visible again needs no further translation.
            GroupBox14.Text = "Save Subsequent changes"
            Label52.Text = "The operating log is a document, and accordingly, the legal requirements " & Chr(13) & Chr(10) & "must be complied with in this regard." & Chr(13) & Chr(10) & "Any subsequent change must be documented in the operating log." & Chr(13) & Chr(10) & "It must be appreciated in retrospect, what value has been changed, and that " & Chr(13) & Chr(10) & "person has made this change." & Chr(13) & Chr(10) & "If needed, these changes can be printed."
            Label63.Text = "Function:" & Chr(13) & Chr(10) & "The current day, as well as empty cells from earlier days " & Chr(13) & Chr(10) & "will be not observed." & Chr(13) & Chr(10) & "Value changes of earlier days are saved. "
            Button19.Text = "Show changes"

            ' Password page texts describe three access levels; the enforcement of those levels is
            ' not done here, only their description.
            Label53.Text = "Master password = Parent Access (Blocks all other additions)" & Chr(13) & Chr(10) & "Administrator = Fully Authorized access" & Chr(13) & Chr(10) & "User = Restricted Access "
            Label32.Text = "- Information to the master password -" & Chr(13) & Chr(10) & "To deny access to the operating log for ALL other people, you can set a master password. " & Chr(13) & Chr(10) & "This master password is superior to all passwords that exist." & Chr(13) & Chr(10) & "To allow access to other people again, the master password must be deleted."
            Label51.Text = "- Enter the names of the authorized person." & Chr(13) & Chr(10) & "- If at least 1 person is registered, an access dialog appears when the program start." & Chr(13) & Chr(10) & "- At least one access must have administrative rights, otherwise the limited access will not be enabled. "
            GroupBox13.Text = "Authorized persons"
            Label33.Text = "Person"
            Label50.Text = "Password"
            Label54.Text = "Retype password"
            Label55.Text = "Authorization level"
            butPW_Hinzufügen.Text = "Add"
            butPW_Löschen.Text = "Delete"
            ' Columns are addressed by index, so ListView1 must have at least four columns, and
            ' their order must stay No., Person, Password, Authorization level.
            ListView1.Columns(0).Text = "No."
            ListView1.Columns(1).Text = "Person"
            ListView1.Columns(2).Text = "Password"
            ListView1.Columns(3).Text = "Authorization level"

            GroupBox18.Text = "Rated size"
            Label75.Text = "Rated size of the sewage plant"
            Label74.Text = "Real connected inhabitants"
            Label73.Text = "Maximum daily influent at DW  (m³/d)"
            Label69.Text = "Maximum daily influent RW+DW  (m³/d)"
            Label68.Text = "Maximum BOD5 influent load (kg/d)"
            Label67.Text = "Peak influent at DW (l/s) or (m³/h)"
            Label76.Text = "Annual amount of wastewater (DW)"
            ' Both radio buttons get the same short text; the wording that tells them apart is on
            ' Label91 and Label92.
            GroupBox19.Text = "Inhabitants (IH) - Calculation methods"
            RadioButton1.Text = "IH"
            RadioButton2.Text = "IH"
            Label91.Text = "from influent BOD5"
            Label92.Text = "from influent COD (default)"
            ' Label56 and Label93 explain how CheckBox33 changes the inhabitant calculation, so
            ' their wording should change together with that checkbox's meaning.
            Label56.Text = "<- Note to IH - determination:" & Chr(13) & Chr(10) & "If not checked, so the IH-calculation is based on the monthly average values of daily influent (Qd) and influent BOD5 / COD measurements."
            CheckBox33.Text = "Determine of the Inhabitants load (freight) . Measurement only from day's measurement (RW + DW) (default)"
            Label93.Text = "To calculate the BOD5 / COD influent value, is used with the daily influent (Qd) of the same date." & Chr(13) & Chr(10) & "This calculation method is provided as standard."
            ' Effluent and influent groups each offer a 24h-only and a 2h-only checkbox; the
            ' influent group adds a DW-only option.
            GroupBox16.Text = "Effluent"
            CheckBox35.Text = "Only use 24h values"
            CheckBox36.Text = "Only use 2h values"
            GroupBox17.Text = "Influent"
            CheckBox38.Text = "Only use 24h values"
            CheckBox37.Text = "Only use 2h values"
            CheckBox34.Text = "Only use DW values"
            GroupBox10.Text = "Annual amount of wastewater (AAW) - For calculation method in the annual report"
            CheckBox40.Text = "AAW, sum of all influent DW-days [m³/d] and the number DW-days detect (default)"
            CheckBox39.Text = "AAW, sum of the column 'monthly amount of wastewater' calculated."

            ' The N-period labels ("N-period", "to") frame a from/to pair of inputs whose values
            ' are not set here.
            GroupBox23.Text = "N - Settings for the annual report"
            Label94.Text = "Enter here the evaluation period for the N-effluent values in the annual report." & Chr(13) & Chr(10) & "(NH4-N, NO3-N, NO2-N, N-total (Ninorg.), N-total (TN))"
            Label95.Text = "N-period"
            Label96.Text = "to"
            Label98.Text = "Note: N-values outside of the time period will NOT appear and calculated in the annual report."

            ' Label114 holds the longest sampling-type note, including a blank line made by two CR
            ' LF pairs in a row.
            Label114.Text = "Note:" & Chr(13) & Chr(10) & "The operating log requires the sampling type, 2h-sample or 24h-sample for some calculations." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Thus, the correct sampling type your laboratory measurements that you have entered in the reports is detected," & Chr(13) & Chr(10) & "You must identify these measurements. You need a separate column in the report." & Chr(13) & Chr(10) & "In this column, enter at the day of the measurements,the type of sampling. (For example 2h measurement or measurement 24h)"
            GroupBox26.Text = "Identification of the type of sampling in the reports"
            Label112.Text = "Identification of 2h samples"
            Label117.Text = ""
            Label111.Text = "Identification of 24h samples"
            Label116.Text = ""
            Label113.Text = "Identification of stitch samples"
            Label115.Text = ""
            ' Label110 explains that the 2h, 24h and stitch sample identifiers must not contain
            ' each other's character sequences.
            Label110.Text = "Note The label must be unique!" & Chr(13) & Chr(10) & "The combination of characters that you e.g. Enter at the 2h samples " & Chr(13) & Chr(10) & "must not be present in the other sampling types."
            GroupBox27.Text = "Set Column name for the sample type."
            Label64.Text = "(EFFLUENT) - Name of the sampling column in the monthly report for the EFFLUENT - Measurements"
            Label118.Text = "(INFLUENT) - Name of the sampling column in the monthly report for the INFLUENT - Measurements"

            Label104.Text = "Laboratory"
            Label105.Text = "Flowmeter (manufacturer, procedure)"

            ' ODL limit-change group; only the texts are set here, and the Save button's logic is
            ' handled elsewhere in the class.
            GroupBox25.Text = "Oxygen demand level  (ODL) - Limit changes"
            Label106.Text = "If a limit value should change once, then you can change it here." & Chr(13) & Chr(10) & "Always enter the highest value of the ODL-stage in the input field." & Chr(13) & Chr(10) & "The remaining data is automatically determined by the program."
            Label107.Text = "Parameter"
            Label108.Text = "Limit stage"
            Label109.Text = "New limit"
            Button22.Text = "Save"

        End If

    End Sub

    ''' <summary>
    ''' Refills CBKategorien with one blank entry followed by every KategorieName from tblKAT. For
    ''' rows with KatSort 1 "A" and 2 "B", the list becomes "", "A", "B", so a category at recordset
    ''' position i lands at combo index i+1.
    ''' </summary>
    Public Sub KatListefüllen()
        Dim s As String
        ' Clearing first makes repeated calls rebuild the list instead of appending duplicates.
        CBKategorien.Items.Clear()
        ' The leading blank entry lets the user choose no category; any code that maps the
        ' selected index to a row must subtract one for it.
        CBKategorien.Items.Add("")

        ' ORDER BY KatSort sets the display order; rows with equal KatSort values come back in an
        ' order the query does not define.
        rsKatAdo = dbOpenRs(Cn, "SELECT * FROM tblKAT ORDER BY KatSort", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' MoveFirst is only called when rows exist, because calling it on an empty recordset
        ' raises an error; for an empty table the combo keeps only the blank entry.
        If rsKatAdo.EOF = False Then
            rsKatAdo.MoveFirst()
        End If

        Do Until rsKatAdo.EOF
            ' Concatenating with "" turns a null KategorieName into an empty string instead of
            ' failing, so such a row shows as an extra blank item.
            s = rsKatAdo("KategorieName").Value & ""
            CBKategorien.Items.Add(s)
            rsKatAdo.MoveNext()
        Loop
        ' Closing releases the recordset before the method returns; setting the field to Nothing
        ' means later code must reopen it rather than reuse it.
        rsKatAdo.Close()
        rsKatAdo = Nothing
    End Sub

End Class
