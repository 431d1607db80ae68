Module attiva_scrivi_tab
    Public Sub att_scrivi_tab_t_3b(Optional a1 = Nothing, Optional a2 = Nothing, Optional a3 = Nothing, Optional a4 = Nothing)
        Throw New NotImplementedException("Typed answers")
    End Sub
End Module
