''' <summary>
''' Passes its four optional arguments, unchanged and in order, straight to
''' attiva_scrivi.att_scrivi_tab_t_3, adding no logic.
''' </summary>
Module attiva_scrivi_tab
    ''' <summary>
    ''' The same as attiva_scrivi.att_scrivi_tab_t_3.
    ''' </summary>
    Public Sub att_scrivi_tab_t_3b(Optional risposte = Nothing, Optional indici = Nothing, Optional caselle = Nothing, Optional azzera = Nothing)
        attiva_scrivi.att_scrivi_tab_t_3(risposte, indici, caselle, azzera)
    End Sub
End Module
