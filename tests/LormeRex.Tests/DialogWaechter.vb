Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Watches, while the code under test runs on this thread, for message boxes and other modal
''' dialogs that it opens: each message box is answered with Antwort and its text kept in
''' Meldungen; other dialogs go to the handler given (which closes them and returns True).
''' </summary>
Public Class DialogWaechter
    Implements IDisposable

    Public ReadOnly Meldungen As New List(Of String)
    Public Antwort As DialogResult = DialogResult.OK
    Private ReadOnly behandle As Func(Of Form, Boolean)
    Private WithEvents tim As New Timer With {.Interval = 100}

    Public Sub New(Optional ByVal behandle As Func(Of Form, Boolean) = Nothing)
        Me.behandle = behandle
        tim.Start()
    End Sub

    Private Sub tim_Tick(sender As Object, e As EventArgs) Handles tim.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Meldungen.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = Antwort
            ElseIf f.Modal AndAlso behandle IsNot Nothing Then
                ' A handler that fails closes the dialog, so that the test fails instead of hanging.
                Try
                    behandle(f)
                Catch ex As Exception
                    Meldungen.Add("Fehler im Dialog " & f.Name & ": " & ex.Message)
                    f.DialogResult = DialogResult.Cancel
                End Try
            End If
        Next
    End Sub

    ''' <summary>Lets the message loop run for a while, so that timers and shown forms go on.</summary>
    Public Shared Sub Warten(ByVal intMillisekunden As Integer)
        Dim ende As Date = Now.AddMilliseconds(intMillisekunden)
        Do While Now < ende
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Clicks the button (or ribbon tool) named strName on form f and lets the message loop run.</summary>
    Public Shared Sub Klicken(ByVal f As Form, ByVal strName As String)
        DirectCast(f.Controls.Find(strName, True)(0), Button).PerformClick()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tim.Stop()
        tim.Dispose()
    End Sub
End Class
