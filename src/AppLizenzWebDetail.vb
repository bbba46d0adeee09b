''' <summary>
''' Plain record of public fields that XML serialization reads and writes under the namespace set by
''' its XmlType attribute.
''' </summary>
<Global.System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://msdn.microsoft.com/vbasic/")> _
Public Class AppLizenzWebDetail

    Public intAppLizenznummer As Long

    Public strKunde As String

    Public strOrt As String

    Public strAppLizenzkey As String

    Public strAppRegistrierkey As String

    Public strAppFreischaltkey As String

    Public intApplicationnummer As Long

    Public intLizenzart As Long

    Public strMeldung As String

End Class
