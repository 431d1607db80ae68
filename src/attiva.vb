Partial Module attiva
    Public Sub att_operaz(Optional a1 = Nothing, Optional a2 = Nothing, Optional a3 = Nothing, Optional a4 = Nothing, Optional a5 = Nothing, Optional a6 = Nothing, Optional a7 = Nothing, Optional a8 = Nothing, Optional a9 = Nothing)
        Throw New NotImplementedException("Column operations")
    End Sub
    Public Sub att_operaz_2(Optional a1 = Nothing, Optional a2 = Nothing, Optional a3 = Nothing, Optional a4 = Nothing, Optional a5 = Nothing, Optional a6 = Nothing, Optional a7 = Nothing, Optional a8 = Nothing, Optional a9 = Nothing)
        Throw New NotImplementedException("Column operations")
    End Sub
    Public Sub att_operaz_virgola(Optional a1 = Nothing, Optional a2 = Nothing, Optional a3 = Nothing, Optional a4 = Nothing, Optional a5 = Nothing, Optional a6 = Nothing, Optional a7 = Nothing, Optional a8 = Nothing, Optional a9 = Nothing)
        Throw New NotImplementedException("Column operations")
    End Sub
End Module
