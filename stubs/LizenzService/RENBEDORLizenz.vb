' Stands in for the vendor's licence web service (online activation of a licence key), which can't be had: it always refuses.

''' <summary>
''' The service proxy the licence wizard frmLizenzAssistent talks to: LizenzPruefen checks the
''' licence key, AppLizenzFreischalten hands out this computer's registration and unlock keys. A
''' non-empty strMeldung is a refusal, shown to the user unchanged. Dispose comes from Component,
''' as with a web service proxy.
''' </summary>
Public Class RENBEDORLizenz
    Inherits System.ComponentModel.Component

    Private Const strAblehnung As String = "Der RENBEDOR Lizenzserver hat die Aktivierung abgelehnt: Der Lizenzschlüssel ist nicht gültig."

    Public Function LizenzPruefen(ByVal strKunde As String, ByVal strOrt As String, ByVal strLizenzkey As String, ByVal strMachineID As String) As LizenzWebDetail
        Return New LizenzWebDetail With {.strKunde = strKunde, .strOrt = strOrt, .strLizenzkey = strLizenzkey, .strMeldung = strAblehnung}
    End Function

    Public Function AppLizenzFreischalten(ByVal strKunde As String, ByVal strOrt As String, ByVal strLizenzkey As String, ByVal strMachineID As String) As AppLizenzWebDetail
        Return New AppLizenzWebDetail With {.strKunde = strKunde, .strOrt = strOrt, .strAppLizenzkey = strLizenzkey, .strMeldung = strAblehnung}
    End Function

End Class
