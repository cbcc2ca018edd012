' Applies saved appearance settings to the main form and to several controls of frmBericht. Three
' values are read in turn from section "My.Settings" of the file named by INIDatei through
' INI.iniR, each time reusing the shared buffer sb and taking its text after the call. The first
' is a font size kept in SchriftGr, the second picks which set of hidden picture-box images goes
' onto the toolbar and side-menu buttons, and the third picks the background colors. The icon and
' color steps each run inside their own Try with an empty Catch, so one failing assignment
' silently skips the rest of that step while later steps still run.
Imports System.Text
Partial Public Class frmMain
    Inherits Form


    ''' <summary>
    ''' Can be called more than once; each call re-reads the settings file and reassigns only the
    ''' controls the chosen branches name, so controls a branch skips keep whatever an earlier call
    ''' or the designer gave them.
    ''' </summary>
    Public Sub MainFarbe()
        Me.MyStringIcon = "0"
        ' The passed capacity bounds how much text the call may put into sb, and the default "9"
        ' is what the key falls back to when absent, so a missing key ends up as size 9 without
        ' reaching the Catch.
        INI.iniR("My.Settings", "MenüSchriftGr", "9", sb, sb.Capacity, INIDatei)
        MySchriftGr = sb.ToString
        Try
            ' CInt accepts numeric text such as "12" and gives 12; text like "abc" or an empty
            ' string throws, and the Catch below turns that into the fallback.
            SchriftGr = CInt(MySchriftGr)
        Catch ex As Exception
            ' Fallback matches the INI default, so a missing key and an unreadable value both give
            ' size 9.
            SchriftGr = 9
        End Try


        Me.MyStringIcon = "0"
        ' Unlike the font key, this default is empty, so when the key is missing the text is ""
        ' and neither case below matches, leaving the button images as they were before the call.
        INI.iniR("My.Settings", "MenüfarbeIcons", "", sb, sb.Capacity, INIDatei)
        Me.MyStringIcon = sb.ToString
        ' An exception from any image or tooltip assignment is swallowed, so buttons earlier in
        ' the chosen block keep their new images while later ones stay unchanged.
        Try

            ' Only the exact strings "0" and "1" are handled; any other text, including
            ' surrounding spaces, changes no icon.
            Select Case MyStringIcon
                ' Style "0" copies every image from the picture boxes whose names end in SW, both
                ' onto the toolbar buttons and onto the matching btMenu_ side buttons, so the two
                ' menus show the same icon for the same action.
                Case "0"
                    ToolStripButton1.Image = PBEinstellungenSW.Image
                    ToolStripButton4.Image = PBBerichteSW.Image
                    ToolStripButton8.Image = PBExtrasSW.Image
                    ToolStripButton5.Image = PBAuswertungSW.Image
                    ToolStripButtonArchiv.Image = PBArchivSW.Image
                    ToolStripButton6.Image = PBDruckerSW.Image
                    ToolStripButton7.Image = PBInfoLeerSW.Image
                    ' The help button's tooltip is rewritten per style so its wording matches the
                    ' help images chosen in that branch.
                    ToolStripButton7.ToolTipText = "--  Programmhilfe  --" & vbNewLine & "Graues Symbol = Keine neuen Informationen" & vbNewLine & "Weißes Symbol = Es gibt neue Informationen"
                    ' PBinfoVoll and PBinfoLeer are given the two help images of the chosen style,
                    ' so code that later copies one of them onto the help button shows an icon
                    ' matching the current style.
                    PBinfoVoll.Image = PBInfoVollSW.Image
                    PBinfoLeer.Image = PBInfoLeerSW.Image
                    ToolStripButton2.Image = PBExitSW.Image

                    btMenu_Einstellungen.Image = PBEinstellungenSW.Image
                    btMenu_Berichte.Image = PBBerichteSW.Image
                    btMenu_Extras.Image = PBExtrasSW.Image
                    btMenu_Auswertung.Image = PBAuswertungSW.Image
                    btMenu_Archiv.Image = PBArchivSW.Image
                    btMenu_Drucken.Image = PBDruckerSW.Image
                    btMenu_Hilfe.Image = PBInfoLeerSW.Image
                    PBinfoVoll.Image = PBInfoVollSW.Image
                    PBinfoLeer.Image = PBInfoLeerSW.Image
                    btMenu_Beenden.Image = PBExitSW.Image

                ' Style "1" mirrors style "0" but takes the images from the picture boxes ending
                ' in Farbe, covering the same toolbar and side-menu buttons.
                Case "1"

                    ToolStripButton1.Image = PBEinstellungenFarbe.Image
                    ToolStripButton4.Image = PBBerichteFarbe.Image
                    ToolStripButton8.Image = PBExtrasFarbe.Image
                    ToolStripButton5.Image = PBAuswertungFarbe.Image
                    ToolStripButtonArchiv.Image = PBArchivFarbe.Image
                    btMenu_Archiv.Image = PBArchivFarbe.Image
                    ToolStripButton6.Image = PBDruckerFarbe.Image
                    ToolStripButton7.Image = PBInfoLeerFarbe.Image
                    ToolStripButton7.ToolTipText = "--  Programmhilfe  --" & vbNewLine & "Ordner ist leer = Keine neuen Informationen" & vbNewLine & "Ordner ist gefüllt = Es gibt neue Informationen"
                    PBinfoVoll.Image = PBInfoVollFarbe.Image
                    PBinfoLeer.Image = PBInfoLeerFarbe.Image
                    ToolStripButton2.Image = PBExitFarbe.Image


                    btMenu_Einstellungen.Image = PBEinstellungenFarbe.Image
                    btMenu_Berichte.Image = PBBerichteFarbe.Image
                    btMenu_Extras.Image = PBExtrasFarbe.Image
                    btMenu_Auswertung.Image = PBAuswertungFarbe.Image
                    btMenu_Drucken.Image = PBDruckerFarbe.Image
                    btMenu_Hilfe.Image = PBInfoLeerFarbe.Image
                    btMenu_Beenden.Image = PBExitFarbe.Image

            End Select
        Catch ex As Exception

        End Try



        Me.MyString = "0"
        ' Empty default again: a missing key yields "", which is not one of the listed codes and
        ' so lands in Case Else.
        INI.iniR("My.Settings", "Menüfarbe", "", sb, sb.Capacity, INIDatei)
        Me.MyString = sb.ToString

        ' As with the icons, any exception here silently ends the color step, leaving controls
        ' assigned before the failure recolored and the rest as they were.
        Try
            ' Codes "0" to "8" each pick one header color, shared by Label2, ToolStrip1,
            ' PanelBrand, pbBrandLogo, pnStartMenu, pnStart and lbSeitenMenuInfo; the menu buttons
            ' and the frmBericht list boxes get a separate, mostly gray shade.
            Select Case MyString

                ' Code "0" is the only numbered branch that also recolors the frmBericht group
                ' boxes; codes "1" to "8" leave them alone, so switching from "0" to another code
                ' at runtime keeps the group boxes at DimGray and Gray.
                Case "0"

                    With Me
                        Dim colorname As Color = Color.DimGray
                        .Label2.BackColor = colorname
                        .ToolStrip1.BackColor = colorname
                        .PanelBrand.BackColor = colorname
                        .pbBrandLogo.BackColor = colorname
                        ' Controls on frmBericht are recolored from here as well, so this form's
                        ' appearance follows the same setting as the main form.
                        frmBericht.GBTag.BackColor = colorname
                        frmBericht.GBMonat.BackColor = colorname
                        frmBericht.GBJahr.BackColor = colorname
                        ' List boxes and the inner group boxes get Gray, one step lighter than the
                        ' DimGray header, so they stand out against it.
                        frmBericht.ListBoxTag.BackColor = Color.Gray
                        frmBericht.GroupBox25.BackColor = Color.Gray
                        frmBericht.ListBoxJahr.BackColor = Color.Gray
                        frmBericht.GroupBox23.BackColor = Color.Gray
                        frmBericht.GroupBox4.BackColor = colorname
                        frmBericht.ListBoxMonat.BackColor = Color.Gray
                        frmBericht.GroupBox22.BackColor = Color.Gray

                        .pnStartMenu.BackColor = colorname
                        .pnStart.BackColor = colorname
                        .lbSeitenMenuInfo.BackColor = colorname

                        ' In this branch the side-menu buttons are Gray, while every other
                        ' numbered branch uses DimGray for them.
                        .btMenu_Beenden.BackColor = Color.Gray
                        .btMenu_Hilfe.BackColor = Color.Gray

                        .btMenu_Archiv.BackColor = Color.Gray
                        .btMenu_Drucken.BackColor = Color.Gray


                        .btMenu_Berichte.BackColor = Color.Gray
                        .btMenu_Extras.BackColor = Color.Gray
                        .btMenu_Auswertung.BackColor = Color.Gray
                        .Button3.BackColor = Color.Gray
                        .btMenu_Einstellungen.BackColor = Color.Gray
                    End With


                ' From here on the numbered branches share one pattern and differ mainly in the
                ' header color; for example code "1" gives SlateGray headers with DimGray buttons
                ' and Gray report list boxes.
                Case "1"

                    With Me
                        Dim colorname As Color = Color.SlateGray
                        .Label2.BackColor = colorname
                        .ToolStrip1.BackColor = colorname
                        .PanelBrand.BackColor = colorname
                        .pbBrandLogo.BackColor = colorname
                        ' Codes "1" and "2" keep the frmBericht list boxes Gray; codes "3" to "8"
                        ' switch them to DimGray.
                        frmBericht.ListBoxTag.BackColor = Color.Gray
                        frmBericht.ListBoxJahr.BackColor = Color.Gray
                        frmBericht.ListBoxMonat.BackColor = Color.Gray

                        .pnStartMenu.BackColor = colorname
                        .pnStart.BackColor = colorname
                        .lbSeitenMenuInfo.BackColor = colorname

                        .btMenu_Beenden.BackColor = Color.DimGray
                        .btMenu_Hilfe.BackColor = Color.DimGray

                        .btMenu_Archiv.BackColor = Color.DimGray
                        .btMenu_Drucken.BackColor = Color.DimGray


                        .btMenu_Berichte.BackColor = Color.DimGray
                        .btMenu_Extras.BackColor = Color.DimGray
                        .btMenu_Auswertung.BackColor = Color.DimGray
                        .Button3.BackColor = Color.DimGray
                        .btMenu_Einstellungen.BackColor = Color.DimGray
                    End With

                ' Code "2" follows the same pattern as "1" with DarkOliveGreen as the header
                ' color.
                Case "2"
                    With Me
                        Dim colorname As Color = Color.DarkOliveGreen
                        .Label2.BackColor = colorname
                        .ToolStrip1.BackColor = colorname
                        .PanelBrand.BackColor = colorname
                        .pbBrandLogo.BackColor = colorname
                        frmBericht.ListBoxTag.BackColor = Color.Gray
                        frmBericht.ListBoxJahr.BackColor = Color.Gray
                        frmBericht.ListBoxMonat.BackColor = Color.Gray

                        .pnStartMenu.BackColor = colorname
                        .pnStart.BackColor = colorname
                        .lbSeitenMenuInfo.BackColor = colorname

                        .btMenu_Beenden.BackColor = Color.DimGray
                        .btMenu_Hilfe.BackColor = Color.DimGray

                        .btMenu_Archiv.BackColor = Color.DimGray
                        .btMenu_Drucken.BackColor = Color.DimGray


                        .btMenu_Berichte.BackColor = Color.DimGray
                        .btMenu_Extras.BackColor = Color.DimGray
                        .btMenu_Auswertung.BackColor = Color.DimGray
                        .Button3.BackColor = Color.DimGray
                        .btMenu_Einstellungen.BackColor = Color.DimGray
                    End With

                ' With a Gray header, the list boxes switch to DimGray so they remain darker than
                ' the header.
                Case "3"

                    With Me
                        Dim colorname As Color = Color.Gray
                        .Label2.BackColor = colorname
                        .ToolStrip1.BackColor = colorname
                        .PanelBrand.BackColor = colorname
                        .pbBrandLogo.BackColor = colorname
                        frmBericht.ListBoxTag.BackColor = Color.DimGray
                        frmBericht.ListBoxJahr.BackColor = Color.DimGray
                        frmBericht.ListBoxMonat.BackColor = Color.DimGray

                        .pnStartMenu.BackColor = colorname
                        .pnStart.BackColor = colorname
                        .lbSeitenMenuInfo.BackColor = colorname

                        .btMenu_Beenden.BackColor = Color.DimGray
                        .btMenu_Hilfe.BackColor = Color.DimGray

                        .btMenu_Archiv.BackColor = Color.DimGray
                        .btMenu_Drucken.BackColor = Color.DimGray


                        .btMenu_Berichte.BackColor = Color.DimGray
                        .btMenu_Extras.BackColor = Color.DimGray
                        .btMenu_Auswertung.BackColor = Color.DimGray
                        ' Only this branch gives Button3 a different shade from the other menu
                        ' buttons, SlateGray instead of DimGray.
                        .Button3.BackColor = Color.SlateGray
                        .btMenu_Einstellungen.BackColor = Color.DimGray
                    End With

                ' Code "4" uses Black for the header; list boxes and buttons stay DimGray as in
                ' code "3".
                Case "4"

                    With Me
                        Dim colorname As Color = Color.Black
                        .Label2.BackColor = colorname
                        .ToolStrip1.BackColor = colorname
                        .PanelBrand.BackColor = colorname
                        .pbBrandLogo.BackColor = colorname
                        frmBericht.ListBoxTag.BackColor = Color.DimGray
                        frmBericht.ListBoxJahr.BackColor = Color.DimGray
                        frmBericht.ListBoxMonat.BackColor = Color.DimGray

                        .pnStartMenu.BackColor = colorname
                        .pnStart.BackColor = colorname
                        .lbSeitenMenuInfo.BackColor = colorname

                        .btMenu_Beenden.BackColor = Color.DimGray
                        .btMenu_Hilfe.BackColor = Color.DimGray

                        .btMenu_Archiv.BackColor = Color.DimGray
                        .btMenu_Drucken.BackColor = Color.DimGray


                        .btMenu_Berichte.BackColor = Color.DimGray
                        .btMenu_Extras.BackColor = Color.DimGray
                        .btMenu_Auswertung.BackColor = Color.DimGray
                        .Button3.BackColor = Color.DimGray
                        .btMenu_Einstellungen.BackColor = Color.DimGray
                    End With

                ' Codes "5" to "8" repeat the pattern of code "4" with Maroon, SaddleBrown,
                ' DarkGoldenrod and SteelBlue as header colors.
                Case "5"

                    With Me
                        Dim colorname As Color = Color.Maroon
                        .Label2.BackColor = colorname
                        .ToolStrip1.BackColor = colorname
                        .PanelBrand.BackColor = colorname
                        .pbBrandLogo.BackColor = colorname
                        frmBericht.ListBoxTag.BackColor = Color.DimGray
                        frmBericht.ListBoxJahr.BackColor = Color.DimGray
                        frmBericht.ListBoxMonat.BackColor = Color.DimGray

                        .pnStartMenu.BackColor = colorname
                        .pnStart.BackColor = colorname
                        .lbSeitenMenuInfo.BackColor = colorname

                        .btMenu_Beenden.BackColor = Color.DimGray
                        .btMenu_Hilfe.BackColor = Color.DimGray

                        .btMenu_Archiv.BackColor = Color.DimGray
                        .btMenu_Drucken.BackColor = Color.DimGray


                        .btMenu_Berichte.BackColor = Color.DimGray
                        .btMenu_Extras.BackColor = Color.DimGray
                        .btMenu_Auswertung.BackColor = Color.DimGray
                        .Button3.BackColor = Color.DimGray
                        .btMenu_Einstellungen.BackColor = Color.DimGray
                    End With

                Case "6"

                    With Me
                        Dim colorname As Color = Color.SaddleBrown
                        .Label2.BackColor = colorname
                        .ToolStrip1.BackColor = colorname
                        .PanelBrand.BackColor = colorname
                        .pbBrandLogo.BackColor = colorname
                        frmBericht.ListBoxTag.BackColor = Color.DimGray
                        frmBericht.ListBoxJahr.BackColor = Color.DimGray
                        frmBericht.ListBoxMonat.BackColor = Color.DimGray

                        .pnStartMenu.BackColor = colorname
                        .pnStart.BackColor = colorname
                        .lbSeitenMenuInfo.BackColor = colorname

                        .btMenu_Beenden.BackColor = Color.DimGray
                        .btMenu_Hilfe.BackColor = Color.DimGray

                        .btMenu_Archiv.BackColor = Color.DimGray
                        .btMenu_Drucken.BackColor = Color.DimGray


                        .btMenu_Berichte.BackColor = Color.DimGray
                        .btMenu_Extras.BackColor = Color.DimGray
                        .btMenu_Auswertung.BackColor = Color.DimGray
                        .Button3.BackColor = Color.DimGray
                        .btMenu_Einstellungen.BackColor = Color.DimGray
                    End With

                Case "7"

                    With Me
                        Dim colorname As Color = Color.DarkGoldenrod
                        .Label2.BackColor = colorname
                        .ToolStrip1.BackColor = colorname
                        .PanelBrand.BackColor = colorname
                        .pbBrandLogo.BackColor = colorname
                        frmBericht.ListBoxTag.BackColor = Color.DimGray
                        frmBericht.ListBoxJahr.BackColor = Color.DimGray
                        frmBericht.ListBoxMonat.BackColor = Color.DimGray

                        .pnStartMenu.BackColor = colorname
                        .pnStart.BackColor = colorname
                        .lbSeitenMenuInfo.BackColor = colorname

                        .btMenu_Beenden.BackColor = Color.DimGray
                        .btMenu_Hilfe.BackColor = Color.DimGray

                        .btMenu_Archiv.BackColor = Color.DimGray
                        .btMenu_Drucken.BackColor = Color.DimGray


                        .btMenu_Berichte.BackColor = Color.DimGray
                        .btMenu_Extras.BackColor = Color.DimGray
                        .btMenu_Auswertung.BackColor = Color.DimGray
                        .Button3.BackColor = Color.DimGray
                        .btMenu_Einstellungen.BackColor = Color.DimGray
                    End With

                Case "8"

                    With Me
                        Dim colorname As Color = Color.SteelBlue
                        .Label2.BackColor = colorname
                        .ToolStrip1.BackColor = colorname
                        .PanelBrand.BackColor = colorname
                        .pbBrandLogo.BackColor = colorname
                        frmBericht.ListBoxTag.BackColor = Color.DimGray
                        frmBericht.ListBoxJahr.BackColor = Color.DimGray
                        frmBericht.ListBoxMonat.BackColor = Color.DimGray

                        .pnStartMenu.BackColor = colorname
                        .pnStart.BackColor = colorname
                        .lbSeitenMenuInfo.BackColor = colorname

                        .btMenu_Beenden.BackColor = Color.DimGray
                        .btMenu_Hilfe.BackColor = Color.DimGray

                        .btMenu_Archiv.BackColor = Color.DimGray
                        .btMenu_Drucken.BackColor = Color.DimGray


                        .btMenu_Berichte.BackColor = Color.DimGray
                        .btMenu_Extras.BackColor = Color.DimGray
                        .btMenu_Auswertung.BackColor = Color.DimGray
                        .Button3.BackColor = Color.DimGray
                        .btMenu_Einstellungen.BackColor = Color.DimGray
                    End With

                ' Reached for an empty value (missing key) or any unlisted code such as "9"; it
                ' sets only the header controls and the frmBericht boxes, all to DimGray, and
                ' leaves the start panels, lbSeitenMenuInfo and every menu button unchanged.
                Case Else

                    With Me
                        Dim colorname As Color = Color.DimGray
                        .Label2.BackColor = colorname
                        .ToolStrip1.BackColor = colorname
                        .PanelBrand.BackColor = colorname
                        .pbBrandLogo.BackColor = colorname
                        frmBericht.GBTag.BackColor = colorname
                        frmBericht.GBMonat.BackColor = colorname
                        frmBericht.GBJahr.BackColor = colorname
                        ' Here the list boxes take the same DimGray as the header instead of a
                        ' separate shade, so they blend with the group boxes around them.
                        frmBericht.ListBoxTag.BackColor = colorname
                        frmBericht.ListBoxJahr.BackColor = colorname
                        frmBericht.GroupBox4.BackColor = colorname
                        frmBericht.ListBoxMonat.BackColor = colorname

                    End With

            End Select
        Catch ex As Exception

        End Try

    End Sub

End Class
