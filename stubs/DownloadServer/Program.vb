' Stands in for the vendor's download server (licence server) that frmProtokollUpdate asks for the protocol archive.
Imports System.IO
Imports System.Net
Imports System.Text

''' <summary>
''' Stand-in for the vendor's download server, which can't be had. It listens on
''' http://127.0.0.1:8731/ (the port can be given as the first argument), the address in the
''' program's setting UpdateGetFile. Every request carries the licence keys, encrypted with
''' strEncrypt ("ID|strDatatableName=...|strName=...|..."); the server decrypts and prints them
''' and always refuses: header IDDocu = "FEHLER", Meldung = a message that the licence is not
''' valid, DocuName = "" (no file), each encoded with strClientInfoEncrypt, and an empty body.
''' It runs until it is killed.
''' </summary>
Module Program

    Sub Main(ByVal args As String())
        Dim strPort As String = If(args.Length > 0, args(0), "8731")
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & strPort & "/")
        listener.Start()
        Console.WriteLine("DownloadServer (stand-in, always refuses) on http://127.0.0.1:" & strPort & "/")

        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Dim strBody As String
            Using reader As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
                strBody = reader.ReadToEnd()
            End Using

            Dim strAnfrage As String
            Try
                strAnfrage = strDecrypt(strBody)
            Catch ex As Exception
                strAnfrage = "(nicht lesbar: " & ex.Message & ")"
            End Try
            Console.WriteLine(ctx.Request.HttpMethod & " " & ctx.Request.Url.AbsolutePath & ": " & strAnfrage)

            ctx.Response.AddHeader("IDDocu", strClientInfoEncrypt("FEHLER"))
            ctx.Response.AddHeader("DocuName", strClientInfoEncrypt(""))
            ctx.Response.AddHeader("Meldung", strClientInfoEncrypt("Die Lizenz ist nicht gültig. Der Download ist nicht freigeschaltet."))
            ctx.Response.ContentLength64 = 0
            ctx.Response.Close()
        Loop
    End Sub

End Module
