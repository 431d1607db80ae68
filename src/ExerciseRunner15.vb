''' <summary>
''' Runs a set of decimal-number exercises and dispatches to them by the shared index esercx.
''' prep_int flags exercises 1 to 4 as active in eserc, sets ult_eserc to 4, resets the exercise and
''' sub-exercise counters, then hands setup to ScreenPreparer. inizio and ritorno_int both end in
''' ritorno, which updates the remaining-count label and calls the matching esercizioNN. Exercises 1
''' and 2 fill a 40-cell number table with a decimal sequence and blank eight cells for typing;
''' exercises 3 and 4 build a two-column matching board between decimal values and their wording in
''' tenths or hundredths. Exercises 1 to 4 build their screen only on the sub-exercise 1 pass when
''' Game.memorizza returns "inizio"; later passes go straight to the attiva or attiva_scrivi
''' routine.
''' </summary>
Module ExerciseRunner15

    ''' <summary>
    ''' Tenths sequence: the cells hold 0.1 through 4 and the player fills eight blanks; the
    ''' expected answers are derived from the blank positions, so the two stay consistent as long as
    ''' vuoti and posizioni hold the same numbers.
    ''' </summary>
    Private Sub esercizio01()
        'calcolo del risultato
        Select Case CurrentExercise
            Case 1 'esercizio con varie sottoclassi
                Select Case sotto_es
                    Case 1
                        ' Only the twelfth argument is passed; the screen is built only when the
                        ' returned value equals "inizio", otherwise this pass does nothing.
                        Dim applica As Object = Game.memorizza(, , , , , , , , , , , True)
                        If applica = "inizio" Then
                            Call Game.scarica_es()
                            'spiegazione e variabili per spiegazione - indicazioni var per tx con spiega
                            Dim testo_spieg As Object = "In questa sequenza di numeri decimali ci sono dei cartellini vuoti; completali con il numero mancante. Premi 'Invio' dopo ogni numero inserito."
                            Dim att_spieg_t As Object = prep_testo.spieg_scrivi_tab_t_3
                            prep_cons.p_cons8(testo_spieg, 90, 14, 12, 7, True, att_spieg_t, 1)
                            'contenuto t4
                            Dim t4_tx_cont(0 To 39) As Object
                            Dim t4_col As Object = {Color.Black}
                            Dim t4_font As Object = {New Font("arial", CSng(10 * FontScale), FontStyle.Bold)}
                            ' t4_dim holds 40, the same count as the entries of t4_tx_cont
                            ' (indices 0 to 39).
                            Dim t4_dim As Object = {40}
                            Dim t4_dist As Object = {24}
                            Dim t4_posx As Object = Game.calc_posx(5, 50, 4, 10)
                            Dim t4_posy As Object = Game.calc_posy(120, 100, 4, 10)
                            Dim t4_colore As Object = {Color.GreenYellow}

                            For LoopIndex = LBound(t4_tx_cont) To UBound(t4_tx_cont)
                                ' Entry i holds (i + 1) / 10 as text, so index 0 gives 0.1, index
                                ' 2 gives 0.3 and index 39 gives 4; CStr formats with the current
                                ' culture, so the decimal separator follows the system settings.
                                t4_tx_cont(LoopIndex) = CStr((LoopIndex + 1) / 10)
                            Next
                            'prep e scrivi tabella t4
                            Call prep_tx.p_t4(t4_dist, t4_dim, t4_tx_cont, t4_posx, t4_posy, t4_colore, t4_col, t4_font)

                            ' These eight numbers pick the cells to blank; the same numbers appear
                            ' again in posizioni and, as strings, in valori_giusti, so all three
                            ' lists must be edited together.
                            Dim vuoti As Object = {3, 7, 16, 20, 22, 29, 31, 40}
                            For LoopIndex = LBound(vuoti) To UBound(vuoti)
                                ' A blanked cell gets a yellow background and no text, marking
                                ' where the player types.
                                t4_t(vuoti(LoopIndex)).BackColor = Color.Yellow
                                t4_t(vuoti(LoopIndex)).Text = ""
                            Next
                            Dim posizioni As Object = {3, 7, 16, 20, 22, 29, 31, 40}
                            Dim valori_giusti As Object = {"3", "7", "16", "20", "22", "29", "31", "40"}

                            For LoopIndex = LBound(valori_giusti) To UBound(valori_giusti)
                                ' Each string is converted to a number and divided by 10, so "3"
                                ' becomes 0.3, the same expression that produced 3/10 in the
                                ' sequence above; both sides go through CStr under the same
                                ' culture, so the expected text matches the cell text that was
                                ' cleared.
                                valori_giusti(LoopIndex) = CStr(valori_giusti(LoopIndex) / 10)
                            Next
                            ' The expected answers, their positions and the table controls go to
                            ' att_scrivi_tab_t_3 for the typing phase.
                            Call attiva_scrivi.att_scrivi_tab_t_3(valori_giusti, posizioni, t4_t, True)
                        End If
                    Case Is > 1
                        ' On later sub-exercise passes the routine is called with zeros in place
                        ' of the table data.
                        Call attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Same layout and blanks as esercizio01 but in hundredths: the cells run from 0.01 to 0.4 and
    ''' each answer is its position divided by 100.
    ''' </summary>
    Private Sub esercizio02()
        'calcolo del risultato
        Select Case CurrentExercise
            Case 1 'esercizio con varie sottoclassi
                Select Case sotto_es
                    Case 1
                        Dim applica As Object = Game.memorizza(, , , , , , , , , , , True)
                        If applica = "inizio" Then
                            Call Game.scarica_es()
                            'spiegazione e variabili per spiegazione - indicazioni var per tx con spiega
                            Dim testo_spieg As Object = "In questa sequenza di numeri decimali ci sono dei cartellini vuoti; completali con il numero mancante. Premi 'Invio' dopo ogni numero inserito."
                            Dim att_spieg_t As Object = prep_testo.spieg_scrivi_tab_t_3
                            prep_cons.p_cons8(testo_spieg, 90, 14, 12, 7, True, att_spieg_t, 1)
                            'contenuto t4
                            Dim t4_tx_cont(0 To 39) As Object
                            Dim t4_col As Object = {Color.Black}
                            Dim t4_font As Object = {New Font("arial", CSng(10 * FontScale), FontStyle.Bold)}
                            Dim t4_dim As Object = {40}
                            Dim t4_dist As Object = {24}
                            Dim t4_posx As Object = Game.calc_posx(5, 50, 4, 10)
                            Dim t4_posy As Object = Game.calc_posy(120, 100, 4, 10)
                            Dim t4_colore As Object = {Color.GreenYellow}

                            For LoopIndex = LBound(t4_tx_cont) To UBound(t4_tx_cont)
                                ' Index 0 gives 0.01, index 19 gives 0.2 and index 39 gives 0.4.
                                t4_tx_cont(LoopIndex) = CStr((LoopIndex + 1) / 100)
                            Next
                            'prep e scrivi tabella t4
                            Call prep_tx.p_t4(t4_dist, t4_dim, t4_tx_cont, t4_posx, t4_posy, t4_colore, t4_col, t4_font)

                            Dim vuoti As Object = {3, 7, 16, 20, 22, 29, 31, 40}
                            For LoopIndex = LBound(vuoti) To UBound(vuoti)
                                t4_t(vuoti(LoopIndex)).BackColor = Color.Yellow
                                t4_t(vuoti(LoopIndex)).Text = ""
                            Next
                            Dim posizioni As Object = {3, 7, 16, 20, 22, 29, 31, 40}
                            Dim valori_giusti As Object = {"3", "7", "16", "20", "22", "29", "31", "40"}

                            For LoopIndex = LBound(valori_giusti) To UBound(valori_giusti)
                                ' The divisor here must match the one used for the cell texts;
                                ' "16" becomes 0.16.
                                valori_giusti(LoopIndex) = CStr(valori_giusti(LoopIndex) / 100)
                            Next
                            Call attiva_scrivi.att_scrivi_tab_t_3(valori_giusti, posizioni, t4_t, True)
                        End If
                    Case Is > 1
                        Call attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Matching exercise in tenths: 13 decimal values are paired with 13 labels of the form "N
    ''' decimi" shown in shuffled order.
    ''' </summary>
    Private Sub esercizio03()
        'calcolo del risultato
        Select Case CurrentExercise
            Case 1 'esercizio con varie sottoclassi
                Select Case sotto_es
                    Case 1
                        Dim applica As Object = Game.memorizza(, , , , , , , , , , , True)
                        If applica = "inizio" Then
                            'spiegazione e var spieg 
                            Dim testo_spieg_n As Object = "Associa ad ogni cartellino giallo un cartellino viola che indichi lo stesso valore."
                            Dim att_spieg_n As Object = prep_testo.spieg_ass
                            prep_cons.p_cons8(testo_spieg_n, 90, 12, 12, 2, True, att_spieg_n, 1)
                            'prep_assegna
                            Dim x0 As Object = 20
                            Dim y0 As Object = 120
                            Dim passo_x As Object = 70
                            Dim passo_y As Object = 150
                            Dim altezza As Object = 26
                            Dim larghezza As Object = 300
                            Dim lar_sago As Object = 35
                            Dim altez_sago As Object = 12
                            ' valori and t3_testo are parallel: the entries at each index state
                            ' the same quantity, e.g. "1.3" and "13 decimi" both sit at index 4.
                            Dim valori As Object = New String() {"0", "0.5", "0.7",
                "1", "1.3", "1.5",
                "1.7", "2", "2.2",
                "2.7", "3", "3.2",
                "3.5"}
                            Dim tx_cont As Object
                            Dim t3_testo As Object = New String() {"0 decimi", "5 decimi", "7 decimi",
                 "10 decimi", "13 decimi", "15 decimi",
                 "17 decimi", "20 decimi", "22 decimi",
                 "27 decimi", "30 decimi", "32 decimi",
               "35 decimi"}
                            ' tx_cont is t3_testo reordered; its first entry is t3_testo(5) = "15
                            ' decimi", which matches valori(5) = "1.5".
                            tx_cont = New Object() {t3_testo(5), t3_testo(8), t3_testo(2),
                                 t3_testo(7), t3_testo(4), t3_testo(0),
                                t3_testo(6), t3_testo(3), t3_testo(1),
                                t3_testo(12), t3_testo(10), t3_testo(11),
                                t3_testo(9)}
                            Dim t3_col As Object = {Color.Yellow}
                            Dim t4_col As Object = {Color.Magenta}

                            'prep_assegna due collonne, lunghe, testo a sx
                            Call prep_ass.p_ass_vert_l2_12(x0, y0, passo_x, passo_y, altezza, larghezza, lar_sago, altez_sago, valori, tx_cont, t3_col, t4_col)

                            ' Each entry is the 1-based index in valori of the value matching the
                            ' label at the same position of tx_cont: t3_testo(5) gives 6,
                            ' t3_testo(8) gives 9, t3_testo(2) gives 3, and so on, so any change
                            ' to the shuffle above must be copied here.
                            Dim ordine() As Integer = {6, 9, 3, 8, 5,
            1, 7, 4, 2,
                                  13, 11, 12,
                                       10}
                            Call attiva.att_ass_l2(ordine)
                        End If
                    Case Is > 1
                        ' Later passes call att_ass_l2 with 0 rather than the order array.
                        Call attiva.att_ass_l2(0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Same matching board as esercizio03 in hundredths: values from 0 to 1.55 pair with "N
    ''' centesimi" labels, using the same shuffle and the same ordine.
    ''' </summary>
    Private Sub esercizio04()
        'calcolo del risultato
        Select Case CurrentExercise
            Case 1 'esercizio con varie sottoclassi
                Select Case sotto_es
                    Case 1
                        Dim applica As Object = Game.memorizza(, , , , , , , , , , , True)
                        If applica = "inizio" Then
                            'spiegazione e var spieg 
                            Dim testo_spieg_n As Object = "Associa ad ogni cartellino giallo un cartellino viola che indichi lo stesso valore."
                            Dim att_spieg_n As Object = prep_testo.spieg_ass
                            prep_cons.p_cons8(testo_spieg_n, 90, 12, 12, 2, True, att_spieg_n, 1)
                            'prep_assegna
                            Dim x0 As Object = 20
                            Dim y0 As Object = 120
                            Dim passo_x As Object = 70
                            Dim passo_y As Object = 150
                            Dim altezza As Object = 26
                            Dim larghezza As Object = 300
                            Dim lar_sago As Object = 35
                            Dim altez_sago As Object = 12
                            ' Values and labels stay parallel, e.g. valori(8) = "1.05" and
                            ' t3_testo(8) = "105 centesimi".
                            Dim valori As Object = New String() {"0", "0.15", "0.3",
               "0.4", "0.65", "0.8",
               "0.87", "0.95", "1.05",
               "1.13", "1.22", "1.38",
               "1.55"}
                            Dim tx_cont As Object
                            Dim t3_testo As Object = New String() {"0 centesimi", "15 centesimi", "30 centesimi",
                  "40 centesimi", "65 centesimi", "80 centesimi",
                  "87 centesimi", "95 centesimi", "105 centesimi",
                  "113 centesimi", "122 centesimi", "138 centesimi",
               "155 centesimi"}
                            tx_cont = New Object() {t3_testo(5), t3_testo(8), t3_testo(2),
                                 t3_testo(7), t3_testo(4), t3_testo(0),
                                t3_testo(6), t3_testo(3), t3_testo(1),
                                t3_testo(12), t3_testo(10), t3_testo(11),
                                t3_testo(9)}
                            Dim t3_col As Object = {Color.Yellow}
                            Dim t4_col As Object = {Color.Magenta}
                            'prep_assegna due collonne, lunghe, testo a sx
                            Call prep_ass.p_ass_vert_l2_12(x0, y0, passo_x, passo_y, altezza, larghezza, lar_sago, altez_sago, valori, tx_cont, t3_col, t4_col)
                            Dim ordine() As Integer = {6, 9, 3, 8, 5,
            1, 7, 4, 2,
                                  13, 11, 12,
                                       10}
                            Call attiva.att_ass_l2(ordine)
                        End If
                    Case Is > 1
                        ' Unlike esercizio03, later passes rebuild the same ordine and pass it
                        ' again instead of 0.
                        Dim ordine() As Integer = {6, 9, 3, 8, 5,
1, 7, 4, 2,
                      13, 11, 12,
                           10}
                        Call attiva.att_ass_l2(ordine)
                End Select
        End Select
    End Sub

    Private Sub esercizio05()

    End Sub
    Private Sub esercizio06()

    End Sub
    Private Sub esercizio07()

    End Sub
    Private Sub esercizio08()

    End Sub
    Private Sub esercizio09()

    End Sub
    Private Sub esercizio10()

    End Sub
    Private Sub esercizio11()

    End Sub
    Private Sub esercizio12()

    End Sub
    ''' <summary>
    ''' When the result panel is hidden only the screen is prepared; when it is shown, n_intervento
    ''' is reset to 0, Game.scarica_tutto is called and the current exercise is dispatched again
    ''' through ritorno.
    ''' </summary>
    Public Sub inizio()
        If MainForm.ResultPanel.Visible = False Then
            Call ScreenPreparer.p_schermo()
        ElseIf MainForm.ResultPanel.Visible = True Then
            n_intervento = 0
            Call Game.scarica_tutto()
            ritorno()
        End If
    End Sub
    Public Sub prep_int()

        ' Entries 1 to 4 are set to 1 and 5 to 12 to 0, in step with the four esercizio subs that
        ' have a body.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' ult_eserc is the last index flagged with 1 above; ritorno uses it to compute how many
        ' exercises remain.
        ult_eserc = 4
        'normale
        esercx = 1
        ' The exercise, sub-exercise and sub-sub-exercise indices all start at 1 and NumberCount
        ' at 0 before ScreenPreparer prepares the session.
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0
        Call ScreenPreparer.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry that lets other modules reach the private dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        Call ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many exercises remain after the current one: with ult_eserc = 4 and esercx = 1
        ' the label reads 3, and at esercx = 4 it reads 0.
        MainForm.conta_es.text = ult_eserc - esercx

        ' esercx picks the sub to run; values 5 to 12 reach subs with no body, and any value
        ' outside 1 to 12 runs nothing.
        Select Case esercx
            Case 1
                Call esercizio01()
            Case 2
                Call esercizio02()
            Case 3
                Call esercizio03()
            Case 4
                Call esercizio04()
            Case 5
                Call esercizio05()

            Case 6
                Call esercizio06()
            Case 7
                Call esercizio07()
            Case 8
                Call esercizio08()
            Case 9
                Call esercizio09()
            Case 10
                Call esercizio10()
            Case 11
                Call esercizio11()
            Case 12
                Call esercizio12()
        End Select
    End Sub

End Module
