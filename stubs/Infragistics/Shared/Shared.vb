' Stand-in for Infragistics.Shared.ResourceCustomizer, Infragistics.Win.AppStyling.Runtime.ApplicationStyleLibrary,
' Infragistics.Win.SupportDialogs(.FilterUIProvider) and the namespaces the program only imports (own code, no styling engine).
Imports System.ComponentModel
Imports System.IO

Namespace Infragistics.Shared

    ''' <summary>Keeps customised UI strings by name; nothing reads them back.</summary>
    Public Class ResourceCustomizer
        Private ReadOnly _strings As New Dictionary(Of String, String)

        Public Sub SetCustomizedString(name As String, customizedString As String)
            _strings(name) = customizedString
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win.AppStyling.Runtime

    ''' <summary>Accepts a style file and does nothing with it.</summary>
    Public Class ApplicationStyleLibrary
        Inherits Component

        Public Sub Load(stream As Stream)
            If stream Is Nothing Then Return
            Try
                Dim buffer(4095) As Byte
                Do While stream.Read(buffer, 0, buffer.Length) > 0
                Loop
            Catch ex As IOException
            Catch ex As NotSupportedException
            End Try
        End Sub

        Public Sub UpdateStyleManager()
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win.SupportDialogs

    Public Class Resources
        Private Shared ReadOnly _customizer As New Infragistics.Shared.ResourceCustomizer()

        Public Shared ReadOnly Property Customizer As Infragistics.Shared.ResourceCustomizer
            Get
                Return _customizer
            End Get
        End Property
    End Class

End Namespace

Namespace Infragistics.Win.SupportDialogs.FilterUIProvider

    ''' <summary>Plain marker: assigning it to Override.FilterUIProvider shows the grid's text-box filter row.</summary>
    Public Class UltraGridFilterUIProvider
        Inherits Component
        Implements Infragistics.Win.UltraWinGrid.IFilterUIProvider

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class

End Namespace

' Namespaces the program imports without using a type from them; a public type makes them exist.
Namespace Infragistics.Win.UltraWinStatusBar
    Public NotInheritable Class UltraWinStatusBarNamespace
        Private Sub New()
        End Sub
    End Class
End Namespace

Namespace Infragistics.Win.UltraWinExplorerBar
    Public NotInheritable Class UltraWinExplorerBarNamespace
        Private Sub New()
        End Sub
    End Class
End Namespace
