Imports System.Text

Public Class Base64Tests

    <Fact>
    Public Sub FileRoundTripsThroughBase64()
        ' The bytes cover 0, 255, both sides of 127/128, and CR and LF, so any text conversion on
        ' the way would change them and break the round trip.
        Dim bytes As Byte() = {0, 1, 127, 128, 228, 255, 10, 13}
        Dim path As String = IO.Path.GetTempFileName()
        Try
            File.WriteAllBytes(path, bytes)
            Assert.Equal(bytes, LoadFileToByteArray(path))
            Dim b64 As String = LoadFileToBase64(path)
            Assert.Equal(Convert.ToBase64String(bytes), b64)
            Assert.Equal(bytes, LoadBase64ToByteArray(b64))

            ' An empty file gives an empty array and an empty Base64 string, not Nothing.
            File.WriteAllBytes(path, New Byte() {})
            Assert.Empty(LoadFileToByteArray(path))
            Assert.Equal("", LoadFileToBase64(path))
        Finally
            File.Delete(path)
        End Try
        ' After the delete the file is missing: the byte loader then gives Nothing, while the
        ' Base64 loader still gives an empty string.
        Assert.Null(LoadFileToByteArray(path))
        Assert.Equal("", LoadFileToBase64(path))
    End Sub

    <Fact>
    Public Sub TextRoundTripsThroughBase64AsUtf8()
        ' Non-ASCII letters show that the text goes through UTF-8, because the expected value is
        ' built with Encoding.UTF8.
        Dim text As String = "Straße äöü €"
        Dim b64 As String = LoadTextToBase64(text)
        Assert.Equal(Convert.ToBase64String(Encoding.UTF8.GetBytes(text)), b64)
        Assert.Equal(text, LoadBase64ToText(b64))
        Assert.Equal("", LoadTextToBase64(""))
        Assert.Equal("", LoadBase64ToText(Nothing))
    End Sub

    <Fact>
    Public Sub XmlDocumentLoadsFromBase64WithDeclaredEncoding()
        ' The declaration names iso-8859-1 and the bytes are encoded with it, so the letter only
        ' comes back right if the loader honours the declared encoding.
        Dim xml As String = "<?xml version=""1.0"" encoding=""iso-8859-1""?><a>ä</a>"
        Dim b64 As String = Convert.ToBase64String(Encoding.GetEncoding("iso-8859-1").GetBytes(xml))
        Assert.Equal("ä", LoadBase64ToXMLDocument(b64).DocumentElement.InnerText)
        ' Text with no declaration, encoded by LoadTextToBase64, loads as well.
        Assert.Equal("ä", LoadBase64ToXMLDocument(LoadTextToBase64("<a>ä</a>")).DocumentElement.InnerText)
    End Sub

    <Fact>
    Public Sub InvalidInputGivesNothingOrEmptyInsteadOfThrowing()
        ' Invalid or empty Base64 gives Nothing from the byte and XML loaders and an empty string
        ' from the text loader; valid Base64 that is not XML also gives Nothing.
        Assert.Null(LoadBase64ToByteArray("@@@"))
        Assert.Null(LoadBase64ToByteArray(""))
        Assert.Equal("", LoadBase64ToText("@@@"))
        Assert.Null(LoadBase64ToXMLDocument("@@@"))
        Assert.Null(LoadBase64ToXMLDocument(""))
        Assert.Null(LoadBase64ToXMLDocument(LoadTextToBase64("kein xml")))
    End Sub

End Class
