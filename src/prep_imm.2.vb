Partial Module prep_imm
    Public Sub p_im2_tag(a1, a2, a3, a4, a5)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
    Public Sub p_elliss(a1, a2, a3, a4, a5, a6)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
    Public Sub p_2elliss(a1, a2, a3, a4, a5, a6, a7, a8, a9, a10, a11)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
    Public Sub p_sh(a1, a2, a3, a4, a5, a6, a7)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
    Public Sub p_nome_ins(Optional a1 = Nothing, Optional a2 = Nothing, Optional a3 = Nothing, Optional a4 = Nothing, Optional a5 = Nothing)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
    Public Sub p_abaco(a1, a2, a3, a4, a5, a6, a7)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
    Public Sub abaco_rappr_num(a1, a2, a3, a4)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
    Public Sub p_carte(a1, a2, a3, a4, a5, a6, a7, a8)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
    Public Sub mescola_carte(a1)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
    Public Sub p_schier(a1, a2, a3, a4, a5, a6, a7, a8, a9, a10, a11, a12, a13, a14, a15)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
    Public Function val_x_incl_y(a1, a2) As Object
        Throw New NotImplementedException("Click, drag and other checkers")
    End Function
End Module
