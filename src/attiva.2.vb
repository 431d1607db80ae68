Partial Module attiva

    'variabili a livello di modulo: secondi concessi, secondi che restano, risposte della prova a tempo
    Private tempo_concesso, tempo_restante, risposte_vel As Object
    Private scaduto As Boolean

    ''' <summary>
    ''' Timed drill on the boxes of p_calc_vel (TableData(1..n), the time in lt(n+1)): the answers
    ''' are typed as in att_scrivi_tab_t_3 while MainForm.timer counts tempo seconds down. When
    ''' time runs out the answers are refused until inizio ("Riprova") starts the drill again.
    ''' </summary>
    Public Sub att_calc_vel(Optional tempo = Nothing, Optional risposte = Nothing)
        If sotto_es = 1 Then
            tempo_concesso = tempo
            risposte_vel = risposte
            avvia_vel()
            Return
        End If
        Dim controllo = Game.memorizza(, , , , , , , , , , , True)
        If sotto_es = 2 And controllo = "timer" And Not scaduto Then
            tempo_restante -= 1
            mostra_tempo()
            If tempo_restante <= 0 Then
                MainForm.timer.Enabled = False
                scaduto = True
                lt(UBound(risposte_vel) + 2).Text = "Tempo scaduto"
                Game.errore()
                MainForm.inizio.Text = "Riprova"
                MainForm.inizio.Visible = True
                MainForm.inizio.Enabled = True
                MainForm.inizio.BringToFront()
                MainForm.inizio.Focus()
            End If
            Return
        End If
        If scaduto Then
            If controllo = "inizio" Then avvia_vel()
            Return
        End If
        Dim prima = sotto_es
        attiva_scrivi.att_scrivi_tab_t_3()
        If prima = 2 And sotto_es = 3 Then MainForm.timer.Enabled = False
    End Sub

    Private Sub avvia_vel()
        Dim n = UBound(risposte_vel)
        Dim indici(n) As Integer
        For i = 0 To n
            indici(i) = i + 1
            TableData(i + 1).Text = ""
        Next
        scaduto = False
        tempo_restante = tempo_concesso
        mostra_tempo()
        sotto_es = 1
        attiva_scrivi.att_scrivi_tab_t_3(risposte_vel, indici, TableData, True)
        MainForm.timer.Interval = 1000
        MainForm.timer.Enabled = True
    End Sub

    Private Sub mostra_tempo()
        lt(UBound(risposte_vel) + 2).Text = "Tempo: " & tempo_restante & " s"
    End Sub
End Module
