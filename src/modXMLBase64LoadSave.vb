Imports System.IO
Imports System.Xml
Imports System.Text

Module modXMLBase64LoadSave

    ''' <summary>
    ''' Returns Nothing when the file is missing or cannot be read.
    ''' </summary>
    Public Function LoadFileToByteArray(ByVal strFilePath As String) As Byte()

        '-----------------------------------------------------------------------------
        ' Funktion:     LoadFileToByteArray
        ' Beschreibung: Füllt aus einer Datei ein Byte-Array und gibt dieses zurück
        '-----------------------------------------------------------------------------

        LoadFileToByteArray = Nothing

        If Not File.Exists(strFilePath) Then Exit Function

        Dim ByteArray As Byte()
        Try
            Using fs As FileStream = File.OpenRead(strFilePath)
                ' ReDim takes the upper bound, hence Length - 1. A 10-byte file gives indices 0 to 9;
                ' an empty file gives a zero-length array.
                ReDim ByteArray(fs.Length - 1)
                fs.Read(ByteArray, 0, ByteArray.Length)
            End Using
        Catch ex As Exception
            ByteArray = Nothing
        End Try

        Return ByteArray

    End Function

    Public Function LoadFileToBase64(ByVal strFilePath As String) As String

        '------------------------------------------------------------------------
        ' Funktion:     LoadFileToBase64
        ' Beschreibung: Füllt aus einer Datei einen Base-64-String und gibt
        '               diesen zurück
        '------------------------------------------------------------------------

        LoadFileToBase64 = ""

        ' A missing or unreadable file gives an empty string, the same result as an empty file.
        If Not File.Exists(strFilePath) Then Exit Function

        Dim strBase64 As String = ""
        Try
            Dim ByteArray As Byte()
            Using fs As FileStream = File.OpenRead(strFilePath)
                ReDim ByteArray(fs.Length - 1)
                fs.Read(ByteArray, 0, ByteArray.Length)
            End Using

            ' Base64 turns every 3 bytes into 4 characters, so 300 bytes become 400 characters.
            strBase64 = Convert.ToBase64String(ByteArray)

        Catch ex As Exception
        End Try

        Return strBase64

    End Function

    Public Function LoadBase64ToByteArray(ByVal strBase64 As String) As Byte()

        '------------------------------------------------------------------------
        ' Funktion:     LoadBase64ToByteArray
        ' Beschreibung: Füllt aus einem Base-64-String ein Byte-Array und gibt
        '               dieses zurück
        '------------------------------------------------------------------------

        LoadBase64ToByteArray = Nothing

        ' Comparing with "" is also true for Nothing, so a Nothing argument returns Nothing as
        ' well.
        If strBase64 = "" Then Exit Function

        Dim ByteArray As Byte()

        Try
            ByteArray = Convert.FromBase64String(strBase64)
        Catch ex As Exception
        End Try

        ' Invalid Base64, such as a wrong length or illegal characters, leaves the array Nothing.
        Return ByteArray

    End Function

    ''' <summary>
    ''' Returns Nothing for empty input, invalid Base64, or text that is not well-formed XML.
    ''' </summary>
    Public Function LoadBase64ToXMLDocument(ByVal strBase64 As String) As XmlDocument

        '------------------------------------------------------------------------
        ' Funktion:     LoadBase64ToXMLDocument
        ' Beschreibung: Füllt aus einem Base-64-String ein XML-Dokument und gibt
        '               dieses zurück
        '------------------------------------------------------------------------

        LoadBase64ToXMLDocument = Nothing

        If strBase64 = "" Then Exit Function

        Try
            Dim ByteArray As Byte()
            ByteArray = Convert.FromBase64String(strBase64)

            Dim MS As MemoryStream = New MemoryStream(ByteArray)
            Dim xmlDoc As XmlDocument = New XmlDocument()
            ' Without a resolver, DTDs and external entities referenced by the document are not
            ' fetched while loading.
            xmlDoc.XmlResolver = Nothing
            ' Loading from a byte stream lets XmlDocument detect the encoding from the XML
            ' declaration or byte order mark.
            xmlDoc.Load(MS)

            Return xmlDoc

        Catch ex As Exception
        End Try

    End Function

    Public Function LoadTextToBase64(ByVal strText As String) As String

        '------------------------------------------------------------------------
        ' Funktion:     LoadTextToBase64
        ' Beschreibung: Konvertiert einen Text in ein Byte-Array und gibt dieses
        '               als Base-64-String zurück
        '------------------------------------------------------------------------

        LoadTextToBase64 = ""

        If strText = "" Then Exit Function

        Dim strBase64 As String = ""

        Try
            ' Bytes in UTF8-Codierung aus einem Text erstellen
            Dim ByteArray As Byte()
            ' UTF-8 uses one byte per ASCII character and two for characters such as "ä", so the
            ' byte count can exceed the text length.
            ByteArray = System.Text.Encoding.UTF8.GetBytes(strText)
            strBase64 = Convert.ToBase64String(ByteArray)
        Catch ex As Exception
        End Try

        Return strBase64

    End Function

    Public Function LoadBase64ToText(ByVal strBase64 As String) As String

        '------------------------------------------------------------------------
        ' Funktion:     LoadBase64ToText
        ' Beschreibung: Konvertiert ein Base-64-String in ein Bytearray und gibt
        '               dieses konvertiert zum Text zurück
        '------------------------------------------------------------------------

        LoadBase64ToText = ""

        ' Counterpart of LoadTextToBase64; both use UTF-8, so text encoded there comes back
        ' unchanged here.
        If strBase64 = "" Then Exit Function

        Dim strText As String = ""

        Try
            'text umwandeln mit UTF-Codierung
            Dim ByteArray As Byte()
            ByteArray = Convert.FromBase64String(strBase64)
            ' Decoding with any encoding other than the one used in LoadTextToBase64 would garble
            ' non-ASCII characters.
            strText = System.Text.Encoding.UTF8.GetString(ByteArray)
        Catch ex As Exception
        End Try

        Return strText

    End Function

End Module
