' Stand-in for Infragistics.Win.UltraWinProgressBar.UltraProgressBar: a plain ProgressBar (own code).
Namespace Infragistics.Win.UltraWinProgressBar

    Public Class UltraProgressBar
        Inherits ProgressBar

        ''' <summary>Clamped to Minimum..Maximum instead of throwing.</summary>
        Public Shadows Property Value As Integer
            Get
                Return MyBase.Value
            End Get
            Set(value As Integer)
                MyBase.Value = Math.Max(Minimum, Math.Min(Maximum, value))
            End Set
        End Property
    End Class

End Namespace
