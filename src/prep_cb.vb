Module prep_cb
    Public Sub p_c(a1, a2, a3, a4, a5, a6, a7)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_c_6(a1, a2, a3, a4, a5, a6)
        Throw New NotImplementedException("Layout helpers")
    End Sub
End Module
