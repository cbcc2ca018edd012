Option Strict Off
Option Explicit On

Imports System.Math
Imports ADODB

Partial Public Class frmBerichtW
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calls Button15_Click with Nothing for sender and e, so that handler must not rely on either
    ''' argument.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'Aktualisierungsbutton

        'Das eigentliche aktualisieren erledigt der hauseigene mit der Hauptform übernommene Button15, der jetzt lediglich per Aufruf angesteuert wird
        Button15_Click(Nothing, Nothing)
        ' Hidden after the update call so the field and its label stay hidden whatever that
        ' routine sets.
        tbQMMischwasserabfluss.Visible = False
        Label84.Visible = False

    End Sub

End Class
