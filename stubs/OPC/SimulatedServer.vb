' Stand-in for the OPC servers that the OPC client library (OpcLabs.*) talks to: a simulated server
' whose items and values come from a plain text file that a test or a user writes.
'
' WHERE THE FILE LIES (first that is set wins):
'   1. environment variable OPCSIM_FILE
'   2. appSettings key "OpcSimFile" in the program's .exe.config
'   3. OpcSim.txt beside the program (AppDomain base directory)
'   A relative path counts from the program's folder. No file = no servers (every read fails).
'
' FILE FORMAT (UTF-8 text, read again on every update, so it may change while the program runs):
'   # comment              lines starting with # or ; are comments; blank lines are skipped
'   [server]               starts the items of one server: an OPC DA ProgID such as
'                          Matrikon.OPC.Simulation.1, or an OPC UA endpoint URL such as
'                          opc.tcp://localhost:4840 (a name with "://" counts as UA)
'   item = value           one item of that server: the DA ItemId or the UA NodeId text, then its
'                          value as text. The item name ends at the first " = " (space, equals,
'                          space); without one, at the first tab; without one, at the last "=".
'                          So "ns=2;s=Pumpe1 = 1,5" and "Random.Real8=3,2" both work.
'                          The value is the rest of the line, trimmed; it may be empty.
'   [*]                    items under this heading are served by every server.
' Server names are compared without regard to case (and a trailing "/" of a URL); item names too.
' An item that is not in the file cannot be read: the live binding writes "" into its target,
' EasyDAClient.ReadItem throws OpcException.
Imports System.Configuration
Imports System.IO

Namespace OpcLabs.BaseLib.Simulation

    Public NotInheritable Class SimulatedServer
        Private Shared ReadOnly _lock As New Object()
        Private Shared _servers As New List(Of KeyValuePair(Of String, List(Of KeyValuePair(Of String, String))))
        Private Shared _loadedAt As DateTime = DateTime.MinValue
        Private Shared _loadedPath As String

        ''' <summary>The full path of the simulated server's file.</summary>
        Public Shared ReadOnly Property FilePath As String
            Get
                Dim p = Environment.GetEnvironmentVariable("OPCSIM_FILE")
                If String.IsNullOrEmpty(p) Then
                    Try
                        p = ConfigurationManager.AppSettings("OpcSimFile")
                    Catch
                        p = Nothing
                    End Try
                End If
                If String.IsNullOrEmpty(p) Then p = "OpcSim.txt"
                Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, p))
            End Get
        End Property

        Private Shared Function Norm(server As String) As String
            Return If(server, "").Trim().TrimEnd("/"c).ToLowerInvariant()
        End Function

        Private Shared Sub Load()
            Dim p = FilePath
            If p = _loadedPath AndAlso (DateTime.UtcNow - _loadedAt).TotalMilliseconds < 200 Then Return
            Dim servers As New List(Of KeyValuePair(Of String, List(Of KeyValuePair(Of String, String))))
            Dim current As List(Of KeyValuePair(Of String, String)) = Nothing
            If File.Exists(p) Then
                Try
                    Using fs As New FileStream(p, FileMode.Open, FileAccess.Read, FileShare.ReadWrite Or FileShare.Delete), rd As New StreamReader(fs, Text.Encoding.UTF8)
                        Do
                            Dim line = rd.ReadLine()
                            If line Is Nothing Then Exit Do
                            Dim t = line.Trim()
                            If t = "" OrElse t.StartsWith("#") OrElse t.StartsWith(";") Then Continue Do
                            If t.StartsWith("[") AndAlso t.EndsWith("]") Then
                                current = New List(Of KeyValuePair(Of String, String))
                                servers.Add(New KeyValuePair(Of String, List(Of KeyValuePair(Of String, String)))(t.Substring(1, t.Length - 2).Trim(), current))
                                Continue Do
                            End If
                            If current Is Nothing Then Continue Do
                            Dim cut = line.IndexOf(" = "), skip = 3
                            If cut < 0 Then cut = line.IndexOf(vbTab) : skip = 1
                            If cut < 0 Then cut = line.LastIndexOf("=") : skip = 1
                            If cut <= 0 Then Continue Do
                            current.Add(New KeyValuePair(Of String, String)(line.Substring(0, cut).Trim(), line.Substring(cut + skip).Trim()))
                        Loop
                    End Using
                Catch ex As IOException
                    Return ' being written: keep the last state
                End Try
            End If
            _servers = servers : _loadedPath = p : _loadedAt = DateTime.UtcNow
        End Sub

        ''' <summary>Server names in the file; ua = True gives the endpoint URLs, False the DA ProgIDs.</summary>
        Public Shared Function ServerNames(ua As Boolean) As List(Of String)
            SyncLock _lock
                Load()
                Return _servers.Select(Function(s) s.Key).Where(Function(k) k <> "*" AndAlso k.Contains("://") = ua).Distinct().ToList()
            End SyncLock
        End Function

        ''' <summary>Item names of a server (with the [*] items); an unknown or empty server gives the items of all servers of that kind.</summary>
        Public Shared Function ItemNames(server As String, ua As Boolean) As List(Of String)
            SyncLock _lock
                Load()
                Dim mine = _servers.Where(Function(s) Norm(s.Key) = Norm(server) OrElse s.Key = "*").ToList()
                If Not _servers.Any(Function(s) Norm(s.Key) = Norm(server)) Then mine = _servers.Where(Function(s) s.Key = "*" OrElse s.Key.Contains("://") = ua).ToList()
                Return mine.SelectMany(Function(s) s.Value.Select(Function(i) i.Key)).Distinct().ToList()
            End SyncLock
        End Function

        ''' <summary>Reads one item; False when the server or the item is not in the file.</summary>
        Public Shared Function TryRead(server As String, item As String, ByRef value As String) As Boolean
            SyncLock _lock
                Load()
                Dim key = If(item, "").Trim().ToLowerInvariant()
                For Each s In _servers.Where(Function(x) Norm(x.Key) = Norm(server)).Concat(_servers.Where(Function(x) x.Key = "*"))
                    For Each i In s.Value
                        If i.Key.ToLowerInvariant() = key Then value = i.Value : Return True
                    Next
                Next
                value = "" : Return False
            End SyncLock
        End Function
    End Class

End Namespace
