Module prep_tx
    Public Sub p_t(a1, a2, a3, a4, a5, a6, a7, a8)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_t1_10(a1, a2, a3, a4, a5, a6, a7, a8)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_t2_7(a1, a2, a3, a4, a5, a6, a7)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_t4(a1, a2, a3, a4, a5, a6, a7, a8)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_t6(a1, a2, a3, a4, a5, a6, a7, a8)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_t7(a1, a2, a3, a4, a5, a6, a7, a8)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_t8(a1, a2, a3, a4, a5, a6, a7, a8)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_t_7(a1, a2, a3, a4, a5, a6, a7)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_fraz_t7(a1, a2, a3, a4, a5, a6, a7, a8, a9)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_fraz_t7_2(a1, a2, a3, a4, a5, a6, a7, a8, a9)
        Throw New NotImplementedException("Layout helpers")
    End Sub
End Module
