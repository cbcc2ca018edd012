' Fills the evaluation form when it first appears: it reads parameter rows from tblBt, looks up
' each one's compaction type in tblOPC, and lists them in ListView1 grouped by category, with a
' "Sum" flag for parameters that are summed. It then fills the chart-type combo box in the current
' language and restores the chart options and the day/month/year choice from the INI file. Finally
' it clears Chart1 and resets the zoom slider. Both recordsets are opened, read and closed within
' this one handler.
Option Explicit On
Imports ADODB
Imports System.Text

Partial Public Class frmAuswertung
    Inherits System.Windows.Forms.Form

    Private Sub frmAuswertung_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        Dim MyTB As String
        Dim MyZB As Integer
        Dim MyParameter As String
        Dim MyDBNr As String
        Dim MyKatID As String
        Dim MyEinheit As String
        Dim MySUM As String
        Dim MyTBFilter As String
        Dim MyVerdichtungsArtTB As String = ""

        frmMain.xAktiveForm = "frmAuswertung"

        SplitContainer1.SplitterDistance = 220
        SplitContainer3.Panel2Collapsed = True

        ' The date pickers default to the current year; the second, comparison year defaults to
        ' the year before.
        udJahrAW.Value = Now.Year
        udMonatJahrAW.Value = Now.Year
        DTPTag.Value = Now
        udDTPJahr2AW.Value = Now.Year - 1

        'immer gleiche TBFilter wählen - das vereinfacht die Auswertung
        rsDatenAdo2 = dbOpenRs(Cn, "SELECT * FROM tblOPC", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)

        MyZB = 0
        ListView1.BeginUpdate()
        ListView1.Items.Clear()

        rsBtAdo = dbOpenRs(Cn, "SELECT * FROM tblBt ORDER BY ParKatSort ASC ",
                           ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic,
                           ADODB.CursorLocationEnum.adUseClient)
        With rsBtAdo
            ' On an empty recordset BOF and EOF are both true, so MoveFirst is skipped and the
            ' loop body never runs.
            If Not (.BOF And .EOF) Then .MoveFirst()
            Do While Not .EOF

                ' Appending "" turns a DBNull field into an empty string, so the comparisons below
                ' need no null checks.
                MyTB = .Fields("Kategorien").Value & ""

                ' "Intern_Data" rows are skipped without incrementing MyZB, so MyZB always equals
                ' the index of the next ListView item.
                If MyTB <> "Intern_Data" Then
                    MyParameter = .Fields("Parameter").Value & ""
                    MyDBNr = .Fields("DBNr").Value & ""
                    MyKatID = .Fields("KatID").Value & ""
                    MyEinheit = .Fields("eEinheit").Value & ""
                    MySUM = .Fields("CK4").Value & ""   'Spalte CK4 Einfügen = " " oder 1 für erstellung der Summe in der Liste - (Sum) im ListView
                    MyTBFilter = .Fields("TBFilter").Value & ""

                    Try
                        If Not (rsDatenAdo2.BOF And rsDatenAdo2.EOF) Then
                            rsDatenAdo2.MoveFirst()
                            ' Find searches from the current row, hence the MoveFirst first; if no
                            ' DBNr matches, EOF becomes true and MyVerdichtungsArtTB keeps "". Any
                            ' exception is swallowed and has the same effect.
                            rsDatenAdo2.Find("DBNr = '" & MyDBNr & "' ")
                            If rsDatenAdo2.EOF = False Then MyVerdichtungsArtTB = rsDatenAdo2.Fields("csvVerdichtungsArtTB").Value & ""
                        End If
                    Catch EX As Exception

                    End Try
                    ' Any one of the three sources is enough. For example, CK4 = " " with TBFilter
                    ' "Mittel" but csvVerdichtungsArtTB "Summe" still gives "Sum".
                    If MySUM = "1" Or MyTBFilter = "Summe" Or MyVerdichtungsArtTB = "Summe" Then     'Wenn die Summenbildenden Filter gewählt sind
                        MySUM = "Sum"   'Im ListView 1 wird "Sum" in spalte 4 eingetragen
                    Else
                        MySUM = ""
                    End If

                    ListView1.Groups.Add(MyTB, MyTB)
                    ' ListView1.Items.Add returns the new item, which is then placed in the group
                    ' whose key is the category name.
                    ListView1.Groups(MyTB).Items.Add(ListView1.Items.Add(MyParameter))
                    ' Subitem order gives the columns: Parameter, DBNr, KatID, Einheit, Sum flag.
                    ListView1.Items(MyZB).SubItems.Add(MyDBNr)
                    ListView1.Items(MyZB).SubItems.Add(MyKatID)
                    ListView1.Items(MyZB).SubItems.Add(MyEinheit)
                    ListView1.Items(MyZB).SubItems.Add(MySUM)
                    MySUM = ""
                    MyTBFilter = ""
                    ' Resetting is required because a failed or empty Find leaves the variable
                    ' untouched, and the previous row's "Summe" would otherwise mark this row.
                    MyVerdichtungsArtTB = ""
                    MyZB = MyZB + 1
                End If
                .MoveNext()
            Loop

            ListView1.EndUpdate()
            .Close()
        End With
        rsBtAdo = Nothing

        rsDatenAdo2.Close()
        rsDatenAdo2 = Nothing

        ComboDiaTyp.BeginUpdate()
        ' Both branches add eight entries in the same order, so a stored index selects the same
        ' chart type in either language.
        If Sprache = "e" Then
            ComboDiaTyp.Items.Add("Line")
            ComboDiaTyp.Items.Add("Linie round")
            ComboDiaTyp.Items.Add("Column")
            ComboDiaTyp.Items.Add("Bar horizontal")
            ComboDiaTyp.Items.Add("Area")
            ComboDiaTyp.Items.Add("Area round")
            ComboDiaTyp.Items.Add("Point")
            ComboDiaTyp.Items.Add("Step")
        Else
            ComboDiaTyp.Items.Add("Linie")
            ComboDiaTyp.Items.Add("Linie rund")
            ComboDiaTyp.Items.Add("Balken")
            ComboDiaTyp.Items.Add("Balken horizontal")
            ComboDiaTyp.Items.Add("Fläche")
            ComboDiaTyp.Items.Add("Fläche rund")
            ComboDiaTyp.Items.Add("Punkte")
            ComboDiaTyp.Items.Add("Stufen")
        End If
        ComboDiaTyp.EndUpdate()
        Try
            ' GrafikTyp holds the combo index as text. An empty value selects 0, and a value that
            ' fails to convert or is out of range lands in the Catch, which selects 0 and writes
            ' "0" back.
            INI.iniR("My.Grafik", "GrafikTyp", "", sb, sb.Capacity, INIDatei)
            MyString = sb.ToString
            If MyString = "" Then
                ComboDiaTyp.SelectedIndex = 0
            Else
                ComboDiaTyp.SelectedIndex = MyString
            End If

        Catch ex As Exception
            ComboDiaTyp.SelectedIndex = 0
            INI.iniW("My.Grafik", "GrafikTyp", "0", INIDatei)
        End Try

        ' The text read from the INI file is converted implicitly to Boolean, so the stored values
        ' are expected to be "True" or "False".
        INI.iniR("My.Grafik", "GrafikWerteAnzeigen", False, sb, sb.Capacity, INIDatei)
        MyBool = (sb.ToString)
        CBWerteAnzeigen.Checked = MyBool

        INI.iniR("My.Grafik", "Grafik3D", False, sb, sb.Capacity, INIDatei)
        MyBool = (sb.ToString)
        CB3D.Checked = MyBool

        INI.iniR("My.Grafik", "GrafikZebra", False, sb, sb.Capacity, INIDatei)
        MyBool = (sb.ToString)
        CBZebra.Checked = MyBool

        INI.iniR("My.Grafik", "GrafikSlider", "1", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        TrackBarZoom.Value = MyString

        INI.iniR("My.Grafik", "GrafikFarbe", "0", sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        ' The colour number is set before FarbenSpiel is called.
        NumericUpDown1.Value = CInt(MyString)

        FarbenSpiel()

        INI.iniR("My.Grafik", "GrafikcbGanzenTagTB", False, sb, sb.Capacity, INIDatei)
        MyBool = (sb.ToString)
        cbGanzenTagTB.Checked = MyBool

        INI.iniR("My.Grafik", "GrafikcbJahr2", False, sb, sb.Capacity, INIDatei)
        MyBool = (sb.ToString)
        CBJahr2.Checked = MyBool

        INI.iniR("My.Grafik", "GrafikCBLinieGrenzwertMax", False, sb, sb.Capacity, INIDatei)
        MyBool = (sb.ToString)
        CBLinieGrenzwertMax.Checked = MyBool

        INI.iniR("My.Grafik", "GrafikCBLinieGrenzwertMin", False, sb, sb.Capacity, INIDatei)
        MyBool = (sb.ToString)
        CBLinieGrenzwertMin.Checked = MyBool

        INI.iniR("My.Grafik", "GrafikCBLinieGrenzwertMaxTW", False, sb, sb.Capacity, INIDatei)
        MyBool = (sb.ToString)
        CBLinieGrenzwertMaxTW.Checked = MyBool


        INI.iniR("My.Grafik", "GrafikcbTWGelbEinfarben", False, sb, sb.Capacity, INIDatei)
        MyBool = (sb.ToString)
        cbTWGelbEinfarben.Checked = MyBool


        INI.iniR("My.Grafik", "GrafikRB", False, sb, sb.Capacity, INIDatei)
        MyString = sb.ToString
        MyString = sb.ToString
        ' "T", "M" and "J" select day, month or year; any other stored value leaves the radio
        ' buttons as they are.
        If MyString = "T" Then
            RBTag.Checked = True
            RBMonat.Checked = False
            RBJahr.Checked = False
        ElseIf MyString = "M" Then
            RBTag.Checked = False
            RBMonat.Checked = True
            RBJahr.Checked = False
        ElseIf MyString = "J" Then
            RBTag.Checked = False
            RBMonat.Checked = False
            RBJahr.Checked = True
        End If

        CBLinieMFlag = False

        ' The chart is hidden while its areas, series, titles and legends are removed, then shown
        ' empty.
        Chart1.Visible = False
        Chart1.ChartAreas.Clear()
        Chart1.Series.Clear()
        Chart1.Titles.Clear()
        Chart1.Legends.Clear()
        Chart1.Visible = True

        If RBJahr.Checked = True Then
            TrackBarZoom.Visible = True
        End If
        ' The zoom slider becomes visible only in year mode, and its value is reset to 1 whatever
        ' was loaded from the INI file.
        TrackBarZoom.Value = 1

        frmMain.DSF = "Auswertung"

    End Sub

End Class
