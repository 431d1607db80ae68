Module vecchie
    ''' <summary>
    ''' One answer in the box casella (a TableData), in place of the n_punti dots before coda. The
    ''' last flag changes nothing.
    ''' </summary>
    Public Sub att_scrivi_etich_mezzo_t(Optional risposta = Nothing, Optional casella = Nothing, Optional coda = Nothing, Optional n_punti = Nothing, Optional flag = Nothing)
        attiva_scrivi.att_scrivi_tab_mezzo_t_6({risposta}, {Array.IndexOf(TableData, casella)}, TableData, {coda}, {n_punti}, True)
    End Sub
End Module
