''' <summary>
''' Helpers for the program's forms.
''' </summary>
Module modForm

    ''' <summary>
    ''' Whether a form with the name strName (the form's Name, compared without case) is open.
    ''' frm is the calling form; the check does not need it.
    ''' </summary>
    Public Function FormIsLoaded(ByVal strName As String, ByVal frm As Form) As Boolean
        For Each aktfrm As Form In Application.OpenForms
            If String.Equals(aktfrm.Name, strName, StringComparison.OrdinalIgnoreCase) Then
                Return True
            End If
        Next
        Return False
    End Function

End Module
