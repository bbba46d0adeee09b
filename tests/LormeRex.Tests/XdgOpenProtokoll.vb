''' <summary>
''' Puts an xdg-open first on PATH that only writes its argument into a log, so that a test sees
''' which file or address the program opens; Dispose restores PATH.
''' </summary>
Public Class XdgOpenProtokoll
    Implements IDisposable

    Private ReadOnly strOrdner As String = Path.Combine(Path.GetTempPath(), "lrxxdg" & Guid.NewGuid.ToString("N"))
    Private ReadOnly strAltPath As String = Environment.GetEnvironmentVariable("PATH")

    Public Sub New()
        Directory.CreateDirectory(strOrdner)
        Dim strSkript As String = Path.Combine(strOrdner, "xdg-open")
        File.WriteAllText(strSkript, "#!/bin/sh" & vbLf & "echo ""$@"" >> """ & Protokoll & """" & vbLf)
        Process.Start("chmod", "755 " & strSkript).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", strOrdner & ":" & strAltPath)
    End Sub

    Private ReadOnly Property Protokoll As String
        Get
            Return Path.Combine(strOrdner, "geoeffnet.log")
        End Get
    End Property

    ''' <summary>The arguments xdg-open was started with, one line a call; waits up to 5 s for the first.</summary>
    Public Function Geoeffnet() As String()
        Dim ende As Date = Now.AddSeconds(5)
        Do Until File.Exists(Protokoll) OrElse Now > ende
            Threading.Thread.Sleep(50)
        Loop
        Threading.Thread.Sleep(100)
        Return If(File.Exists(Protokoll), File.ReadAllLines(Protokoll), New String() {})
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("PATH", strAltPath)
    End Sub
End Class
