Module att_risp
    Public Sub att_risposta_c(Optional a1 = Nothing, Optional a2 = Nothing)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
    Public Sub att_risposte_c(Optional a1 = Nothing, Optional a2 = Nothing)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
    Public Sub att_risposte_im(Optional a1 = Nothing, Optional a2 = Nothing, Optional a3 = Nothing, Optional a4 = Nothing)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
    Public Sub att_risposte_t4(Optional a1 = Nothing, Optional a2 = Nothing)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
End Module
