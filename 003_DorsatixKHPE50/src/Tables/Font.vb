Namespace Tables
''' <summary>
''' A plain holder for font settings. Values are stored without checks, and a new instance has zero
''' numbers, a Nothing FontName and an empty Color.
''' </summary>
Public Class Font
    Implements IFont

    ''' <summary>
    ''' Size of allocated char
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerHidden()> Public Property Size() As Integer Implements IFont.Size

    ''' <summary>
    ''' Farbe des Schriftzuges
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>&Uuml;ber win32-API muss es sich um eine RGB Datei handeln.</remarks>
    <System.Diagnostics.DebuggerHidden()> Public Property Color() As System.Drawing.Color Implements IFont.Color


    ''' <summary>
    ''' Winkel zum Zeichnen des Zeichens
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerHidden()> Public Property Escapement() As Integer Implements IFont.Escapement

    ''' <summary>
    ''' Name der zu verwendeten Schriftart
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerHidden()> Public Property FontName() As String Implements IFont.FontName

    ''' <summary>
    ''' Angabe, ob die Schrift kursiv geschrieben wird
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerHidden()> Public Property Italic() As Byte Implements IFont.Italic

    ''' <summary>
    ''' Angabe, ob die Schrift unterstrichen ist
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerHidden()> Public Property Underline() As Byte Implements IFont.Underline

    ''' <summary>
    ''' Angabe, ob es sich um durchgestrichene Schrift handelt
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerHidden()> Public Property Strikeout() As Byte Implements IFont.Strikeout

    ''' <summary>
    ''' Dichte des Striches
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerHidden()> Public Property Weight() As Integer Implements IFont.Weight

    ''' <summary>
    ''' Friend and not part of IFont, so only code in this assembly can read or set it.
    ''' </summary>
    <System.Diagnostics.DebuggerHidden()> Friend Property IsFontEasy() As Boolean

    ''' <summary>
    ''' Bold is not part of IFont, so code that works through the interface cannot see it.
    ''' </summary>
    <System.Diagnostics.DebuggerHidden()> Public Property Bold() As Byte

    <System.Diagnostics.DebuggerHidden()> Public Sub New()
        MyBase.New()
    End Sub
End Class
End Namespace
