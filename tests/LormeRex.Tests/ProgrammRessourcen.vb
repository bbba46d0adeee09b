''' <summary>
''' modPrint reads its report definitions from the program file (Application.ExecutablePath). In
''' the test run that file is the test runner, so the runtime's ResourceResolve hands the
''' program's assembly instead.
''' </summary>
Public Module ProgrammRessourcen
    Private bolEingerichtet As Boolean

    Public Sub Einrichten()
        If bolEingerichtet Then Exit Sub
        bolEingerichtet = True
        AddHandler AppDomain.CurrentDomain.ResourceResolve,
            Function(s, e) If(e.Name.StartsWith("LormeRex."), GetType(LormeRex.frmPrint).Assembly, Nothing)
    End Sub
End Module
