' Stand-in for the Microsoft Script Control (COM "MSScriptControl.ScriptControl", shipped as
' Interop.MSScriptControl.dll): only Language and Eval of VBScript formula arithmetic. Functions and
' ^ are worked out here; the arithmetic itself is handed to System.Data's DataTable.Compute.
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace MSScriptControl

    <ProgId("MSScriptControl.ScriptControl")>
    Public Class ScriptControl

        ''' <summary>
        ''' Language is never read: Eval always works as VBScript arithmetic whatever is set here,
        ''' whereas the real control runs the script engine chosen by this property.
        ''' </summary>
        Public Property Language As String = "VBScript"

        ' Eval("x") of an unset VBScript variable gives Empty (Nothing here); in arithmetic it counts as 0.
        Public Function Eval(Expression As String) As Object
            Dim toks = Tokenize(Expression)
            If toks.Count = 1 AndAlso TypeOf toks(0) Is String AndAlso IsName(toks(0)) AndAlso Not IsKeyword(toks(0)) Then Return Nothing
            Return EvalTokens(toks)
        End Function

        Private Shared ReadOnly TokenRx As New Regex("\s*((?:\d+\.?\d*|\.\d+)(?:[eE][+-]?\d+)?|[A-Za-z_]\w*|<>|<=|>=|[-+*/\\^(),<>=&])")

        Private Shared Function Tokenize(s As String) As List(Of Object)
            Dim list As New List(Of Object), pos = 0
            s = If(s, "").TrimEnd()
            While pos < s.Length
                Dim m = TokenRx.Match(s, pos)
                ' String literals and any syntax outside numbers, names and these operators fail
                ' here with ArgumentException, whereas the real control accepts any VBScript
                ' expression.
                If Not m.Success OrElse m.Index <> pos Then Throw New ArgumentException("Syntax error in '" & s & "'")
                Dim t = m.Groups(1).Value
                If Char.IsDigit(t(0)) OrElse t(0) = "."c Then list.Add(Double.Parse(t, CultureInfo.InvariantCulture)) Else list.Add(t)
                pos += m.Length
            End While
            If list.Count = 0 Then Throw New ArgumentException("Syntax error")
            Return list
        End Function

        Private Shared Function IsName(t As Object) As Boolean
            Return TypeOf t Is String AndAlso (Char.IsLetter(CStr(t)(0)) OrElse CStr(t)(0) = "_"c)
        End Function

        Private Shared Function IsKeyword(t As Object) As Boolean
            Return IsName(t) AndAlso {"mod", "and", "or", "not", "true", "false"}.Contains(CStr(t).ToLowerInvariant())
        End Function

        Private Shared Function Num(v As Object) As Double
            If TypeOf v Is Boolean Then Return If(CBool(v), -1, 0)
            Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
        End Function

        ' Brackets and function calls become numbers first, then ^, then the rest goes to Compute.
        Private Shared Function EvalTokens(t As List(Of Object)) As Object
            t = New List(Of Object)(t)
            Dim i = 0
            While i < t.Count
                If "(".Equals(t(i)) Then
                    Dim depth = 0, j = i
                    Do
                        If "(".Equals(t(j)) Then depth += 1
                        If ")".Equals(t(j)) Then depth -= 1
                        If depth = 0 Then Exit Do
                        j += 1
                        If j >= t.Count Then Throw New ArgumentException("Missing )")
                    Loop
                    Dim inner = t.GetRange(i + 1, j - i - 1)
                    If i > 0 AndAlso IsName(t(i - 1)) AndAlso Not IsKeyword(t(i - 1)) Then
                        Dim args As New List(Of Double), d = 0, start = 0
                        For k = 0 To inner.Count
                            If k = inner.Count OrElse (d = 0 AndAlso ",".Equals(inner(k))) Then
                                args.Add(Num(EvalTokens(inner.GetRange(start, k - start))))
                                start = k + 1
                            ElseIf "(".Equals(inner(k)) Then
                                d += 1
                            ElseIf ")".Equals(inner(k)) Then
                                d -= 1
                            End If
                        Next
                        Dim fn = CStr(t(i - 1))
                        t.RemoveRange(i - 1, j - i + 2)
                        t.Insert(i - 1, CallFunction(fn, args))
                        i -= 1
                    Else
                        Dim v = EvalTokens(inner)
                        t.RemoveRange(i, j - i + 1)
                        t.Insert(i, If(TypeOf v Is Boolean, v, CObj(Num(v))))
                    End If
                ElseIf ")".Equals(t(i)) Then
                    Throw New ArgumentException("Unexpected )")
                End If
                i += 1
            End While
            ' Names left over: True/False, operators, or unset variables (0).
            For k = 0 To t.Count - 1
                If IsName(t(k)) AndAlso Not IsKeyword(t(k)) Then t(k) = 0.0R
                If IsName(t(k)) AndAlso CStr(t(k)).ToLowerInvariant() = "true" Then t(k) = -1.0R
                If IsName(t(k)) AndAlso CStr(t(k)).ToLowerInvariant() = "false" Then t(k) = 0.0R
            Next
            ' ^ binds tighter than the sign and works left to right (2^3^2 = 64).
            i = 1
            While i < t.Count - 1
                If "^".Equals(t(i)) Then
                    Dim sign = 1.0R, r = i + 1
                    While r < t.Count AndAlso ("-".Equals(t(r)) OrElse "+".Equals(t(r)))
                        If "-".Equals(t(r)) Then sign = -sign
                        r += 1
                    End While
                    If r >= t.Count OrElse TypeOf t(r) Is String OrElse TypeOf t(i - 1) Is String Then Throw New ArgumentException("Syntax error at ^")
                    Dim p = Math.Pow(Num(t(i - 1)), sign * Num(t(r)))
                    t.RemoveRange(i - 1, r - i + 2)
                    t.Insert(i - 1, p)
                Else
                    i += 1
                End If
            End While
            If t.Count = 1 AndAlso Not TypeOf t(0) Is String Then Return t(0)
            ' The rest (+ - * / Mod, comparisons, And Or Not) is Compute's work.
            Dim sb As New System.Text.StringBuilder()
            For n = 0 To t.Count - 1
                Dim x = t(n)
                Dim nextToMod = (n > 0 AndAlso "mod".Equals(t(n - 1).ToString().ToLowerInvariant())) OrElse (n < t.Count - 1 AndAlso "mod".Equals(t(n + 1).ToString().ToLowerInvariant()))
                If TypeOf x Is Double AndAlso nextToMod Then
                    ' VBScript's Mod works on whole numbers.
                    sb.Append(" CONVERT('" & Math.Round(CDbl(x)).ToString("0", CultureInfo.InvariantCulture) & "', 'System.Int64') ")
                ElseIf TypeOf x Is Boolean Then
                    sb.Append(If(CBool(x), " true ", " false "))
                ElseIf TypeOf x Is Double Then
                    Dim d = CDbl(x)
                    If Double.IsInfinity(d) OrElse Double.IsNaN(d) Then Throw New OverflowException()
                    sb.Append(" CONVERT('" & d.ToString("R", CultureInfo.InvariantCulture) & "', 'System.Double') ")
                ElseIf CStr(x).ToLowerInvariant() = "mod" Then
                    sb.Append(" % ")
                ElseIf CStr(x) = "\" OrElse CStr(x) = "&" Then
                    ' VBScript itself supports \ (integer division) and & (string concatenation);
                    ' this stub throws NotSupportedException for both instead.
                    Throw New NotSupportedException("Operator " & CStr(x) & " is not supported here")
                Else
                    sb.Append(" " & CStr(x) & " ")
                End If
            Next
            ' Compute's CONVERT reads the numbers in the thread's culture: they are written invariant.
            Dim culture = Threading.Thread.CurrentThread.CurrentCulture
            Threading.Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
            Dim res As Object
            Try
                res = New DataTable().Compute(sb.ToString(), "")
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = culture
            End Try
            If TypeOf res Is Boolean Then Return res
            If res Is Nothing OrElse IsDBNull(res) Then Return Nothing
            Dim dr = Num(res)
            If Double.IsInfinity(dr) OrElse Double.IsNaN(dr) Then Throw New DivideByZeroException()
            ' Numeric results always come back as Double, whereas VBScript gives Eval("1+2") the
            ' Integer subtype.
            Return dr
        End Function

        Private Shared Function CallFunction(name As String, a As List(Of Double)) As Double
            Select Case name.ToLowerInvariant()
                Case "abs" : Return Math.Abs(a(0))
                Case "sqr" : Return Math.Sqrt(a(0))
                Case "int" : Return Math.Floor(a(0))
                Case "fix" : Return Math.Truncate(a(0))
                Case "round" : Return Math.Round(a(0), If(a.Count > 1, CInt(a(1)), 0))
                Case "log" : Return Math.Log(a(0))
                Case "exp" : Return Math.Exp(a(0))
                Case "sin" : Return Math.Sin(a(0))
                Case "cos" : Return Math.Cos(a(0))
                Case "tan" : Return Math.Tan(a(0))
                Case "atn" : Return Math.Atan(a(0))
                Case "sgn" : Return Math.Sign(a(0))
                Case "cdbl", "csng" : Return a(0)
                Case "cint", "clng" : Return Math.Round(a(0))
            End Select
            ' An unknown function raises a COM script error in the real control; here it is a
            ' MissingMemberException.
            Throw New MissingMemberException("Unknown function " & name)
        End Function

    End Class

End Namespace

' frmQuickOPCUA.vb imports this namespace (the interop assembly's file name); a type makes it exist.
Namespace Interop.MSScriptControl
    Public NotInheritable Class NamespaceMarker
    End Class
End Namespace
