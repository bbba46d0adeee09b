' Stands in for the vendor's update web service RENBEDORPruefbuch (the licence server), which can't be had: it always refuses the licence and sends no data.

''' <summary>Answer of UpdateStart: strIntern is the session id the client passes to UpdateEnde.</summary>
Public Class UpdateWebServStart
    Public Property strIntern As String = ""
End Class

''' <summary>Answer of CheckAppLizenz: a non-empty strMeldung is a refusal.</summary>
Public Class CheckAppLizenzDetail
    Public Property strMeldung As String = ""
    Public Property datStichdatum As Date
End Class

''' <summary>Answer of UpdateServerDaten: a non-empty strMeldung is a refusal and dsServerDaten is then unused.</summary>
Public Class UpdateWebDetail
    Public Property strMeldung As String = ""
    Public Property dsServerDaten As DataSet
End Class

''' <summary>
''' The service proxy. Its messages (strMeldung) are plain text, as the client shows them
''' unchanged; the client encodes only what it sends to UpdateEnde (strClientInfoEncrypt).
''' Dispose comes from Component, as with a web service proxy.
''' </summary>
Public Class RENBEDORPruefbuch
    Inherits System.ComponentModel.Component

    ' The current software version, kept by the server.
    Private Const dblAktuelleSoftwareVersion As Double = 6.0

    Private Const strAblehnung As String = "Die Lizenz ist für das Online-Update nicht freigeschaltet."

    Public Function UpdateStart(ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String,
                                ByVal strRegistrierkey As String, ByVal strFreischaltkey As String, ByVal dsClientInfo As DataSet) As UpdateWebServStart
        Return New UpdateWebServStart With {.strIntern = Guid.NewGuid.ToString}
    End Function

    Public Function CheckSoftware(ByVal intApplication As Integer) As Double
        Return dblAktuelleSoftwareVersion
    End Function

    Public Function CheckAppLizenz(ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String,
                                   ByVal strRegistrierkey As String, ByVal strFreischaltkey As String) As CheckAppLizenzDetail
        Return New CheckAppLizenzDetail With {.strMeldung = strAblehnung}
    End Function

    Public Function UpdateServerDaten(ByVal strIdentnummer As String, ByVal datVon As Date, ByVal datBis As Date, ByVal strName As String, ByVal strOrt As String,
                                      ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String) As UpdateWebDetail
        Return New UpdateWebDetail With {.strMeldung = strAblehnung}
    End Function

    ''' <summary>
    ''' Takes the end report of a session: status (JA, NEIN, LEER, ABBRUCH) and log, both encoded
    ''' with strClientInfoEncrypt. They are decoded (a badly encoded report throws) and then
    ''' dropped, as there is no server to file them.
    ''' </summary>
    Public Sub UpdateEnde(ByVal strZugriffID As String, ByVal strStatus As String, ByVal strBericht As String)
        strClientInfoDecrypt(strStatus)
        strClientInfoDecrypt(strBericht)
    End Sub

End Class
