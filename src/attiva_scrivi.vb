Module attiva_scrivi
    Public Sub att_scrivi_tab_t_3(Optional a1 = Nothing, Optional a2 = Nothing, Optional a3 = Nothing, Optional a4 = Nothing)
        Throw New NotImplementedException("Typed answers")
    End Sub
    Public Sub att_scrivi_tab_ucase_t_3(Optional a1 = Nothing, Optional a2 = Nothing, Optional a3 = Nothing, Optional a4 = Nothing)
        Throw New NotImplementedException("Typed answers")
    End Sub
    Public Sub att_scrivi_tab_mezzo_t_6(Optional a1 = Nothing, Optional a2 = Nothing, Optional a3 = Nothing, Optional a4 = Nothing, Optional a5 = Nothing, Optional a6 = Nothing)
        Throw New NotImplementedException("Typed answers")
    End Sub
    Public Sub att_scrivi_etich_mezzo_t_5(Optional a1 = Nothing, Optional a2 = Nothing, Optional a3 = Nothing, Optional a4 = Nothing, Optional a5 = Nothing)
        Throw New NotImplementedException("Typed answers")
    End Sub
    Public Sub att_scrivi_etich_mult_t2_3(Optional a1 = Nothing, Optional a2 = Nothing, Optional a3 = Nothing)
        Throw New NotImplementedException("Typed answers")
    End Sub
    Public Sub att_scrivi_etich_mult_spazio_t2_3(Optional a1 = Nothing, Optional a2 = Nothing, Optional a3 = Nothing)
        Throw New NotImplementedException("Typed answers")
    End Sub
    Public Sub att_scrivi_etich_mult_t2_2(Optional a1 = Nothing, Optional a2 = Nothing)
        Throw New NotImplementedException("Typed answers")
    End Sub
    Public Sub att_scrivi_tab_t4_3(Optional a1 = Nothing, Optional a2 = Nothing, Optional a3 = Nothing)
        Throw New NotImplementedException("Typed answers")
    End Sub
End Module
