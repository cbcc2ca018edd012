Imports System.Net
Imports System.Net.Sockets
Imports Dorsatix.KHPE50

''' <summary>Drives Pop against a small local POP3 server that keeps the mailbox and records the commands.</summary>
Public Class PopTests

    <Fact>
    Public Sub DeleteAfterRefreshDeletesTheAskedMessage()
        Dim postfach As New List(Of Integer) From {1, 2, 3}
        Dim befehle As New List(Of String)
        ' Port 0 lets the system pick a free port, which is read back from LocalEndpoint when the
        ' client is set up.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        ' The server greets, then records every line. It lists the current mailbox for LIST,
        ' removes the named number for DELE (answering -ERR if it is gone), ends on QUIT and
        ' answers +OK to anything else, such as the login.
        Dim server As New Threading.Thread(Sub()
                                               Using c = l.AcceptTcpClient(), s = c.GetStream()
                                                   Dim r As New StreamReader(s, Text.Encoding.ASCII)
                                                   Dim w As New StreamWriter(s, Text.Encoding.ASCII) With {.AutoFlush = True}
                                                   w.Write("+OK POP3 bereit" & vbCrLf)
                                                   Do
                                                       Dim z = r.ReadLine()
                                                       If z Is Nothing Then Exit Do
                                                       SyncLock befehle : befehle.Add(z) : End SyncLock
                                                       Dim t = z.Split(" "c)
                                                       Select Case t(0).ToUpper
                                                           Case "LIST" : w.Write("+OK" & vbCrLf & String.Concat(postfach.Select(Function(n) n & " 100" & vbCrLf)) & "." & vbCrLf)
                                                           Case "DELE" : w.Write(If(postfach.Remove(CInt(t(1))), "+OK", "-ERR") & vbCrLf) ' a deleted message leaves the list; the others keep their numbers
                                                           Case "QUIT" : w.Write("+OK" & vbCrLf) : Exit Do
                                                           Case Else : w.Write("+OK" & vbCrLf)
                                                       End Select
                                                   Loop
                                               End Using
                                           End Sub) With {.IsBackground = True}
        server.Start()

        Dim p As New Pop
        p.Host = "127.0.0.1" : p.Port = CType(l.LocalEndpoint, IPEndPoint).Port
        p.Account = "betrieb" : p.Pwd = "geheim"
        Assert.True(p.Connect())
        p.Refresh()
        ' The mailbox goes from {1,2,3} to {2,3} after DELE 1. The second delete must send DELE 3,
        ' the number from the fresh listing, so that only 2 is left at the end.
        Assert.NotEqual(0L, p.DelMessage(1))
        p.Refresh() ' now lists 2 and 3
        Assert.NotEqual(0L, p.DelMessage(3))
        p.Disconnect()
        ' This waits at most ten seconds for the server to see QUIT; the thread is a background
        ' one, so a server that hangs does not keep the test process alive.
        server.Join(10000)
        l.Stop()
        Assert.Contains("DELE 3", befehle)
        Assert.Equal({2}, postfach)
    End Sub
End Class
