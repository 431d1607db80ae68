Module prep_graf
    Public Sub p_graf_cart(a1, a2, a3, a4, a5, a6, a7, a8, a9, a10, a11, a12, a13, a14)
        Throw New NotImplementedException("Layout helpers")
    End Sub
End Module
