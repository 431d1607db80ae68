Module prep_operaz
    Public Sub p_operaz(a1, a2, a3, a4, a5, a6, a7, a8, a9, a10, a11, a12, a13, a14, Optional a15 = Nothing)
        Throw New NotImplementedException("Column operations")
    End Sub
End Module
