Partial Module attiva
    Public Sub att_calc_vel(Optional a1 = Nothing, Optional a2 = Nothing)
        Throw New NotImplementedException("Typed answers")
    End Sub
End Module
