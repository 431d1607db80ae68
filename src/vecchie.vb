Module vecchie
    Public Sub att_scrivi_etich_mezzo_t(Optional a1 = Nothing, Optional a2 = Nothing, Optional a3 = Nothing, Optional a4 = Nothing, Optional a5 = Nothing)
        Throw New NotImplementedException("Typed answers")
    End Sub
End Module
