''' <summary>
''' Plain record of public fields that XML serialization reads and writes under its XmlType
''' namespace; besides the key and customer fields it carries strLizenzkeyZusatz, strIDLizenztyp and
''' intIDProduktgruppe.
''' </summary>
<Global.System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://msdn.microsoft.com/vbasic/")> _
Public Class LizenzWebDetail

    Public intLizenznummer As Long

    Public strKunde As String

    Public strOrt As String

    Public strLizenzkey As String

    Public strRegistrierkey As String

    Public strFreischaltkey As String

    Public strLizenzkeyZusatz As String

    Public strIDLizenztyp As String

    Public intLizenzart As Long

    Public intIDProduktgruppe As Long

    Public strMeldung As String

End Class
