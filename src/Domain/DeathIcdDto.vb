Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>One cause of a death entry. PRIMARY is the level (1 principal, 2 secondary), ODN_REPORT the type (1 provisional, 2 final).</summary>
    Public Class DeathIcdDto
        Public Property IC_CODE As String
        Public Property OLD_IC_CODE As String
        Public Property PRIMARY As String
        Public Property ODN_REPORT As String
        Public Property ICC_VERSION As String
    End Class

End Namespace
