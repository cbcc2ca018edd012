''' <summary>
''' Pure numeric helpers: they measure a length seen under a rotation angle and convert between
''' millimetres, inches, hundredths of an inch, twips, points and pixels. The constants are 25.4 mm
''' per inch, 14.4 twips per hundredth inch, 72 points per inch and 0.35 mm per point. Most results
''' are rounded to two decimals.
''' </summary>
Friend Class cMath

    Public Shared Function RoundSng_3(ByVal Value As Single) As Single
        Return Math.Round(Value, 3)
    End Function

    Public Shared Function GetLenghtRotate(ByVal Lenght As Single, ByVal Rotate As Single) As Single
        Dim Winkel, Hoehe As Single

        ' Angles above 180 are folded down by 180, so 270 is treated as 90.
        If Rotate > 180 Then Rotate -= 180
        If Rotate = 0 Then
            GetLenghtRotate = Lenght
        Else
            Winkel = CSng(Rotate * (3.1415926 / 180))
            Hoehe = 180 - (2 * Rotate)
            Hoehe = CSng(Math.Sin(Hoehe * (3.1415926 / 180)))
            ' sin(180-2R)/sin(R) equals 2·cos R, so halving the result gives |Length·cos R|. For
            ' Length 10 and R 60 this is 10·0.866/0.866/2 = 5.
            Hoehe = CSng(Lenght * Hoehe / (Math.Sin(Rotate * (3.1415926 / 180))))
            GetLenghtRotate = CSng(Hoehe / 2)
            If GetLenghtRotate < 0 Then GetLenghtRotate = GetLenghtRotate * -1
        End If

    End Function

    Public Shared Function GetHöheRotate(ByVal Lenght As Single, ByVal Rotate As Single) As Single
        Dim Winkel As Double
        Winkel = Rotate * (3.1415926 / 180)
        ' Gives the absolute projected height |Length·sin R|. For Length 10 and R 30 the result is
        ' 5.
        GetHöheRotate = CSng(Lenght * Math.Sin(Winkel))
        If GetHöheRotate < 0 Then GetHöheRotate = GetHöheRotate * -1
    End Function


    Public Shared Function GetMMFrom100Inch(ByVal Value As Single) As Single
        Return GetMMFromInch(Value / 100)
    End Function

    Public Shared Function Get100InchFromMM(ByVal Value As Single) As Single
        Return GetInchFromMM(Value * 100)
    End Function

    Public Shared Function GetMMFromInch(ByVal Value As Single) As Single
        Return Math.Round(Value * 25.4!, 2)
    End Function


    Public Shared Function GetInchFromMM(ByVal Value As Single) As Single
        Return Math.Round(Value / 25.4!, 2)
    End Function

    Public Shared Function GetMMFromPixel(ByVal Pixel As Int32, ByVal Resolution As Int32) As Single
        ' Mono reads a JPEG without density (as Mono writes them) as 0 dpi, where GDI+ takes 96.
        If Resolution = 0 Then Resolution = 96
        ' For example, 300 pixels at 300 dpi give 25.4 mm.
        Return ((Pixel / Resolution) * 25.4!)
    End Function

    Public Shared Function GetPixelFromMM(ByVal mm As Int32, ByVal Resolution As Int32) As Single
        Return CSng(mm * Resolution / 25.4!)
    End Function

    Public Shared Function GetTwipsFrom100Inch(ByVal Value As Int32) As Int32
        ' One hundredth inch is 14.4 twips, so 100 gives 1440.
        Return CInt(Math.Round(Value * 14.4, 2))
    End Function


    Public Shared Function Get100InchFromTwips(ByVal n As Int32) As Single
        Return Math.Round(n / 14.4, 2)
    End Function


    Public Shared Function GetPunktFromInch(ByVal Punkt As Int32) As Single
        Return Math.Round(CDec(Punkt * 72), 2)
    End Function

    Public Shared Function GetInchFromPunkt(ByVal Punkt As Int32) As Single
        Return Math.Round(Punkt / 72, 2)
    End Function

    Public Shared Function GetPunktFromMM(ByVal Punkt As Int32) As Single
        ' Divides by 0.35 mm per point, so 7 mm gives 20 points.
        Return Math.Round(Punkt / 0.35, 2)
    End Function

    Public Shared Function GetMMFromPunkt(ByVal Punkt As Int32) As Single
        Return Math.Round(Punkt * 0.35, 2)
    End Function

End Class
