Module Extensions
    'Betrieb Zeit
    Public Function UhrzeitVonBis(ByVal dtw As DateTime, ByVal dts As String, ByVal dte As String) As Boolean

        ' The check ignores the date part and is inclusive at both ends. For 08:00 to 16:30,
        ' 16:30:00 matches and 16:30:01 does not. A window that crosses midnight never matches.
        ' CDate throws on text it cannot read as a time.
        Dim x As TimeSpan = dtw.TimeOfDay
        'ist die Uhrzeit größer gleich die Startzeit und kleiner gleich die Endzeit?
        Return x >= CDate(dts).TimeOfDay AndAlso x <= CDate(dte).TimeOfDay

    End Function
    '----------------------------------------------------------------
    'TB Zeit
    Public Function UhrzeitVonBisTB(ByVal dtwTB As DateTime, ByVal dtsTB As String, ByVal dteTB As String) As Boolean

        ' Same rule as UhrzeitVonBis.
        Dim x As TimeSpan = dtwTB.TimeOfDay
        'ist die Uhrzeit größer gleich die Startzeit und kleiner gleich die Endzeit?
        Return x >= CDate(dtsTB).TimeOfDay AndAlso x <= CDate(dteTB).TimeOfDay

    End Function
    '----------------------------------------------------------------
    'SB Zeit
    Public Function UhrzeitVonBisSB(ByVal dtwSB As DateTime, ByVal dtsSB As String, ByVal dteSB As String) As Boolean

        ' Same rule as UhrzeitVonBis.
        Dim x As TimeSpan = dtwSB.TimeOfDay
        'ist die Uhrzeit größer gleich die Startzeit und kleiner gleich die Endzeit?
        Return x >= CDate(dtsSB).TimeOfDay AndAlso x <= CDate(dteSB).TimeOfDay

    End Function

End Module
