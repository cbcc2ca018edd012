' Copies settings kept as key/value rows in tblKA into this form's controls, and adds a row for
' every key not yet present. One recordset, rsKAAdo, is opened once and reused. Each block rewinds
' it and runs Find on the Grunddaten column. On a hit it reads GdWerte; on a miss it appends the
' key with an optional default and saves it at once. Flags come back as text and are matched
' against several spellings of true and false, and each key has its own fallback for unrecognised
' text. The recordset is closed and released at the end, so each call starts from a fresh open.
Imports ObreRix.bib

Partial Public Class frmErstellen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects Cn to reach a database whose tblKA has the columns Grunddaten and GdWerte. The only
    ''' state passed from one block to the next is the cursor position. A block can therefore be
    ''' moved, added or removed on its own, as long as it keeps the rewind-then-Find pattern.
    ''' </summary>
    Public Sub OptionenEinlesen()
        ' dbOpenRsTBL is asked for a dynamic cursor, optimistic locking and a client-side cursor
        ' location, so the Find, AddNew and Update calls below can run on one recordset. The
        ' result replaces whatever rsKAAdo held before.
        rsKAAdo = dbOpenRsTBL(Cn, "tblKA", ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CursorLocationEnum.adUseClient)
        ' ADO's Find searches forward from the current row only. Without this rewind, a key stored
        ' above the row reached by the previous lookup would be missed and appended a second time.
        ' The EOF test skips MoveFirst when the cursor is past the end, as on an empty table,
        ' where MoveFirst raises an error.
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        ' The key is a single-quoted literal inside the criterion. On no match, Find leaves the
        ' cursor at EOF, and the next line uses that as the test for a missing key.
        rsKAAdo.Find("Grunddaten = 'PfadZumArchiv' ")
        If rsKAAdo.EOF = True Then
            ' On a miss the new row gets frmMain.StandardArchivPfad as its value. txArchivPfad is
            ' only filled in the Else branch, so on a first run the box keeps the text it already
            ' had.
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "PfadZumArchiv"
            rsKAAdo.Fields("GdWerte").Value = frmMain.StandardArchivPfad
            ' Update saves the new row immediately and leaves it as the current record, so EOF is
            ' False again and the next rewind runs normally.
            rsKAAdo.Update()
        Else
            ' Appending "" turns a Null GdWerte into empty text, so Text never receives DBNull.
            ' The same idiom is used for every read below.
            txArchivPfad.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'KläranlagenName' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            ' No default is written. The new row's GdWerte stays unset and TextBox51 is not
            ' touched. Every plain text key from here down to MaxJSM, except AktuBTBVersion,
            ' follows this pattern, so its box shows a stored value only once the row already
            ' exists when the method starts.
            rsKAAdo.Fields("Grunddaten").Value = "KläranlagenName"
            rsKAAdo.Update()
        Else
            TextBox51.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'AktuBTBVersion' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "AktuBTBVersion"
            ' AktuBTBVersion is the only key in this method written on a hit as well as on a miss.
            ' It always ends up holding frmMain.Text and feeds no control.
            rsKAAdo.Fields("GdWerte").Value = (frmMain.Text)
            rsKAAdo.Update()
        Else
            ' The found row is edited without an Update call. With an optimistic, immediate-update
            ' cursor, ADO saves a pending edit when the cursor moves. The following MoveFirst does
            ' that, because EOF is False after a hit.
            rsKAAdo.Fields("GdWerte").Value = (frmMain.Text)
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Unternehmensträger' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "Unternehmensträger"
            rsKAAdo.Update()
        Else
            TextBox53.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'AbgabenNummer' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "AbgabenNummer"
            rsKAAdo.Update()
        Else
            TextBox54.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'NBNr' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "NBNr"
            rsKAAdo.Update()
        Else
            TextBox52.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()

        rsKAAdo.Find("Grunddaten = 'KFZ_Landkreis' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "KFZ_Landkreis"
            rsKAAdo.Update()
        Else
            TextBox50.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Straße' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "Straße"
            rsKAAdo.Update()
        Else
            TextBox62.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Ort' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "Ort"
            rsKAAdo.Update()
        Else
            TextBox61.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Telefon1' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "Telefon1"
            rsKAAdo.Update()
        Else
            TextBox60.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Fax' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "Fax"
            rsKAAdo.Update()
        Else
            TextBox59.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'eMail' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "eMail"
            rsKAAdo.Update()
        Else
            TextBox58.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Internetadresse' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "Internetadresse"
            rsKAAdo.Update()
        Else
            TextBox57.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'BemAnlage' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "BemAnlage"
            rsKAAdo.Update()
        Else
            ' BemAnlage and, further down, Behörde_Bem go to rich text boxes. The stored text is
            ' assigned as it is, so line breaks kept in GdWerte show up unchanged.
            RichTextBox3.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Behörde_LA' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "Behörde_LA"
            rsKAAdo.Update()
        Else
            TextBox56.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Behörde_WWA' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "Behörde_WWA"
            rsKAAdo.Update()
        Else
            TextBox55.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Behörde_Bem' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "Behörde_Bem"
            rsKAAdo.Update()
        Else
            RichTextBox4.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        ' This first lookup of WWAStrasse and WWAOrt fills tbWWAStrasse and tbWWAOrt. Both keys
        ' are looked up again near the end; by then their rows exist, so nothing more happens
        ' there.
        rsKAAdo.Find("Grunddaten = 'WWAStrasse' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WWAStrasse"
            rsKAAdo.Update()
        Else
            tbWWAStrasse.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WWAOrt' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WWAOrt"
            rsKAAdo.Update()
        Else
            tbWWAOrt.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'AusbauEW' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "AusbauEW"
            rsKAAdo.Update()
        Else
            ' AusbauEW and the flow and load values that follow are copied as text with no numeric
            ' check. A box shows exactly what is stored, unlike SchriftGr further down, which is
            ' validated.
            TextBox48.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'RealeEW' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "RealeEW"
            rsKAAdo.Update()
        Else
            TextBox47.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'TWDurchflussMax' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "TWDurchflussMax"
            rsKAAdo.Update()
        Else
            TextBox44.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'MischDurchflussMax' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "MischDurchflussMax"
            rsKAAdo.Update()
        Else
            TextBox41.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ZulaufFrachtMax' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "ZulaufFrachtMax"
            rsKAAdo.Update()
        Else
            TextBox40.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'TWSpitzendurchfluss' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "TWSpitzendurchfluss"
            rsKAAdo.Update()
        Else
            TextBox39.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'MaxJSM' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "MaxJSM"
            rsKAAdo.Update()
        Else
            TextBox49.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        ' Ew60 and Ew120 store a Boolean on creation, while every read turns GdWerte into text.
        ' That is why the branches test both "True"/"False" and "Wahr"/"Falsch": a stored Boolean
        ' can come back in either spelling.
        rsKAAdo.Find("Grunddaten = 'Ew60' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "Ew60"
            rsKAAdo.Fields("GdWerte").Value = True
            ' The radio button is set in the creation branch too, so the form matches the default
            ' just written. The plain text keys above do not do this.
            RadioButton1.Checked = True
            rsKAAdo.Update()
        Else

            ' For Ew60, empty text, "Wahr", "True" and any unlisted text check RadioButton1; only
            ' "Falsch" and "False" clear it. There is no "1" branch here, so "1" and "0" both fall
            ' to Else and check the button.
            Dim Ew60 As String = rsKAAdo.Fields("GdWerte").Value & ""
            If Ew60 = "" Then
                RadioButton1.Checked = True
            ElseIf Ew60 = "Wahr" Then
                RadioButton1.Checked = True
            ElseIf Ew60 = "Falsch" Then
                RadioButton1.Checked = False
            ElseIf Ew60 = "True" Then
                RadioButton1.Checked = True
            ElseIf Ew60 = "False" Then
                RadioButton1.Checked = False
            Else
                RadioButton1.Checked = True
            End If

        End If
        ' A WinForms radio button with AutoCheck on unchecks its siblings in the same container
        ' when it is checked. If RadioButton1 and RadioButton2 share a container and both keys
        ' read as true, the Ew120 assignment, made second, decides which one stays checked.
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'Ew120' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "Ew120"
            rsKAAdo.Fields("GdWerte").Value = False
            RadioButton2.Checked = False
            rsKAAdo.Update()
        Else
            ' Ew120 leans the other way. Only "Wahr" and "True" check RadioButton2. Empty text,
            ' "Falsch", "False" and anything else, "1" included, leave it unchecked.
            Dim Ew120 As String = rsKAAdo.Fields("GdWerte").Value & ""
            If Ew120 = "" Then
                RadioButton2.Checked = False
            ElseIf Ew120 = "Wahr" Then
                RadioButton2.Checked = True
            ElseIf Ew120 = "Falsch" Then
                RadioButton2.Checked = False
            ElseIf Ew120 = "True" Then
                RadioButton2.Checked = True
            ElseIf Ew120 = "False" Then
                RadioButton2.Checked = False
            Else
                RadioButton2.Checked = False
            End If
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'EW_BSBWert' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "EW_BSBWert"
            ' The default "60" is stored as text, and TextBox63 is not filled on creation. The box
            ' shows the stored value only from the next call on.
            rsKAAdo.Fields("GdWerte").Value = "60"
            rsKAAdo.Update()
        Else
            TextBox63.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        ' Same as EW_BSBWert, with the text "120" and TextBox64.
        rsKAAdo.Find("Grunddaten = 'EW_CSBWert' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "EW_CSBWert"
            rsKAAdo.Fields("GdWerte").Value = "120"
            rsKAAdo.Update()
        Else
            TextBox64.Text = rsKAAdo.Fields("GdWerte").Value & ""
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        ' From here on the flag blocks also accept "1" as true. Each block's Else branch repeats
        ' the default its creation branch writes, so unrecognised text reads the same as a missing
        ' row.
        rsKAAdo.Find("Grunddaten = 'EWausFracht' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "EWausFracht"
            rsKAAdo.Fields("GdWerte").Value = True
            CheckBox33.Checked = True
            rsKAAdo.Update()
        Else
            ' EWausFracht is true by default. Empty text, "1", "Wahr", "True" and anything
            ' unlisted check CheckBox33; only "Falsch" and "False" clear it. For example, "0" is
            ' unlisted and therefore checks the box.
            Dim EWausFracht As String = rsKAAdo.Fields("GdWerte").Value & ""
            If EWausFracht = "" Then
                CheckBox33.Checked = True
            ElseIf EWausFracht = "1" Then
                CheckBox33.Checked = True
            ElseIf EWausFracht = "Wahr" Then
                CheckBox33.Checked = True
            ElseIf EWausFracht = "Falsch" Then
                CheckBox33.Checked = False
            ElseIf EWausFracht = "True" Then
                CheckBox33.Checked = True
            ElseIf EWausFracht = "False" Then
                CheckBox33.Checked = False
            Else
                CheckBox33.Checked = True
            End If
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'EWausTW' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "EWausTW"
            rsKAAdo.Fields("GdWerte").Value = False
            CheckBox34.Checked = False
            rsKAAdo.Update()
        Else
            ' EWausTW is false by default. Only "1", "Wahr" and "True" check CheckBox34, so "0",
            ' "-1", empty text or any other text leave it clear.
            Dim EWausTW As String = rsKAAdo.Fields("GdWerte").Value & ""
            If EWausTW = "" Then
                CheckBox34.Checked = False
            ElseIf EWausTW = "1" Then
                CheckBox34.Checked = True
            ElseIf EWausTW = "Wahr" Then
                CheckBox34.Checked = True
            ElseIf EWausTW = "Falsch" Then
                CheckBox34.Checked = False
            ElseIf EWausTW = "True" Then
                CheckBox34.Checked = True
            ElseIf EWausTW = "False" Then
                CheckBox34.Checked = False
            Else
                CheckBox34.Checked = False
            End If
        End If
        ' The four ProbeNahme blocks use the same false-by-default decoding as EWausTW.
        ' ProbeNahme24h feeds CheckBox35, ProbeNahme2h CheckBox36, ProbeNahme24hZul CheckBox38 and
        ' ProbeNahme2hZul CheckBox37.
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbeNahme24h' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "ProbeNahme24h"
            rsKAAdo.Fields("GdWerte").Value = False
            CheckBox35.Checked = False
            rsKAAdo.Update()
        Else
            Dim ProbeNahme24h As String = rsKAAdo.Fields("GdWerte").Value & ""
            If ProbeNahme24h = "" Then
                CheckBox35.Checked = False
            ElseIf ProbeNahme24h = "1" Then
                CheckBox35.Checked = True
            ElseIf ProbeNahme24h = "Wahr" Then
                CheckBox35.Checked = True
            ElseIf ProbeNahme24h = "Falsch" Then
                CheckBox35.Checked = False
            ElseIf ProbeNahme24h = "True" Then
                CheckBox35.Checked = True
            ElseIf ProbeNahme24h = "False" Then
                CheckBox35.Checked = False
            Else
                CheckBox35.Checked = False
            End If
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbeNahme2h' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "ProbeNahme2h"
            rsKAAdo.Fields("GdWerte").Value = False
            CheckBox36.Checked = False
            rsKAAdo.Update()
        Else
            Dim ProbeNahme2h As String = rsKAAdo.Fields("GdWerte").Value & ""
            If ProbeNahme2h = "" Then
                CheckBox36.Checked = False
            ElseIf ProbeNahme2h = "1" Then
                CheckBox36.Checked = True
            ElseIf ProbeNahme2h = "Wahr" Then
                CheckBox36.Checked = True
            ElseIf ProbeNahme2h = "Falsch" Then
                CheckBox36.Checked = False
            ElseIf ProbeNahme2h = "True" Then
                CheckBox36.Checked = True
            ElseIf ProbeNahme2h = "False" Then
                CheckBox36.Checked = False
            Else
                CheckBox36.Checked = False
            End If
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbeNahme24hZul' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "ProbeNahme24hZul"
            rsKAAdo.Fields("GdWerte").Value = False
            CheckBox38.Checked = False
            rsKAAdo.Update()
        Else
            ' This local reuses the name from the ProbeNahme24h block. Each Else block is its own
            ' scope in VB, so the two declarations do not collide; the same holds for the reused
            ' ProbeNahme2h below.
            Dim ProbeNahme24h As String = rsKAAdo.Fields("GdWerte").Value & ""
            If ProbeNahme24h = "" Then
                CheckBox38.Checked = False
            ElseIf ProbeNahme24h = "1" Then
                CheckBox38.Checked = True
            ElseIf ProbeNahme24h = "Wahr" Then
                CheckBox38.Checked = True
            ElseIf ProbeNahme24h = "Falsch" Then
                CheckBox38.Checked = False
            ElseIf ProbeNahme24h = "True" Then
                CheckBox38.Checked = True
            ElseIf ProbeNahme24h = "False" Then
                CheckBox38.Checked = False
            Else
                CheckBox38.Checked = False
            End If
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbeNahme2hZul' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "ProbeNahme2hZul"
            rsKAAdo.Fields("GdWerte").Value = False
            CheckBox37.Checked = False
            rsKAAdo.Update()
        Else
            Dim ProbeNahme2h As String = rsKAAdo.Fields("GdWerte").Value & ""
            If ProbeNahme2h = "" Then
                CheckBox37.Checked = False
            ElseIf ProbeNahme2h = "1" Then
                CheckBox37.Checked = True
            ElseIf ProbeNahme2h = "Wahr" Then
                CheckBox37.Checked = True
            ElseIf ProbeNahme2h = "Falsch" Then
                CheckBox37.Checked = False
            ElseIf ProbeNahme2h = "True" Then
                CheckBox37.Checked = True
            ElseIf ProbeNahme2h = "False" Then
                CheckBox37.Checked = False
            Else
                CheckBox37.Checked = False
            End If
        End If

        ' JB_NZeitraumVon and JB_NZeitraumBis are the only keys read into date pickers. Both fall
        ' back to a date built from the current year whenever the stored text cannot be parsed.
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'JB_NZeitraumVon' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "JB_NZeitraumVon"
            ' The stored default is "01.01." followed by the four-digit year from Date.Now, kept
            ' as text.
            rsKAAdo.Fields("GdWerte").Value = ("01.01." & Date.Now.Year).ToString
            ' DateTimePicker.Value is a DateTime, so the string is converted implicitly using the
            ' current culture. "01.01." reads the same in day-first and month-first order, so this
            ' default needs no Sprache check, unlike the year-end default below.
            DateTimePicker1.Value = ("01.01." & Date.Now.Year)
            rsKAAdo.Update()
        Else
            Dim JB_NZeitraumVon As String = rsKAAdo.Fields("GdWerte").Value & ""
            ' IsDate parses with the same culture as the assignment, so text that passes converts
            ' on the next line. Text that fails resets the picker to the first of January of the
            ' current year and leaves the stored row as it is.
            If IsDate(JB_NZeitraumVon) Then
                ' The raw field value is assigned rather than the text copy. A value the database
                ' returns as a date is used directly, and a text value is converted again.
                DateTimePicker1.Value = rsKAAdo.Fields("GdWerte").Value
            Else
                DateTimePicker1.Value = ("01.01." & Date.Now.Year)
            End If
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'JB_NZeitraumBis' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "JB_NZeitraumBis"
            ' The stored text is always day-first, whatever Sprache holds; only the value handed
            ' to the picker changes order.
            rsKAAdo.Fields("GdWerte").Value = ("31.12." & Date.Now.Year).ToString
            ' When Sprache is "e", the month comes first as "12.31.". Read month-first, the
            ' day-first "31.12." would need a month 31 and fail.
            If Sprache = "e" Then
                DateTimePicker2.Value = ("12.31." & Date.Now.Year)
            Else
                DateTimePicker2.Value = ("31.12." & Date.Now.Year)
            End If

            rsKAAdo.Update()
        Else
            Dim JB_NZeitraumBis As String = rsKAAdo.Fields("GdWerte").Value & ""
            ' A stored day-first text such as "31.12." plus the year passes IsDate only under a
            ' culture that reads day-first. Otherwise the picker gets the year-end fallback chosen
            ' by Sprache below.
            If IsDate(JB_NZeitraumBis) Then
                DateTimePicker2.Value = rsKAAdo.Fields("GdWerte").Value
            Else
                If Sprache = "e" Then
                    DateTimePicker2.Value = ("12.31." & Date.Now.Year)
                Else
                    DateTimePicker2.Value = ("31.12." & Date.Now.Year)
                End If
            End If

        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        ' JSM_Standard decodes like EWausFracht and is true by default: only "Falsch" and "False"
        ' clear CheckBox40.
        rsKAAdo.Find("Grunddaten = 'JSM_Standard' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "JSM_Standard"
            rsKAAdo.Fields("GdWerte").Value = True
            CheckBox40.Checked = True
            rsKAAdo.Update()
        Else
            Dim JSM_Standard As String = rsKAAdo.Fields("GdWerte").Value & ""
            If JSM_Standard = "" Then
                CheckBox40.Checked = True
            ElseIf JSM_Standard = "1" Then
                CheckBox40.Checked = True
            ElseIf JSM_Standard = "Wahr" Then
                CheckBox40.Checked = True
            ElseIf JSM_Standard = "Falsch" Then
                CheckBox40.Checked = False
            ElseIf JSM_Standard = "True" Then
                CheckBox40.Checked = True
            ElseIf JSM_Standard = "False" Then
                CheckBox40.Checked = False
            Else
                CheckBox40.Checked = True
            End If
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        ' JSMausMSM decodes like EWausTW and is false by default, feeding CheckBox39.
        rsKAAdo.Find("Grunddaten = 'JSMausMSM' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "JSMausMSM"
            rsKAAdo.Fields("GdWerte").Value = False
            CheckBox39.Checked = False
            rsKAAdo.Update()
        Else
            Dim JSMausMSM As String = rsKAAdo.Fields("GdWerte").Value & ""
            If JSMausMSM = "" Then
                CheckBox39.Checked = False
            ElseIf JSMausMSM = "1" Then
                CheckBox39.Checked = True
            ElseIf JSMausMSM = "Wahr" Then
                CheckBox39.Checked = True
            ElseIf JSMausMSM = "Falsch" Then
                CheckBox39.Checked = False
            ElseIf JSMausMSM = "True" Then
                CheckBox39.Checked = True
            ElseIf JSMausMSM = "False" Then
                CheckBox39.Checked = False
            Else
                CheckBox39.Checked = False
            End If
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        ' This key is spelled like the check box it feeds, prefix included, and is decoded false
        ' by default like EWausTW.
        rsKAAdo.Find("Grunddaten = 'cbVerkaufteTrinkwassermenge' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "cbVerkaufteTrinkwassermenge"
            rsKAAdo.Fields("GdWerte").Value = False
            cbVerkaufteTrinkwassermenge.Checked = False
            rsKAAdo.Update()
        Else
            Dim VerkaufteTrinkwassermenge As String = rsKAAdo.Fields("GdWerte").Value & ""
            If VerkaufteTrinkwassermenge = "" Then
                cbVerkaufteTrinkwassermenge.Checked = False
            ElseIf VerkaufteTrinkwassermenge = "1" Then
                cbVerkaufteTrinkwassermenge.Checked = True
            ElseIf VerkaufteTrinkwassermenge = "Wahr" Then
                cbVerkaufteTrinkwassermenge.Checked = True
            ElseIf VerkaufteTrinkwassermenge = "Falsch" Then
                cbVerkaufteTrinkwassermenge.Checked = False
            ElseIf VerkaufteTrinkwassermenge = "True" Then
                cbVerkaufteTrinkwassermenge.Checked = True
            ElseIf VerkaufteTrinkwassermenge = "False" Then
                cbVerkaufteTrinkwassermenge.Checked = False
            Else
                cbVerkaufteTrinkwassermenge.Checked = False
            End If
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'AlleNWerteJB' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "AlleNWerteJB"
            rsKAAdo.Fields("GdWerte").Value = False
            ' As with the other flag keys, the box is set to the default just written, so the form
            ' and the new row agree.
            cbAlleNWerteJB.Checked = False
            rsKAAdo.Update()
        Else
            Dim AlleNWerteJB As String = rsKAAdo.Fields("GdWerte").Value & ""
            ' Only empty text, "False" or "Falsch" reads as unchecked. Any other text, "0"
            ' included, checks the box.
            If AlleNWerteJB = "" Or AlleNWerteJB = "False" Or AlleNWerteJB = "Falsch" Then
                cbAlleNWerteJB.Checked = False
            Else
                cbAlleNWerteJB.Checked = True
            End If
        End If
        '  Diverses:
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'TabelleNeuBerechnen' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "TabelleNeuBerechnen"
            rsKAAdo.Fields("GdWerte").Value = False
            ' TabelleNeuBerechnen and EingZumAnfang follow AlleNWerteJB: created as False, with
            ' CheckBox29 and CheckBox31 cleared to match.
            CheckBox29.Checked = False
            rsKAAdo.Update()
        Else
            Dim TabelleNeuBerechnen As String = rsKAAdo.Fields("GdWerte").Value & ""
            ' Same rule as AlleNWerteJB: only empty text, "False" or "Falsch" leaves the box unchecked.
            If TabelleNeuBerechnen = "" Or TabelleNeuBerechnen = "False" Or TabelleNeuBerechnen = "Falsch" Then
                CheckBox29.Checked = False
            Else
                CheckBox29.Checked = True
            End If
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'EingZumAnfang' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "EingZumAnfang"
            rsKAAdo.Fields("GdWerte").Value = False
            CheckBox31.Checked = False
            rsKAAdo.Update()
        Else
            Dim EingZumAnfang As String = rsKAAdo.Fields("GdWerte").Value & ""
            ' Same rule as AlleNWerteJB: only empty text, "False" or "Falsch" leaves the box unchecked.
            If EingZumAnfang = "" Or EingZumAnfang = "False" Or EingZumAnfang = "Falsch" Then
                CheckBox31.Checked = False
            Else
                CheckBox31.Checked = True
            End If
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SchriftGr' ")
        ' SchriftGr, SchriftFett and FixFenster store no default and leave their controls
        ' untouched on creation. NumericUpDown1, CheckBox30 and CheckBox32 keep their current
        ' values on a first run.
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "SchriftGr"
            rsKAAdo.Update()
        Else
            Dim SchriftGR As String = rsKAAdo.Fields("GdWerte").Value & ""
            ' IsNumeric is False for empty text as well as for words, so a blank or non-numeric
            ' value gives size 9. A stored "12" passes and becomes 12.
            If IsNumeric(SchriftGR) = False Then
                NumericUpDown1.Value = 9
            Else
                ' NumericUpDown.Value throws ArgumentOutOfRangeException for a number outside the
                ' control's Minimum and Maximum. Nothing here catches it, so such a value ends the
                ' method before the later keys are read or created and before the recordset is
                ' closed.
                NumericUpDown1.Value = CDec(SchriftGR)
            End If

        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'SchriftFett' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "SchriftFett"
            rsKAAdo.Update()
        Else
            Dim SchriftFett As String = rsKAAdo.Fields("GdWerte").Value & ""
            ' Same rule as AlleNWerteJB: only empty text, "False" or "Falsch" leaves the box unchecked.
            If SchriftFett = "" Or SchriftFett = "False" Or SchriftFett = "Falsch" Then
                CheckBox30.Checked = False
            Else
                CheckBox30.Checked = True
            End If
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FixFenster' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FixFenster"
            rsKAAdo.Update()
        Else
            Dim FixFenster As String = rsKAAdo.Fields("GdWerte").Value & ""
            ' Same rule as AlleNWerteJB: only empty text, "False" or "Falsch" leaves the box unchecked.
            If FixFenster = "" Or FixFenster = "False" Or FixFenster = "Falsch" Then
                CheckBox32.Checked = False
            Else
                CheckBox32.Checked = True
            End If
        End If

        ' The FW_ and FWGM_ keys only have their rows ensured, with defaults; none of them fills a
        ' control here.
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FW_NurTW' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FW_NurTW"
            rsKAAdo.Fields("GdWerte").Value = True
            rsKAAdo.Update()
        End If

        ' After the If, the current row is either the found FW_NurTW row or the one just appended,
        ' so FWTag holds that row's value in both cases. FW_Gesamt and FW14TA below are read the
        ' same way, from FW_TagMittelVerwenden and FW_14TageAbstand.
        Dim FWTag As String = rsKAAdo.Fields("GdWerte").Value & ""
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FW_TagMittelVerwenden' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FW_TagMittelVerwenden"
            rsKAAdo.Fields("GdWerte").Value = False
            rsKAAdo.Update()
        End If
        Dim FW_Gesamt As String = rsKAAdo.Fields("GdWerte").Value & ""
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FW_14TageAbstand' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FW_14TageAbstand"
            rsKAAdo.Fields("GdWerte").Value = False
            rsKAAdo.Update()
        End If
        Dim FW14TA As String = rsKAAdo.Fields("GdWerte").Value & ""
        ' Of the four FWGM_ck keys only FWGM_ck1 is created as True; the others start as False.
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWGM_ck1' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWGM_ck1"
            rsKAAdo.Fields("GdWerte").Value = True
            rsKAAdo.Update()
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWGM_ck2' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWGM_ck2"
            rsKAAdo.Fields("GdWerte").Value = False
            rsKAAdo.Update()
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWGM_ck3' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWGM_ck3"
            rsKAAdo.Fields("GdWerte").Value = False
            rsKAAdo.Update()
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWGM_ck4' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWGM_ck4"
            rsKAAdo.Fields("GdWerte").Value = False
            rsKAAdo.Update()
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'FWGM_Gleitzeit' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "FWGM_Gleitzeit"
            ' The Gleitzeit default is stored as the text "21".
            rsKAAdo.Fields("GdWerte").Value = "21"
            rsKAAdo.Update()
        End If

        '  AQS-Berichte für Messkampagnen
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        ' From here the control is assigned after End If, so it is filled whether the row was
        ' found or just created. A newly created row has no GdWerte, so its box is set to empty
        ' text.
        rsKAAdo.Find("Grunddaten = 'AQSLabor' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "AQSLabor"
            rsKAAdo.Update()
        End If
        TextBox68.Text = rsKAAdo.Fields("GdWerte").Value & ""
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'HerstellerZulaufMessung' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "HerstellerZulaufMessung"
            rsKAAdo.Update()
        End If
        TextBox69.Text = rsKAAdo.Fields("GdWerte").Value & ""
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        ' The three ProbenahmeSpalteTyp keys feed TextBox72 for 2h, TextBox71 for 24h and
        ' TextBox73 for SP.
        rsKAAdo.Find("Grunddaten = 'ProbenahmeSpalteTyp2h' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "ProbenahmeSpalteTyp2h"
            rsKAAdo.Update()
        End If
        TextBox72.Text = rsKAAdo.Fields("GdWerte").Value & ""
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbenahmeSpalteTyp24h' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "ProbenahmeSpalteTyp24h"
            rsKAAdo.Update()
        End If
        TextBox71.Text = rsKAAdo.Fields("GdWerte").Value & ""
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbenahmeSpalteTypSP' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "ProbenahmeSpalteTypSP"
            rsKAAdo.Update()
        End If
        TextBox73.Text = rsKAAdo.Fields("GdWerte").Value & ""
        '  Laboreinstellungen:
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbenahmeTypZul' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "ProbenahmeTypZul"
            rsKAAdo.Update()
        End If
        ' cbAblProbenahme and, below, cbZulProbenahme are set through their Text property, with
        ' the same found-or-created rule as the text boxes above.
        cbAblProbenahme.Text = rsKAAdo.Fields("GdWerte").Value & ""

        '  Laboreinstellungen:
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'ProbenahmeTypZulZul' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "ProbenahmeTypZulZul"
            rsKAAdo.Update()
        End If
        cbZulProbenahme.Text = rsKAAdo.Fields("GdWerte").Value & ""


        Try
            '  Ausnahmen für die Sammeldatei:
            If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
            ' Converting GdWerte straight to CheckState fails for Null, which a row created just
            ' above has, and for text that is not a number. The empty Catch swallows that error,
            ' leaves cbSN_LaborParameter2h24h as it was, and lets the method go on.
            rsKAAdo.Find("Grunddaten = 'SN_LaborParameter2h24h' ")
            If rsKAAdo.EOF = True Then
                rsKAAdo.AddNew()
                rsKAAdo.Fields("Grunddaten").Value = "SN_LaborParameter2h24h"
                rsKAAdo.Update()
            End If
            ' A stored 0, 1 or 2 becomes Unchecked, Checked or Indeterminate.
            cbSN_LaborParameter2h24h.CheckState = rsKAAdo.Fields("GdWerte").Value
        Catch ex As Exception

        End Try
        '  Anschreiben Wasserrechtlichen Antrag:
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        ' This second lookup of WWAStrasse and WWAOrt finds the rows the earlier blocks ensured,
        ' so nothing is written. WWAIhrZeichen and WWAUnserZeichen after it are only created when
        ' missing and feed no control.
        rsKAAdo.Find("Grunddaten = 'WWAStrasse' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WWAStrasse"
            rsKAAdo.Update()
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WWAOrt' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WWAOrt"
            rsKAAdo.Update()
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WWAIhrZeichen' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WWAIhrZeichen"
            rsKAAdo.Update()
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'WWAUnserZeichen' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "WWAUnserZeichen"
            rsKAAdo.Update()
        End If
        '  Manuelle Planung Über- bzw. Unterwachung
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        ' The keys from here to OrtProbenahme are only ensured: a missing row gets the key with no
        ' value, and no control is read or written. Keys containing "Ü" go to Find as written, so
        ' the stored key text must use the same character.
        rsKAAdo.Find("Grunddaten = 'tbMPÜWCSB' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "tbMPÜWCSB"
            rsKAAdo.Update()
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbMPÜWPges' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "tbMPÜWPges"
            rsKAAdo.Update()
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbMPÜWNges' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "tbMPÜWNges"
            rsKAAdo.Update()
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbMPÜWWassermenge' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "tbMPÜWWassermenge"
            rsKAAdo.Update()
        End If
        '  Manuelle Planung Elimination 
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        ' The four tbMPErW keys mirror the tbMPÜW keys above with the same suffixes, and each is
        ' only created when missing.
        rsKAAdo.Find("Grunddaten = 'tbMPErWCSB' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "tbMPErWCSB"
            rsKAAdo.Update()
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbMPErWPges' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "tbMPErWPges"
            rsKAAdo.Update()
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbMPErWNges' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "tbMPErWNges"
            rsKAAdo.Update()
        End If
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'tbMPErWWassermenge' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "tbMPErWWassermenge"
            rsKAAdo.Update()
        End If

        '  Geändert, Antrag vom:
        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        ' tbAntragVom is created empty; no date default is written for it, unlike the JB_NZeitraum
        ' keys.
        rsKAAdo.Find("Grunddaten = 'tbAntragVom' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "tbAntragVom"
            rsKAAdo.Update()
        End If

        If Not rsKAAdo.EOF Then rsKAAdo.MoveFirst()
        rsKAAdo.Find("Grunddaten = 'OrtProbenahme' ")
        If rsKAAdo.EOF = True Then
            rsKAAdo.AddNew()
            rsKAAdo.Fields("Grunddaten").Value = "OrtProbenahme"
            rsKAAdo.Update()
        End If

        ' Every appended row was saved by its own Update, and the one in-place edit was saved by
        ' the MoveFirst after it, so closing here loses no change. rsKAAdo is left as Nothing, and
        ' the open at the top of the method sets it again on the next call.
        rsKAAdo.Close()
        rsKAAdo = Nothing
    End Sub

End Class
