Partial Module prep_imm
    Public Sub p_im(a1, a2, a3, a4, a5, a6, a7)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_im2(a1, a2, a3, a4, a5)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_im3_6(a1, a2, a3, a4, a5, a6)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_p1_t_2(a1, a2, a3, a4, a5, a6, a7, a8)
        Throw New NotImplementedException("Layout helpers")
    End Sub
End Module
