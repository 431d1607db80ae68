Module prep_rtbox
    Public Sub p_rtb(a1, a2, Optional a3 = Nothing, Optional a4 = Nothing, Optional a5 = Nothing, Optional a6 = Nothing, Optional a7 = Nothing)
        Throw New NotImplementedException("Layout helpers")
    End Sub
    Public Sub p_rtb2(a1, a2, a3, a4, a5, a6, a7)
        Throw New NotImplementedException("Layout helpers")
    End Sub
End Module
