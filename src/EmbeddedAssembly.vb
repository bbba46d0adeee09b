Imports System.IO
Imports System.Reflection

''' <summary>
''' Libraries embedded in the program as resources: Load reads one and keeps it, and GetAssembly
''' hands it out when the runtime asks for it (AppDomain.AssemblyResolve). A resource that the
''' build does not hold loads nothing.
''' </summary>
Public Class EmbeddedAssembly

    Private Shared dicAssemblies As New Dictionary(Of String, Assembly)

    Public Shared Sub Load(ByVal strEmbeddedResource As String, ByVal strFileName As String)
        Using stm As Stream = Assembly.GetExecutingAssembly().GetManifestResourceStream(strEmbeddedResource)
            If stm Is Nothing Then Exit Sub
            Dim bytAssembly(CInt(stm.Length) - 1) As Byte
            stm.Read(bytAssembly, 0, bytAssembly.Length)
            Dim asm As Assembly = Assembly.Load(bytAssembly)
            dicAssemblies(asm.FullName) = asm
        End Using
    End Sub

    Public Shared Function GetAssembly(ByVal strAssemblyFullName As String) As Assembly
        Dim asm As Assembly = Nothing
        dicAssemblies.TryGetValue(strAssemblyFullName, asm)
        Return asm
    End Function

End Class
