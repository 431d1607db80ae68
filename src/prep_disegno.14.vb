Partial Module prep_disegno
    Public Sub p_p(a1, a2, a3, a4, a5, a6)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_p_prova(a1, a2, a3, a4, a5, a6)
        Throw New NotImplementedException("Layout helpers")
    End Sub
End Module
