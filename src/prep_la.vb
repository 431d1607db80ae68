Module prep_la
    Public Sub p_l(a1, a2, a3, a4, a5, a6, a7, a8, a9, a10)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_l1_11(a1, a2, a3, a4, a5, a6, a7, a8, a9, a10)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_l2(a1, a2, a3, a4, a5, a6, a7, a8, a9, a10)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_l2_7(a1, a2, a3, a4, a5, a6, a7)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_l3(a1, a2, a3, a4, a5, a6, a7, a8, a9, a10)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_l_trasp(a1, a2, a3, a4, a5, a6, a7, a8, a9, a10)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_l_traspbis(a1, a2, a3, a4, a5, a6, a7, a8, a9, a10)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_misto_l2(a1, a2, a3, a4, a5, a6, a7, a8, a9)
        Throw New NotImplementedException("Layout helpers")
    End Sub
End Module
