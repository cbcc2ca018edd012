''' <summary>
''' Holds shared constants: fixed text strings, numeric scale and size values, ordered character-set
''' strings and the KhrTypes enum of numeric type codes. The character-set strings are plain ordered
''' lists, and PCONCODE128BZEICHEN runs through every printable ASCII character from space to tilde.
''' Some enum members share a value: LineXY and LineXY_Selection are both 112, and LineXYPreview and
''' LineXY_Selection5 are both 116. Once stored as numbers, those pairs cannot be told apart, and a
''' Select Case branch matches both names of a pair.
''' </summary>
Friend Class cConst

    Public Const KHPE As String = "PrintEngine KHPE 5.0"
    Public Const TESTVERSION As String = "Beispiel Software"


    Public Const Version As String = "5.0"
    Public Const Homepage As String = "http://www.vendor.example"

    Public Const BackColor As Integer = -2147483633

    Public Const FaktorZMM As Single = 0.1

    Public Const ZehnMM As Integer = 10

    Public Const FileSplit As Integer = 32768

    Public Const Arial As String = "ARIAL"
    Public Const Verdana As String = "VERDANA"

    Public Const khpeString5 As String = "khpe50.000"
    Public Const StrLZ As String = " "

  Public Const FileHeadLogig As Integer = 48
  Public Const FilePageLogig As Integer = 48

  Public Const PdfUnit As Single = 2.834646F

  Public Const PCONZAHLZEICHEN As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"
  Public Const GCONCODE39ZEICHEN As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ-. $/+%"
  Public Const GCONCODABAR As String = "1234567890-$:/.+ABCD"
  Public Const GCONNULL15 As String = "000000000000000"
  Public Const PCONCODE128BZEICHEN As String = " !""#$%&'()*+,-./0123456789:;<=>?@ABCDEFGHIJKLMNOPQRSTUVWXYZ[\]^_`abcdefghijklmnopqrstuvwxyz{|}~"

  Public Enum KhrTypes
    KatWrite = 100
    KatDraw = 400
    TextOut = 4
    DrawText = 8
    DrawPageNumber = 10
    TableStart = 12
    TableEnd = 13
    TableNewRow = 14
    LineX = 104
    LineY = 108
    LineXY = 112
    LineXYPreview = 116
    LineXY_Selection = 112
    LineXY_Selection2 = 113
    LineXY_Selection3 = 114
    LineXY_Selection4 = 115
    LineXY_Selection5 = 116
    Ellipse = 120
    Rectangel = 124
    Picture = 160
    PictureObject = 161
    SetFont = 1200
    SetFonrEasy = 1204
    SetFontColor = 1208
  End Enum
End Class
