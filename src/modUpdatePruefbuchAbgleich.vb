Imports System.Data.OleDb

''' <summary>
''' The local side of the online Prüfbuch update: the comparison of the server's Prüfbücher with
''' the local database, whose result WriteUpdatePruefbuchServerClient writes, and the client
''' information sent with UpdateStart.
''' </summary>
Module modUpdatePruefbuchAbgleich

    ''' <summary>
    ''' Compares the server's tables staPruefbuch and staPruefbuchDaten with the local ones
    ''' (strConnectionRead) and fills dsOut with two tables of the same names, with the local
    ''' columns plus the Booleans upNeu, upDelete and upAenderung, holding only the rows that
    ''' differ, each with upAenderung True: upNeu for a server row missing locally (server values),
    ''' upDelete for a local row the server no longer has (local values), neither for a row whose
    ''' columns differ (server values). Rows are matched by their key IDPruefbuch or
    ''' IDPruefbuchDaten. A table the server set doesn't carry is left unchanged (no rows).
    ''' Returns "YES" when dsOut holds a row, else "NO". Errors of the database are thrown.
    ''' </summary>
    Public Function MakePruefbuchServerClientAbgleich(ByRef dsOut As DataSet, ByVal dsServer As DataSet) As String
        If dsOut Is Nothing Then dsOut = New DataSet

        Dim bolAenderung As Boolean = False

        Using conn As New OleDbConnection(strConnectionRead)
            conn.Open()
            If Abgleichen(conn, "staPruefbuch", "IDPruefbuch", dsOut, dsServer) Then bolAenderung = True
            If Abgleichen(conn, "staPruefbuchDaten", "IDPruefbuchDaten", dsOut, dsServer) Then bolAenderung = True
            conn.Close()
        End Using

        If bolAenderung Then
            Return "YES"
        End If
        Return "NO"
    End Function

    ''' <summary>Compares one table and adds its differences to dsOut; True when there are any.</summary>
    Private Function Abgleichen(ByVal conn As OleDbConnection, ByVal strTabelle As String, ByVal strSchluessel As String,
                                ByVal dsOut As DataSet, ByVal dsServer As DataSet) As Boolean
        Dim dtLokal As New DataTable
        Using adp As New OleDbDataAdapter("SELECT * FROM " & strTabelle, conn)
            adp.Fill(dtLokal)
        End Using

        ' The local columns, so that the writer finds every column of the database by name.
        Dim dtOut As DataTable = dtLokal.Clone()
        dtOut.TableName = strTabelle
        dtOut.Columns.Add("upNeu", GetType(Boolean))
        dtOut.Columns.Add("upDelete", GetType(Boolean))
        dtOut.Columns.Add("upAenderung", GetType(Boolean))
        dsOut.Tables.Add(dtOut)

        If dsServer Is Nothing OrElse Not dsServer.Tables.Contains(strTabelle) Then
            Return False
        End If
        Dim dtServer As DataTable = dsServer.Tables(strTabelle)

        Dim lokal As New Dictionary(Of String, DataRow)
        For Each row As DataRow In dtLokal.Rows
            lokal(CStr(row(strSchluessel))) = row
        Next

        Dim server As New HashSet(Of String)
        For Each rowServer As DataRow In dtServer.Rows
            If rowServer.RowState = DataRowState.Deleted Then Continue For
            Dim strID As String = CStr(rowServer(strSchluessel))
            server.Add(strID)

            If Not lokal.ContainsKey(strID) Then
                ZeileAnfuegen(dtOut, rowServer, True, False)
            ElseIf Not bolGleicheZeile(lokal(strID), rowServer) Then
                ZeileAnfuegen(dtOut, rowServer, False, False)
            End If
        Next

        For Each row As DataRow In dtLokal.Rows
            If Not server.Contains(CStr(row(strSchluessel))) Then
                ZeileAnfuegen(dtOut, row, False, True)
            End If
        Next

        Return dtOut.Rows.Count > 0
    End Function

    ''' <summary>Adds a row with the values of rowQuelle (by column name) and the flags.</summary>
    Private Sub ZeileAnfuegen(ByVal dtOut As DataTable, ByVal rowQuelle As DataRow, ByVal bolNeu As Boolean, ByVal bolDelete As Boolean)
        Dim rowNeu As DataRow = dtOut.NewRow()
        For Each col As DataColumn In rowQuelle.Table.Columns
            If dtOut.Columns.Contains(col.ColumnName) Then
                rowNeu(col.ColumnName) = rowQuelle(col)
            End If
        Next
        rowNeu("upNeu") = bolNeu
        rowNeu("upDelete") = bolDelete
        rowNeu("upAenderung") = True
        dtOut.Rows.Add(rowNeu)
    End Sub

    ''' <summary>True when every column the server row has equals the local row's value.</summary>
    Private Function bolGleicheZeile(ByVal rowLokal As DataRow, ByVal rowServer As DataRow) As Boolean
        For Each col As DataColumn In rowServer.Table.Columns
            If rowLokal.Table.Columns.Contains(col.ColumnName) Then
                If Not bolGleicherWert(rowLokal(col.ColumnName), rowServer(col)) Then Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>Compares two values; the server's is converted to the local type if the types differ.</summary>
    Private Function bolGleicherWert(ByVal objLokal As Object, ByVal objServer As Object) As Boolean
        Dim bolLokalLeer As Boolean = objLokal Is Nothing OrElse IsDBNull(objLokal)
        Dim bolServerLeer As Boolean = objServer Is Nothing OrElse IsDBNull(objServer)
        If bolLokalLeer OrElse bolServerLeer Then Return bolLokalLeer = bolServerLeer

        If objLokal.GetType() Is objServer.GetType() Then Return objLokal.Equals(objServer)
        Try
            Return objLokal.Equals(Convert.ChangeType(objServer, objLokal.GetType()))
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds rows Name/Inhalt describing this computer to dt (a table with the string columns Name
    ''' and Inhalt): operating system, its version, machine, user and .NET runtime.
    ''' </summary>
    Public Sub MakeOperatingSystemInformation(ByVal dt As DataTable)
        ZeileInfo(dt, "Betriebssystem", Environment.OSVersion.Platform.ToString() & If(Environment.Is64BitOperatingSystem, " (64 Bit)", " (32 Bit)"))
        ZeileInfo(dt, "Version", Environment.OSVersion.Version.ToString())
        ZeileInfo(dt, "Rechner", Environment.MachineName)
        ZeileInfo(dt, "Benutzer", Environment.UserDomainName & "\" & Environment.UserName)
        ZeileInfo(dt, ".NET", Environment.Version.ToString() & If(Type.GetType("Mono.Runtime") IsNot Nothing, " (Mono)", ""))
    End Sub

    Private Sub ZeileInfo(ByVal dt As DataTable, ByVal strName As String, ByVal strInhalt As String)
        Dim row As DataRow = dt.NewRow()
        row("Name") = strName
        row("Inhalt") = strInhalt
        dt.Rows.Add(row)
    End Sub

End Module
