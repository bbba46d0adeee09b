' Stands in for ComponentOne C1Zip (namespace C1.C1Zip): reads a zip archive through System.IO.Compression.
Imports System.IO
Imports System.IO.Compression

Namespace C1.C1Zip

    ''' <summary>A zip archive on disk. The file is only opened while entries are listed or extracted.</summary>
    Public Class C1ZipFile
        Private ReadOnly _entries As New C1ZipEntryCollection()

        Public Sub Open(fileName As String)
            _entries.Items.Clear()
            Using archive As ZipArchive = ZipFile.OpenRead(fileName)
                For Each e As ZipArchiveEntry In archive.Entries
                    _entries.Items.Add(New C1ZipEntry(fileName, e.FullName))
                Next
            End Using
        End Sub

        Public ReadOnly Property Entries As C1ZipEntryCollection
            Get
                Return _entries
            End Get
        End Property
    End Class

    Public Class C1ZipEntryCollection
        Implements IEnumerable(Of C1ZipEntry)

        Friend ReadOnly Items As New List(Of C1ZipEntry)

        Public Function GetEnumerator() As IEnumerator(Of C1ZipEntry) Implements IEnumerable(Of C1ZipEntry).GetEnumerator
            Return Items.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function
    End Class

    Public Class C1ZipEntry
        Private ReadOnly _zipFile As String
        Private ReadOnly _name As String

        Friend Sub New(zipFile As String, name As String)
            _zipFile = zipFile
            _name = name
        End Sub

        ''' <summary>The entry's path inside the archive, e.g. "folder/file.xml".</summary>
        Public ReadOnly Property FileName As String
            Get
                Return _name
            End Get
        End Property

        ''' <summary>Writes the entry to destFileName, replacing an existing file. A folder entry creates the folder.</summary>
        Public Sub Extract(destFileName As String)
            Using archive As ZipArchive = ZipFile.OpenRead(_zipFile)
                Dim e As ZipArchiveEntry = archive.GetEntry(_name)
                If e Is Nothing Then Throw New FileNotFoundException("Entry not found in archive: " & _name)
                If e.Name = "" Then
                    Directory.CreateDirectory(destFileName)
                    Return
                End If
                Dim folder As String = Path.GetDirectoryName(Path.GetFullPath(destFileName))
                If folder <> "" Then Directory.CreateDirectory(folder)
                e.ExtractToFile(destFileName, True)
            End Using
        End Sub
    End Class

End Namespace
