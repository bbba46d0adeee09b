''' <summary>
''' A proxy on a free port of 127.0.0.1 that asks for Basic credentials and, once it has them,
''' answers 200 itself with the header lines given (each followed by CRLF).
''' </summary>
Public Class BasicProxy

    Public Shared Function Starten(ByVal strAnmeldung As String, Optional ByVal strKopf As String = "") As Net.Sockets.TcpListener
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim strErwartet As String = "Proxy-Authorization: Basic " & Convert.ToBase64String(Text.Encoding.ASCII.GetBytes(strAnmeldung))
        Dim proxy As New Threading.Thread(
            Sub()
                Try
                    Do
                        Using c As Net.Sockets.TcpClient = l.AcceptTcpClient(), s As Stream = c.GetStream(), r As New StreamReader(s, Text.Encoding.ASCII)
                            Dim kopf As New List(Of String)
                            Dim strZeile As String = r.ReadLine()
                            Do Until String.IsNullOrEmpty(strZeile)
                                kopf.Add(strZeile)
                                strZeile = r.ReadLine()
                            Loop
                            ' The body is read, so that closing does not reset the connection.
                            Dim strLaenge As String = kopf.Find(Function(k) k.StartsWith("Content-Length: "))
                            Dim intLaenge As Integer = If(strLaenge Is Nothing, 0, CInt(strLaenge.Substring(16)))
                            r.ReadBlock(New Char(intLaenge) {}, 0, intLaenge)
                            Dim strAntwort As String = If(kopf.Contains(strErwartet), "HTTP/1.0 200 OK" & vbCrLf & strKopf, "HTTP/1.0 407 Proxy Authentication Required" & vbCrLf & "Proxy-Authenticate: Basic realm=""test""" & vbCrLf)
                            Dim b As Byte() = Text.Encoding.ASCII.GetBytes(strAntwort & "Content-Length: 0" & vbCrLf & vbCrLf)
                            s.Write(b, 0, b.Length)
                        End Using
                    Loop
                Catch ex As Exception
                    ' The listener was stopped.
                End Try
            End Sub) With {.IsBackground = True}
        proxy.Start()
        Return l
    End Function

End Class
