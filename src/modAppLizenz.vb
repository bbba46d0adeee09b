''' <summary>
''' The local licence decoder and the hardware number of this computer. The key format is not
''' known here, so the decoder accepts no key: every input is answered as not valid.
''' </summary>
Module modAppLizenz

    Public Structure AppLizenzDetail
        Dim strMeldung As String
        Dim bolGueltig As Boolean
        Dim intLizenzart As Integer
        Dim intApplicationnummer As Integer
        Dim intAppLizenznummer As Integer
        Dim intHDNrGesamt As Long
        Dim AppLizenzkey As String
        Dim AppRegistrierkey As String
        Dim AppFreischaltkey As String
    End Structure

    Public Function GetAppLizenzGesamtDetail(ByVal strKunde As String, ByVal strOrt As String, ByVal strLizenzkey As String, _
                                             ByVal strRegistrierkey As String, ByVal strFreischaltkey As String) As AppLizenzDetail
        Dim aktDetail As New AppLizenzDetail
        aktDetail.bolGueltig = False
        aktDetail.AppLizenzkey = If(strLizenzkey, "")
        aktDetail.AppRegistrierkey = If(strRegistrierkey, "")
        aktDetail.AppFreischaltkey = If(strFreischaltkey, "")
        If aktDetail.AppLizenzkey.Trim = "" Then
            aktDetail.strMeldung = "Es wurde kein Lizenzschlüssel eingegeben."
        Else
            aktDetail.strMeldung = "Der Lizenzschlüssel ist nicht gültig."
        End If
        Return aktDetail
    End Function

    ''' <summary>
    ''' The numeric hardware number of this computer, from its name and the physical addresses of
    ''' its network adapters; the same from start to start.
    ''' </summary>
    Public Function GetMachineID() As String
        Dim strMerkmale As String = Environment.MachineName
        Try
            For Each nic As System.Net.NetworkInformation.NetworkInterface In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
                If nic.NetworkInterfaceType <> System.Net.NetworkInformation.NetworkInterfaceType.Loopback Then
                    strMerkmale &= "|" & nic.GetPhysicalAddress().ToString()
                End If
            Next
        Catch ex As Exception
        End Try
        Dim lngHash As Long = 2166136261
        For Each b As Byte In System.Text.Encoding.UTF8.GetBytes(strMerkmale)
            lngHash = ((lngHash Xor b) * 16777619) And &HFFFFFFFFL
        Next
        Return (lngHash And &H7FFFFFFFL).ToString()
    End Function

End Module
