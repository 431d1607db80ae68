Partial Module ScreenPreparer
    Public Sub p_calc_vel(a1, a2)
        Throw New NotImplementedException("Typed answers")
    End Sub
End Module
