''' <summary>
''' The instruction band at the top (MainForm.porta_cons, 560 units wide) and the explanation
''' "a fianco" in the right-hand column (MainForm.porta_spieg), which the lessons leave free.
''' </summary>
Module prep_cons
    Public Sub p_cons8(testo, alt_cons, dim_testo, dim_spieg, n, mostra, spieg, modo)
        posiziona(MainForm.porta_cons, 0, 0, 560, alt_cons)
        MainForm.porta_cons.Font = New Font("arial", dim_testo * FontScale, FontStyle.Bold)
        MainForm.porta_cons.BackColor = Color.LightYellow
        MainForm.porta_cons.BorderStyle = BorderStyle.FixedSingle
        MainForm.porta_cons.Visible = mostra
        MainForm.porta_spieg.Font = New Font("arial", dim_spieg * FontScale, FontStyle.Bold)
        p_cons3(testo, spieg, modo)
    End Sub
    Public Sub p_cons1(testo)
        MainForm.porta_cons.Text = testo
    End Sub
    Public Sub p_cons3(testo, spieg, Optional modo = 0)
        p_cons1(testo)
        'nel modo 3 la consegna chiede di premere 'Continua'
        If modo = 3 Then MainForm.inizio.Text = "Continua"
        posiziona(MainForm.porta_spieg, 565, 0, 230, 540)
        MainForm.porta_spieg.BackColor = Color.AliceBlue
        MainForm.porta_spieg.BorderStyle = BorderStyle.FixedSingle
        MainForm.porta_spieg.Text = spieg
        MainForm.porta_spieg.Visible = spieg <> ""
    End Sub
    Public Sub p_cons3_2(testo, alt_cons, dim_testo)
        MainForm.porta_cons.Height = alt_cons * FontScale
        MainForm.porta_cons.Font = New Font("arial", dim_testo * FontScale, FontStyle.Bold)
        p_cons1(testo)
    End Sub
End Module
