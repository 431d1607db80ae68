Module prep_ass
    Public Sub p_ass_vert_l2_12(a1, a2, a3, a4, a5, a6, a7, a8, a9, a10, a11, a12)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
End Module
