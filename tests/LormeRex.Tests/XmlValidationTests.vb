Imports System.Text

''' <summary>
''' Tests for clsXMLXSDValidieren and GetNodeByPathName; every document and schema is passed in as
''' Base64 of its bytes.
''' </summary>
Public Class XmlValidationTests

    ''' <summary>
    ''' The schema requires one Menge of type xs:int under Root in namespace urn:t, so a non-numeric
    ''' Menge still parses but fails validation.
    ''' </summary>
    Private Const Xsd As String =
        "<xs:schema xmlns:xs=""http://www.w3.org/2001/XMLSchema"" targetNamespace=""urn:t"" xmlns=""urn:t"" elementFormDefault=""qualified"">" &
        "<xs:element name=""Root""><xs:complexType><xs:sequence><xs:element name=""Menge"" type=""xs:int""/></xs:sequence></xs:complexType></xs:element>" &
        "</xs:schema>"

    ''' <summary>
    ''' Turns text into Base64 of its UTF-8 bytes, the form that validateXML and
    ''' MakeXMLDocumentTextFromBase64 take.
    ''' </summary>
    Private Shared Function B64(text As String) As String
        Return Convert.ToBase64String(Encoding.UTF8.GetBytes(text))
    End Function

    <Theory>
    <InlineData("<Root xmlns=""urn:t""><Menge>5</Menge></Root>", True, "")>
    <InlineData("<Root xmlns=""urn:t""><Menge>abc</Menge></Root>", False, "XML-XSD Validierungsfehler: ")>
    Public Sub ValidateXmlChecksDocumentAgainstSchema(xml As String, ok As Boolean, meldung As String)
        Dim v As New clsXMLXSDValidieren()
        Assert.Equal(ok, v.validateXML(B64(xml), B64(Xsd)))
        Assert.Equal(ok, v.InOrdnung)
        ' The loaded document is kept even when validation fails.
        Assert.NotNull(v.newXMLDocument)
        If ok Then
            Assert.Equal("", v.Meldung)
        Else
            ' A failure message starts with a timestamp such as 05.03.2024 14:07:09, then the
            ' prefix and the message text, and ends with CRLF.
            Assert.Matches("^\d\d\.\d\d\.\d{4} \d\d:\d\d:\d\d " & meldung & ".+\r\n", v.Meldung)
        End If
    End Sub

    <Fact>
    Public Sub ValidateXmlRejectsMalformedXmlOrSchema()
        Dim v As New clsXMLXSDValidieren()
        Assert.False(v.validateXML(B64("<Root xmlns=""urn:t""><Menge>"), B64(Xsd)))
        Assert.Null(v.newXMLDocument)
        Assert.Contains("XML-Dokument Ladefehler: ", v.Meldung)

        ' The instance is reused after SetNothing; this time the schema text is cut off, so the
        ' schema fails rather than the document.
        v.SetNothing()
        Assert.False(v.validateXML(B64("<Root xmlns=""urn:t""><Menge>5</Menge></Root>"), B64("<xs:schema")))
        Assert.Null(v.newXMLDocument)
        Assert.Contains("XSD-Schema Integrationsfehler: ", v.Meldung)

        ' Invalid Base64 is decoded outside any Try and reaches the caller.
        Assert.Throws(Of FormatException)(Function() v.validateXML("@@@", B64(Xsd)))
    End Sub

    <Theory>
    <InlineData("<?xml version=""1.0"" encoding=""iso-8859-1""?><Root xmlns=""urn:t""><Menge>ä</Menge></Root>", "iso-8859-1", "urn:t")>
    <InlineData("<Root xmlns=""urn:t""><Menge>ä</Menge></Root>", "", "")>
    Public Sub MakeXMLDocumentTextReadsEncodingAndNamespaceFromDeclaration(xml As String, enc As String, ns As String)
        ' The bytes use the declared encoding, or UTF-8 without a declaration, so ä is one byte in
        ' ISO-8859-1 and two in UTF-8 and decodes correctly only if the declaration is honoured.
        Dim bytes As Byte() = Encoding.GetEncoding(If(enc = "", "utf-8", enc)).GetBytes(xml)
        Dim v As New clsXMLXSDValidieren()
        Assert.True(v.MakeXMLDocumentTextFromBase64(Convert.ToBase64String(bytes)))
        Assert.Equal(ns, v.XMLNamespaceUri)
        Assert.Equal("ä", v.newXMLDocument.DocumentElement.InnerText)
        ' The second row expects an empty namespace and encoding, although its root declares
        ' urn:t.
        Assert.Equal(enc, v.XMLEncoding)
        Assert.Equal(xml, v.XMLDocumentText)
    End Sub

    <Fact>
    Public Sub MakeXMLDocumentTextRejectsMalformedXml()
        Dim v As New clsXMLXSDValidieren()
        ' The unclosed root fails to load, and XMLDocumentText is expected empty rather than
        ' holding the decoded text.
        Assert.False(v.MakeXMLDocumentTextFromBase64(B64("<Root>")))
        Assert.Null(v.newXMLDocument)
        Assert.Equal("", v.XMLDocumentText)
        Assert.Contains("XML-Dokument Ladefehler: ", v.Meldung)
    End Sub

    <Fact>
    Public Sub GetNodeByPathNameJoinsChildNamesBelowStartNode()
        Dim doc As New XmlDocument()
        doc.LoadXml("<LV xmlns=""urn:t""><Kopf><Datum>k</Datum></Kopf><Pos><Datum>p</Datum></Pos></LV>")
        Dim start As XmlNode = doc.DocumentElement
        ' The path joins child element names below the start node with no separator; neither the
        ' start node's own name nor a leaf name alone finds a node.
        Assert.Equal("k", GetNodeByPathName(start, "KopfDatum").InnerText)
        Assert.Equal("p", GetNodeByPathName(start, "PosDatum").InnerText)
        Assert.Null(GetNodeByPathName(start, "Datum"))
        Assert.Null(GetNodeByPathName(start, "LVKopfDatum"))
    End Sub

End Class
