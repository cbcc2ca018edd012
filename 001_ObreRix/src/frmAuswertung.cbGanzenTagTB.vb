' Whenever cbGanzenTagTB changes, RBTag is switched on and GrafikTB is called again.
Option Strict Off
Option Explicit On

Imports ADODB
Imports VB = Microsoft.VisualBasic

Partial Public Class frmAuswertung
	Inherits System.Windows.Forms.Form

	Private Sub cbGanzenTagTB_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbGanzenTagTB.CheckedChanged
		' This runs on both checking and unchecking, and sets RBTag before GrafikTB runs.
		RBTag.Checked = True
		GrafikTB()
	End Sub

End Class
