' Stand-ins for what the form issues 15-21 write: each throws NotImplementedException with its issue's title,
' so that 001 compiles now. Each form issue empties its part of this file; the file goes when they are done.

' issue 16
Partial Class frmPE
    Sub EHB123_Drucken()
        Throw New NotImplementedException("001_ObreRix frmPE: the print dialog's unjoined handlers, Me.Disposed, the missing survey-sheet routines and the settings keys, so that every report prints")
    End Sub
    Sub EHB123Frachten_Drucken()
        Throw New NotImplementedException("001_ObreRix frmPE: the print dialog's unjoined handlers, Me.Disposed, the missing survey-sheet routines and the settings keys, so that every report prints")
    End Sub
    Sub EHB123_DWABetrieb()
        Throw New NotImplementedException("001_ObreRix frmPE: the print dialog's unjoined handlers, Me.Disposed, the missing survey-sheet routines and the settings keys, so that every report prints")
    End Sub
End Class

' issue 18
Partial Class frmBericht
    Sub JB_Laden12()
        Throw New NotImplementedException("001_ObreRix frmBericht: its lost Load/Shown/FormClosed, the 92 unjoined events and the missing report code, so that the day, month and year reports load, take input and export")
    End Sub
End Class

' issue 18
Public Class frmDaBay
    Inherits Form
    Protected Overrides Sub OnLoad(e As EventArgs) ' shown, not made: frmBerichtW's reset closes it
        Throw New NotImplementedException("001_ObreRix frmBericht: its lost Load/Shown/FormClosed, the 92 unjoined events and the missing report code, so that the day, month and year reports load, take input and export")
    End Sub
End Class

' issue 20
Partial Class frmErstellen
    Sub DatumInDBkorrigieren()
        Throw New NotImplementedException("001_ObreRix frmErstellen: the missing designer parts, the 32 unjoined events and the missing methods, so that the settings screen shows and works")
    End Sub
End Class

' issue 21
Partial Class frmModule
    Sub GemachteWartungen()
        Throw New NotImplementedException("001_ObreRix frmModule: the missing InitializeComponent, the 47 unjoined events and the missing methods, so that the extras (log book, maintenance, faults, water works, planner, storm overflow, data logger) work")
    End Sub
    Sub FilterStart()
        Throw New NotImplementedException("001_ObreRix frmModule: the missing InitializeComponent, the 47 unjoined events and the missing methods, so that the extras (log book, maintenance, faults, water works, planner, storm overflow, data logger) work")
    End Sub
End Class

