' Depth-first search below a start node for the first descendant whose local names, concatenated
' from the start node's child down, equal the path, e.g. "rootitemname" finds name under item
' under root.
Imports System.Xml
Imports System.Xml.Serialization


Module modGetNode
    Public Function GetNodeByPathName(ByRef aktStartNode As XmlNode, ByVal strPfad As String) As XmlNode

        Dim aktZielNode As XmlNode = Nothing

        Call FindeNode(aktStartNode, aktZielNode, strPfad, "")

        Return aktZielNode

    End Function

    Private Sub FindeNode(ByRef aktNodeHaupt As XmlNode, ByRef aktZielNode As XmlNode, ByVal strPfad As String, ByVal strAktPfad As String)

        ' A match found in an earlier branch stops all further recursion.
        If Not IsNothing(aktZielNode) Then
            Exit Sub
        End If

        For Each aktNode As XmlNode In aktNodeHaupt.ChildNodes

            Dim strAktNodeName As String = ""
            strAktNodeName = aktNode.LocalName.ToString

            If strAktPfad & strAktNodeName = strPfad Then
                aktZielNode = aktNode
                Exit Sub
            End If

            Call FindeNode(aktNode, aktZielNode, strPfad, strAktPfad & strAktNodeName)

        Next

    End Sub

End Module
