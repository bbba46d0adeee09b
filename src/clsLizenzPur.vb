''' <summary>
''' The licence data handed to the licence wizard and the protocol update dialog. The dialog
''' reports its result back in Status ("Close", "Fehler", "Update", "Erfolg"), which the caller
''' reads after the dialog has closed.
''' </summary>
Public Class clsLizenzPur

    Private ReadOnly strKunde As String
    Private ReadOnly strOrt As String
    Private ReadOnly strLizenzkey As String
    Private ReadOnly strRegistrierkey As String
    Private ReadOnly strFreischaltkey As String

    ''' <summary>The result reported by the dialog; empty until the dialog sets it.</summary>
    Public Property Status As String = ""

    Public Sub New(ByVal Kunde As String, ByVal Ort As String, ByVal Lizenzkey As String, ByVal Registrierkey As String, ByVal Freischaltkey As String)
        strKunde = Kunde
        strOrt = Ort
        strLizenzkey = Lizenzkey
        strRegistrierkey = Registrierkey
        strFreischaltkey = Freischaltkey
    End Sub

End Class
