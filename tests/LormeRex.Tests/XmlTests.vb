Public Class XmlTests
    <Fact>
    Public Sub GetNodeByPathNameFindsNestedNode()
        Dim doc As New XmlDocument()
        doc.LoadXml("<a><b><c>x</c></b></a>")
        Dim n As XmlNode = doc.DocumentElement
        Assert.Equal("x", GetNodeByPathName(n, "bc").InnerText)
    End Sub
End Class
