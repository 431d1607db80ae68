Partial Module prep_disegno
    ''' <summary>
    ''' Places and shows the drawing sheet MainForm.SourceControl; bordo True gives it a frame.
    ''' </summary>
    Public Sub p_p(ByVal alt, ByVal larg, ByVal x, ByVal y, ByVal back_c, ByVal bordo)
        posiziona(MainForm.SourceControl, x, y, larg, alt)
        MainForm.SourceControl.BackColor = back_c
        MainForm.SourceControl.BorderStyle = If(bordo, BorderStyle.FixedSingle, BorderStyle.None)
        'sul foglio nuovo gli spostamenti della figura (att_trasl_pol_reg_ret_ok) si contano da zero
        Cont1 = 0 : cont2 = 0
        'sotto Mono il foglio appena mostrato si dipinge dopo: prima che la lezione vi disegni sopra
        Application.DoEvents()
    End Sub
    Public Sub p_p_prova(ByVal alt, ByVal larg, ByVal x, ByVal y, ByVal back_c, ByVal bordo)
        p_p(alt, larg, x, y, back_c, bordo)
    End Sub
End Module
