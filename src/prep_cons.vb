Module prep_cons
    Public Sub p_cons8(a1, a2, a3, a4, a5, a6, a7, a8)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_cons1(a1)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_cons3(a1, a2, Optional a3 = Nothing)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_cons3_2(a1, a2, a3)
        Throw New NotImplementedException("Layout helpers")
    End Sub
End Module
