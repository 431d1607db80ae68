Partial Module attiva
    ''' <summary>
    ''' Screens with nothing to answer: the inizio button comes back at once and its press moves on.
    ''' </summary>
    Public Sub att_niente()
        If sotto_es = 1 Then
            Dim scritta = MainForm.inizio.Text
            ScreenPreparer.p_inizio(2, True)
            If scritta <> "" Then MainForm.inizio.Text = scritta
        ElseIf Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
            Game.Finish()
        End If
    End Sub
    Public Sub att_ass_l2(Optional a1 = Nothing)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
    Public Sub att_ricopri_superf_ok(Optional a1 = Nothing, Optional a2 = Nothing, Optional a3 = Nothing, Optional a4 = Nothing)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
    Public Sub att_scambia_im_ok(Optional a1 = Nothing, Optional a2 = Nothing, Optional a3 = Nothing, Optional a4 = Nothing)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
    Public Sub att_spost_cart_ins1_ins2_ok(Optional a1 = Nothing, Optional a2 = Nothing, Optional a3 = Nothing)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
    Public Sub att_spost_cart_ins1_ins2_ins3_ok(Optional a1 = Nothing, Optional a2 = Nothing, Optional a3 = Nothing, Optional a4 = Nothing)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
    Public Sub att_spost_im_ins1_ok3(Optional a1 = Nothing, Optional a2 = Nothing)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
    Public Sub att_spost_l1(Optional a1 = Nothing)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
    Public Sub att_abaco_mod_ok2(Optional a1 = Nothing, Optional a2 = Nothing, Optional a3 = Nothing, Optional a4 = Nothing)
        Throw New NotImplementedException("Click, drag and other checkers")
    End Sub
End Module
