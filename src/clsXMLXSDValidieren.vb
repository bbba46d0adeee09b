' Checks XML documents and XSD schemas, given as file paths or Base64 strings, and reads the
' declared encoding, root namespace and decoded text of a Base64 XML document. Every check sets
' the shared pass flag to True, lets its validation handler clear it on any reported problem, and
' returns that flag. Each problem is appended as a timestamped line to the shared message text,
' and no check clears that text, so messages from successive calls pile up until SetNothing or the
' Meldung setter resets them. validateXML and MakeXMLDocumentTextFromBase64 also store the parsed
' document for newXMLDocument when they run to their end.
Imports System.IO
Imports System.Xml.Serialization
Imports System.Xml
Imports System.Xml.Schema
Imports System.Text




Public Class clsXMLXSDValidieren
    Private c_Meldung As String = ""
    ''' <summary>
    ''' Pass flag shared by every check and handler; the constructor overrides this initial True
    ''' with False, so a fresh instance reports False until a check runs.
    ''' </summary>
    Private c_InOrdnung As Boolean = True

    Private c_XMLDocument As XmlDocument

    Private c_XMLDocumentText As String = ""
    Private c_Encoding As String = ""
    Private c_NamespaceUri As String = ""

    Public Sub New()
        c_Meldung = ""
        c_InOrdnung = False

        c_XMLDocument = Nothing
        c_XMLDocumentText = ""
        c_Encoding = ""
        c_NamespaceUri = ""

    End Sub

    ''' <summary>
    ''' Returns every field to the constructor's state, which also empties the message log and sets
    ''' the pass flag to False.
    ''' </summary>
    Public Sub SetNothing()
        c_Meldung = ""
        c_InOrdnung = False
        c_XMLDocument = Nothing
        c_XMLDocumentText = ""
        c_Encoding = ""
        c_NamespaceUri = ""

    End Sub

    Public Property Meldung() As String
        Get
            Return c_Meldung
        End Get
        Set(ByVal Wert As String)
            c_Meldung = Wert
        End Set
    End Property

    Public Property InOrdnung() As Boolean
        Get
            Return c_InOrdnung
        End Get
        Set(ByVal Wert As Boolean)
            c_InOrdnung = Wert
        End Set
    End Property

    Public ReadOnly Property newXMLDocument() As XmlDocument
        Get
            Return c_XMLDocument
        End Get
    End Property

    Public Property XMLDocumentText() As String
        Get
            Return c_XMLDocumentText
        End Get
        Set(ByVal Wert As String)
            c_XMLDocumentText = Wert
        End Set
    End Property

    Public Property XMLEncoding() As String
        Get
            Return c_Encoding
        End Get
        Set(ByVal Wert As String)
            c_Encoding = Wert
        End Set
    End Property

    Public Property XMLNamespaceUri() As String
        Get
            Return c_NamespaceUri
        End Get
        Set(ByVal Wert As String)
            c_NamespaceUri = Wert
        End Set
    End Property

    ''' <summary>
    ''' Appends one line per call: the current time as day.month.year hours:minutes:seconds with
    ''' invariant formatting, a space, the given text and CRLF.
    ''' </summary>
    Private Sub writertbox(ByVal instr As String)

        Dim strb As New System.Text.StringBuilder

        strb.Append(c_Meldung)

        strb.Append(Now.ToString("dd.MM.yyyy hh:mm:ss", System.Globalization.DateTimeFormatInfo.InvariantInfo) & " " & instr & vbCrLf)
        c_Meldung = strb.ToString

    End Sub

    ''' <summary>
    ''' Reads the whole file through a validating reader only for its events; the loop body is empty
    ''' and each event clears the flag through ValidationCallBack. Resolvers are Nothing, so no
    ''' external entities are fetched. A parse exception from Read is not caught; the Finally only
    ''' closes the reader before it propagates.
    ''' </summary>
    Public Function validateXMLFilepath(ByVal strXMLFilePath As String) As Boolean

        Dim xmltextreader As New XmlTextReader(strXMLFilePath)
        xmltextreader.XmlResolver = Nothing
        Dim xmlvalidatereader As New XmlValidatingReader(xmltextreader)
        xmlvalidatereader.XmlResolver = Nothing
        AddHandler xmlvalidatereader.ValidationEventHandler, AddressOf ValidationCallBack

        c_InOrdnung = True
        Try
            While xmlvalidatereader.Read()
                ' N/A
            End While
        Finally
            xmlvalidatereader.Close()
        End Try

        Return c_InOrdnung

    End Function

    ''' <summary>
    ''' Base64 form of the file check; FromBase64String throws on invalid Base64 before any
    ''' handling, and only reader creation is guarded, not the Read loop.
    ''' </summary>
    Public Function validateXMLBase64(ByVal strXMLBase64 As String) As Boolean

        Dim byteXMLArray As Byte() = System.Convert.FromBase64String(strXMLBase64)
        Dim streamMemoryXML As New IO.MemoryStream(byteXMLArray)

        Dim myXMLReader As XmlReader

        Try
            myXMLReader = XmlReader.Create(streamMemoryXML)
        Catch exp_xml As Exception
            c_InOrdnung = False
            writertbox("XSD-Dokument Ladefehler: " & exp_xml.Message)
            streamMemoryXML.Close()
            streamMemoryXML.Dispose()

            c_XMLDocument = Nothing
            Return False
        End Try

        Dim xmlvalidatereader As New XmlValidatingReader(myXMLReader)
        AddHandler xmlvalidatereader.ValidationEventHandler, AddressOf ValidationCallBack

        c_InOrdnung = True
        While xmlvalidatereader.Read()
            ' N/A
        End While

        xmlvalidatereader.Close()
        streamMemoryXML.Close()
        streamMemoryXML.Dispose()

        Return c_InOrdnung

    End Function

    ''' <summary>
    ''' Schema parse and compile problems both go to ValidationCallBack, so the result is False if
    ''' either step reported anything.
    ''' </summary>
    Public Function validateXSDFilepath(ByVal strXSDFilePath As String) As Boolean

        Dim myschema As XmlSchema

        c_InOrdnung = True
        Dim xmlread_stream As StreamReader

        Try
            xmlread_stream = New StreamReader(strXSDFilePath)
            myschema = XmlSchema.Read(xmlread_stream, New ValidationEventHandler(AddressOf ValidationCallBack))

            myschema.Compile(New ValidationEventHandler(AddressOf ValidationCallBack))
        Finally
            If xmlread_stream IsNot Nothing Then xmlread_stream.Close()
        End Try

        Return c_InOrdnung
    End Function

    ''' <summary>
    ''' Base64 form of validateXSDFilepath; the Finally closes the memory stream whether reading and
    ''' compiling succeed or throw.
    ''' </summary>
    Public Function validateXSDBase64(ByVal strXSDBase64 As String) As Boolean

        Dim byteXSDArray As Byte() = System.Convert.FromBase64String(strXSDBase64)
        Dim streamMemoryXSD As New IO.MemoryStream(byteXSDArray)

        Dim myschema As XmlSchema

        c_InOrdnung = True
        Try
            myschema = XmlSchema.Read(streamMemoryXSD, New ValidationEventHandler(AddressOf ValidationCallBack))
            myschema.Compile(New ValidationEventHandler(AddressOf ValidationCallBack))
        Finally
            streamMemoryXSD.Close()
            streamMemoryXSD.Dispose()
        End Try
        Return c_InOrdnung
    End Function

    ''' <summary>
    ''' Shared by the four single-document checks: any event, warning or error alike, fails the
    ''' check and is logged.
    ''' </summary>
    Private Sub ValidationCallBack(ByVal sender As Object, ByVal args As ValidationEventArgs)

        c_InOrdnung = False
        writertbox("Validierungsfehler: " & args.Message)

    End Sub


    ''' <summary>
    ''' Checks a Base64 XML document against a Base64 XSD in this order: load the XML with resolver
    ''' off, create the schema reader, add it to the document's schema set, validate, compile the
    ''' set. Each exception step logs its own label, clears newXMLDocument and returns False.
    ''' </summary>
    Public Function validateXML(ByVal strXMLBase64 As String, ByVal strXSDBase64 As String) As Boolean

        c_XMLDocument = Nothing
        c_InOrdnung = True

        Dim byteXMLArray As Byte() = System.Convert.FromBase64String(strXMLBase64)
        Dim streamMemoryXML As New IO.MemoryStream(byteXMLArray)

        Dim xmldocument_xml As New XmlDocument
        xmldocument_xml.XmlResolver = Nothing

        Try
            xmldocument_xml.Load(streamMemoryXML)
        Catch exp_xml As Exception
            c_InOrdnung = False
            writertbox("XML-Dokument Ladefehler: " & exp_xml.Message)
            streamMemoryXML.Close()
            streamMemoryXML.Dispose()

            c_XMLDocument = Nothing
            Return False
        End Try

        streamMemoryXML.Close()
        streamMemoryXML.Dispose()

        Dim byteXSDArray As Byte() = System.Convert.FromBase64String(strXSDBase64)
        Dim streamMemoryXSD As New IO.MemoryStream(byteXSDArray)

        Dim myXSDReader As XmlReader

        Try
            myXSDReader = XmlReader.Create(streamMemoryXSD)
        Catch exp_xsd As Exception
            c_InOrdnung = False
            writertbox("XSD-Dokument Ladefehler: " & exp_xsd.Message)
            streamMemoryXSD.Close()
            streamMemoryXSD.Dispose()

            c_XMLDocument = Nothing
            Return False
        End Try

        Try
            ' Passing Nothing as namespace makes the schema set take the target namespace from the
            ' schema itself.
            xmldocument_xml.Schemas.Add(Nothing, myXSDReader)
        Catch xmldocschema As Exception
            c_InOrdnung = False
            writertbox("XSD-Schema Integrationsfehler: " & xmldocschema.Message)
            streamMemoryXSD.Close()
            streamMemoryXSD.Dispose()

            c_XMLDocument = Nothing
            Return False
        End Try

        streamMemoryXSD.Close()
        streamMemoryXSD.Dispose()

        Dim eventHandleXMLXSDValidate As New ValidationEventHandler(AddressOf XMLXSDValidationEventHandler)

        ' Because a handler is given, validation problems reach XMLXSDValidationEventHandler
        ' instead of being thrown.
        xmldocument_xml.Validate(eventHandleXMLXSDValidate)

        Try
            xmldocument_xml.Schemas.Compile()
        Catch xmlxsdcompile As Exception
            c_InOrdnung = False
            writertbox("XML-XSD Kompilierungsfehler: " & xmlxsdcompile.Message)
            streamMemoryXML.Close()
            streamMemoryXML.Dispose()

            c_XMLDocument = Nothing
            Return False
        End Try

        ' Reached even when validation reported problems, so callers must check the return value,
        ' not just whether newXMLDocument is set.
        c_XMLDocument = xmldocument_xml
        Return c_InOrdnung


    End Function

    ''' <summary>
    ''' Warnings count exactly like errors: both clear the flag, and only the log label differs.
    ''' </summary>
    Private Sub XMLXSDValidationEventHandler(ByVal sender As Object, ByVal e As ValidationEventArgs)
        Select Case e.Severity
            Case XmlSeverityType.Error
                c_InOrdnung = False
                writertbox("XML-XSD Validierungsfehler: " & e.Message)
            Case XmlSeverityType.Warning
                c_InOrdnung = False
                writertbox("XML-XSD Validierungswarnung: " & e.Message)
        End Select
    End Sub

    ' liest den namespace etc aus dem xml document
    Public Function MakeXMLDocumentTextFromBase64(ByVal strXMLBase64 As String) As Boolean

        ' Clears all results first, so a failed call leaves document, text, encoding and namespace
        ' empty.
        c_XMLDocument = Nothing
        c_XMLDocumentText = ""

        c_InOrdnung = True
        c_Encoding = ""
        c_NamespaceUri = ""


        Dim byteXMLArray As Byte() = System.Convert.FromBase64String(strXMLBase64)
        Dim streamMemoryXML As New IO.MemoryStream(byteXMLArray)

        Dim xmldocument_xml As New XmlDocument
        xmldocument_xml.XmlResolver = Nothing

        Try
            xmldocument_xml.Load(streamMemoryXML)
        Catch exp_xml As Exception
            c_InOrdnung = False
            writertbox("XML-Dokument Ladefehler: " & exp_xml.Message)
            streamMemoryXML.Close()
            streamMemoryXML.Dispose()

            c_XMLDocument = Nothing
            Return False
        End Try

        streamMemoryXML.Close()
        streamMemoryXML.Dispose()

        'https://stackoverflow.com/questions/16251477/how-to-get-encoding-from-xml-type-string-vb-net

        Dim iencoding As String = ""
        Dim inamespaceuri As String = ""
        Dim thenode As XmlNode
        Dim iname As String

        Try

            ' Metadata is read only when the first child is named xml, compared
            ' case-insensitively: encoding from the declaration, namespace from the next sibling.
            ' Example: <?xml version="1.0" encoding="ISO-8859-1"?><r xmlns="urn:x"/> gives
            ' "ISO-8859-1" and "urn:x"; with no declaration both stay empty.
            thenode = xmldocument_xml.FirstChild
            iname = thenode.Name

            If iname.ToLower = "xml" Then
                iencoding = CType(thenode, XmlDeclaration).Encoding

                If Not IsNothing(thenode.NextSibling) Then
                    Dim xnode As XmlNode = thenode.NextSibling
                    If Not IsNothing(xnode) Then
                        ' If that sibling is a comment or doctype rather than the root element,
                        ' its namespace URI, an empty string, is taken.
                        inamespaceuri = xnode.NamespaceURI
                    End If
                End If

            End If

        Catch exp_xml As Exception
            ' Exit Function returns False, the Boolean default, while the flag may still be True
            ' and the results stay cleared.
            writertbox("XML-Dokument Lesefehler: " & exp_xml.Message)
            Exit Function
        End Try

        c_XMLDocument = xmldocument_xml
        c_Encoding = iencoding
        c_NamespaceUri = inamespaceuri


        ' Decodes the original bytes with the declared encoding, or UTF-8 when none is declared; a
        ' name unknown to GetEncoding throws out of this function.
        If c_Encoding <> "" Then
            c_XMLDocumentText = System.Text.Encoding.GetEncoding(iencoding).GetString(byteXMLArray)
        Else
            c_XMLDocumentText = System.Text.Encoding.UTF8.GetString(byteXMLArray)
        End If

        Return c_InOrdnung

    End Function

End Class
