' Handles two jobs on the main form: a button that stores the selected entry's number in a setup
' table and, after confirmation, deletes the matching row from tblOPC, and a routine that pushes
' the latest OPC value into the form and on to the database step. The button refuses to run while
' an OPC connection is active. It writes tblOPCSetup first and then reads it back, so the row
' deleted from tblOPC is the one whose number was stored last. SubOPCSpeichern counts its calls,
' does nothing for the first two, and empties OPCAktuWert and OPCAktuRohWert on every call. Delete
' flags make it remove output file pairs and reset their buffers once.
Imports System.IO
Imports ADODB
Imports System.Security.Permissions
Imports Microsoft.Win32
Imports OpcLabs.EasyOpc.UA
Imports OpcLabs.EasyOpc.UA.AddressSpace
Imports OpcLabs.EasyOpc.UA.Extensions
Imports OpcLabs.EasyOpc.UA.OperationModel

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts SubOPCSpeichern calls. It is only ever increased, so every call after the second does
    ''' the full work.
    ''' </summary>
    Public OPCUpdAnz As Integer
    ''' <summary>
    ''' Latest value handed to SubOPCSpeichern. It is emptied at the end of each call.
    ''' </summary>
    Public OPCAktuWert As String
    Public OPCAktuRohWert As String

    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        Dim selLV1DBNrAlt, selLV1TextCopy As String
        Dim OPCPfadTypCopy(5000) As String

        ' Blocked while connected, so the table edits and the reload never run during a live OPC
        ' session.
        If OpcAktivFlag = True Then
            If Sprache = "e" Then
                MsgBox("Action is not possible." + vbNewLine + "OPC connection must be disconnected first.", MsgBoxStyle.Information)
            Else
                MsgBox("Aktion nicht möglich." + vbNewLine + "OPC-Verbindung muss zuerst getrennt werden.", MsgBoxStyle.Information)
            End If
            Exit Sub
        End If

        If selLV1DBNr = "" Then
            Exit Sub
        End If

        If ListView1.SelectedItems.Count > 0 Then
            ' Only a checked item counts. An unchecked selection skips both the write and the
            ' delete.
            If ListView1.SelectedItems.Item(0).Checked = True Then
                '--Create RS
                rsKAAdo = dbOpenRsTBL(Cn, "tblOPCSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
                ' tblOPCSetup is used as a one-row store. An empty table gets a new row; otherwise
                ' the first row's CopyDBNr is overwritten.
                If rsKAAdo.EOF = True Then
                    rsKAAdo.AddNew()
                    rsKAAdo.Fields("CopyDBNr").Value = selLV1DBNr
                    rsKAAdo.Update()
                Else
                    rsKAAdo.Fields("CopyDBNr").Value = selLV1DBNr
                    rsKAAdo.Update()
                End If
                rsKAAdo.Close()
                rsKAAdo = Nothing
            End If
        End If


        selLV1DBNrAlt = selLV1DBNr
        selLV1TextCopy = ""
        If ListView1.SelectedItems.Count > 0 Then
            If ListView1.SelectedItems.Item(0).Checked = True Then
                If Sprache = "e" Then
                    ' Answering No exits here, but the CopyDBNr written above stays in place.
                    If MsgBoxResult.No = MsgBox("Delete parameter settings?" + vbNewLine, MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2) Then
                        Exit Sub
                    End If
                Else
                    If MsgBoxResult.No = MsgBox("Parameter-Einstellungen löschen?" + vbNewLine, MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2) Then
                        Exit Sub
                    End If
                End If
                selLV1DBNrCopy = ""

                '--Create RS
                rsKAAdo = dbOpenRsTBL(Cn, "tblOPCSetup", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If rsKAAdo.EOF = False Then rsKAAdo.MoveFirst()
                ' Walks every row and keeps the last CopyDBNr. With the one-row layout above, that
                ' is the value just stored.
                Do While rsKAAdo.EOF = False
                    selLV1DBNrCopy = rsKAAdo.Fields("CopyDBNr").Value & ""
                    rsKAAdo.MoveNext()
                Loop
                rsKAAdo.Close()
                rsKAAdo = Nothing


                'Delete DB
                rsOPCAdo = dbOpenRsTBL(Cn, "tblOPC", CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CursorLocationEnum.adUseClient)
                If rsOPCAdo.EOF = False Then rsOPCAdo.MoveFirst()
                ' Single quotes are doubled so a number containing a quote still forms a valid
                ' criterion. If nothing matches, the recordset is left at EOF and nothing is
                ' deleted.
                rsOPCAdo.Find("DBNr = '" + selLV1DBNrCopy.Replace("'", "''") + "'", 0, SearchDirectionEnum.adSearchForward)
                If rsOPCAdo.EOF = False Then rsOPCAdo.Delete(AffectEnum.adAffectCurrent)
                rsOPCAdo.Close()
                rsOPCAdo = Nothing

                ' Reloads the OPC entries so the form reflects the deleted row.
                ausOPCLaden()
            End If
        End If

    End Sub

    Sub SubOPCSpeichern()
        OPCUpdAnz = OPCUpdAnz + 1
        Dim ExisAlt As System.IO.FileInfo
        ' For example, calls 1 and 2 set OPCUpdAnz to 1 and 2 and go straight to clearing the
        ' values. From call 3 on, the values are shown and passed to OPCFertigeWerteFürDB.
        If OPCUpdAnz > 2 Then

            txtErfassteItem.Text = OPCAktuWert
            ' The raw value is shown only for the OPC(DA) and OPC(UA) types. Other types leave
            ' txtValue unchanged.
            If CBTypOPC.Text = "OPC(DA)" Or CBTypOPC.Text = "OPC(UA)" Then
                txtValue.Text = OPCAktuRohWert
            End If

            OPCFertigeWerteFürDB()

            ' The flag is reset before the files are deleted, so each request clears the pair and
            ' its buffers once. The Exists check skips files that are not there.
            If MussOPCDateienLöschenFlag = True Then
                MussOPCDateienLöschenFlag = False
                ExisAlt = New System.IO.FileInfo(OPCDatei)
                If ExisAlt.Exists Then System.IO.File.Delete(OPCDatei)
                ExisAlt = New System.IO.FileInfo(OPCDatei2)
                If ExisAlt.Exists Then System.IO.File.Delete(OPCDatei2)
                Array.Clear(OPCAusgabeTextArr, 0, OPCAusgabeTextArr.Length)
                OPCAusgabeWertArrLCopy.Clear()
            End If

            If MussOPCDateienLöschenFlagTB = True Then
                MussOPCDateienLöschenFlagTB = False
                ExisAlt = New System.IO.FileInfo(OPCDateiTB)
                If ExisAlt.Exists Then System.IO.File.Delete(OPCDateiTB)
                ExisAlt = New System.IO.FileInfo(OPCDateiTB2)
                If ExisAlt.Exists Then System.IO.File.Delete(OPCDateiTB2)
                OPCAusgabeWertArrLCopyTB.Clear()
            End If

            If MussOPCDateienLöschenFlagSB = True Then
                MussOPCDateienLöschenFlagSB = False
                ExisAlt = New System.IO.FileInfo(OPCDateiSB)
                If ExisAlt.Exists Then System.IO.File.Delete(OPCDateiSB)
                ExisAlt = New System.IO.FileInfo(OPCDateiSB2)
                If ExisAlt.Exists Then System.IO.File.Delete(OPCDateiSB2)
                OPCAusgabeWertArrLCopySB.Clear()
            End If

        End If

        ' Cleared on every call, including the first two, so a stale value is never shown again by
        ' a later call.
        OPCAktuWert = ""
        OPCAktuRohWert = ""

    End Sub


End Class
