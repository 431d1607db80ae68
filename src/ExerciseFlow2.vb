''' <summary>
''' Drives a two-step exercise on converting units of mass: mg to dag in the first routine, and g up
''' to tonnes in the second. ritorno updates the exercise counter and routes esercx to the matching
''' esercizio routine, which then branches on the shared CurrentExercise and sotto_es values. On the
''' first sub-step, once memorizza returns "inizio", the routine draws the instructions, a left
''' column of equivalence cards and a right column of multiply/divide cards. It then passes the
''' expected answers to a checker, and later sub-steps call that checker again with no arguments.
''' prep_int must run first to set the counters, and inizio either calls p_schermo or clears the
''' screen and re-enters ritorno.
''' </summary>
Module ExerciseFlow2
    Private Sub esercizio01()

        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Setup runs only when memorizza returns "inizio"; otherwise this sub-step
                        ' draws nothing new.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Prima di risolvere le equivalenze della colonna di sinistra specifica, nella colonna di destra, se devi moltiplicare o dividere per 10 -100 -1000 ecc. Schiaccia 'Invio' dopo ogni cartellino completato. Il primo  cartellino è già completato come esempio.", 110, 12, 10, 3, True, spieg_scrivi_tab_t_3, 1)
                            p_t_7({30}, {180}, calc_posx(110, 50, 12, 1), calc_posy(130, 35, 12, 1), {"12 mg = 1,2 cg", "12 cg = .. mg", "12 mg = .. dg", "12 dg = .. mg", "12,5 cg = .. dg", "12,5 dg = .. cg", "12,5 cg = .. g", "12,5 g = .. cg", "125 dg = .. g", "125 g = .. dg", "125 dg = .. dag", "125 dag = .. dg"}, 12, {Color.Yellow})
                            ' The right column sits at x 350 against 110 for the left, with the
                            ' same y layout, so right card n lies beside left card n. The first
                            ' two are prefilled: ":10" for 12 mg = 1,2 cg and "x10" for 12 cg to
                            ' mg.
                            p_t8({30}, {80}, {":10", "x10", "", "", "", "", "", "", "", "", "", ""}, calc_posx(350, 50, 12, 1), calc_posy(130, 35, 12, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * FontScale, FontStyle.Bold)})
                            ' Expected answers line up with card indices 3 to 12, skipping the two
                            ' prefilled cards. For example, card 3 "12 mg = .. dg" expects ":100",
                            ' since dg is two steps above mg.
                            att_scrivi_tab_t_3({":100", "x100", ":10", "x10", ":100", "x100", ":10", "x10", ":100", "x100"}, {3, 4, 5, 6, 7, 8, 9, 10, 11, 12}, t8_t, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps pass no arguments; only the first sub-step supplies the
                        ' answers and indices.
                        att_scrivi_tab_t_3()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Ora risolvi le equivalenze seguendo le indicazioni dei cartellini di destra che hai appena completato.", 110, 14, 10, 3, True, spieg_scrivi_tab_t_3, 1)
                            ' Numeric answers line up with left-card indices 2 to 12, following
                            ' the hints from step 1: index 2 "12 cg = .. mg" expects "120", index
                            ' 3 "12 mg = .. dg" expects "0,12" and index 4 "12 dg = .. mg" expects
                            ' "1200". The string array and the array of 2s are passed per index in
                            ' the same order.
                            att_scrivi_tab_mezzo_t_6({"120", "0,12", "1200", "1,25", "125", "0,125", "1250", "12,5", "1250", "1,25", "12500"}, {2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12}, TableData, {"333", "333", "333", "333", "333", "22", "333", "22", "333", "4444", "333"}, {2, 2, 2, 2, 2, 2, 2, 2, 2, 2, 2}, True)


                        End If
                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select
        End Select

    End Sub
    Private Sub esercizio02()

        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Prima di risolvere le equivalenze della colonna di sinistra specifica, nella colonna di destra, se devi moltiplicare o dividere per 10 -100 -1000 ecc. Schiaccia 'Invio' dopo ogni cartellino completato. I primi 2 cartellini sono già completati come esempio.", 110, 12, 10, 3, True, spieg_scrivi_tab_t_3, 1)
                            p_t_7({30}, {180}, calc_posx(110, 50, 12, 1), calc_posy(130, 35, 12, 1), {"12 g = 1,2 dag", "12 g = .. hg", "12 g = .. kg", "12 kg = .. hg", "12 kg = .. dag", "12 kg = .. g", "12,5 dg = .. g", "12,5 dg = .. dag", "12,5 dg = .. hg", "12,5 t = .. q", "12,5 q = .. kg", "12,5 q = .. hg"}, 12, {Color.Yellow})
                            ' Only the first right card is prefilled here, so the answers below
                            ' start at index 2 rather than 3.
                            p_t8({30}, {80}, {":10", "", "", "", "", "", "", "", "", "", "", ""}, calc_posx(350, 50, 12, 1), calc_posy(130, 35, 12, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * FontScale, FontStyle.Bold)})
                            ' For example, card 2 "12 g = .. hg" expects ":100", and card 12 "12,5
                            ' q = .. hg" expects "x1000", because q to kg is x100 and kg to hg is
                            ' x10.
                            att_scrivi_tab_t_3({":100", ":1000", "x10", "x100", "x1000", ":10", ":100", ":1000", "x10", "x100", "x1000"}, {2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Ora risolvi le equivalenze seguendo le indicazioni dei cartellini di destra che hai appena completato.", 110, 14, 10, 3, True, spieg_scrivi_tab_t_3, 1)
                            ' Answers follow the same index order as the cards: index 2 "12 g = ..
                            ' hg" expects "0,12" and index 10 "12,5 t = .. q" expects "125".
                            att_scrivi_tab_mezzo_t_6({"0,12", "0,012", "120", "1200", "12000", "1,25", "0,125", "0,0125", "125", "1250", "12500"}, {2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12}, TableData, {"333", "333", "333", "4444", "22", "22", "4444", "333", "22", "333", "333"}, {2, 2, 2, 2, 2, 2, 2, 2, 2, 2, 2}, True)

                        End If
                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Routines 03 to 17 have empty bodies, so when ritorno dispatches esercx values 3 to 17 here,
    ''' nothing is drawn.
    ''' </summary>
    Private Sub esercizio03()

    End Sub
    Private Sub esercizio04()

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
    Private Sub esercizio13()

    End Sub
    Private Sub esercizio14()

    End Sub
    Private Sub esercizio15()

    End Sub
    Private Sub esercizio16()

    End Sub
    Private Sub esercizio17()

    End Sub

    ''' <summary>
    ''' When ResultPanel is hidden, p_schermo is called. When it is shown, n_intervento is reset and
    ''' everything is cleared, then ritorno redraws the exercise at the current esercx.
    ''' </summary>
    Public Sub inizio()
        Dim rit As Boolean
        rit = MainForm.ResultPanel.Visible
        If rit = False Then
            p_schermo()
        ElseIf rit = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub
    Public Sub prep_int()
        eserc(1) = 2 '' nome del menu.
        eserc(2) = 2 '' quale menu' iniziare?
        eserc(3) = 0
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        eserc(13) = 0
        eserc(14) = 0
        eserc(15) = 0
        eserc(16) = 0
        eserc(17) = 0
        ' With ult_eserc at 2 and esercx at 1, ritorno first shows 2 - 1 = 1 in conta_es, then 0
        ' once esercx reaches 2.
        ult_eserc = 2
        '' nella var "ult_eserc" per ora inseriamo (menu/2)+1 per contare i cartellini anche del menu, anche se il menu verrà eliminato, ma abbiamo bisogno dei cartellini.
        '' successivamente, nel menu, eliminiamo tutti i cartellini e quindi in questa var rimarrà il vero numero di totali cartellini che dobbiamo contare nel programma.
        esercx = 1
        '' la variabile "esercx" deve essere sempre almeno 1 e corrisponde al numero 'di riga' dove si trova l'esercizio da fare.
        CurrentExercise = 1
        '' _ "CurrentExercise"     indica il 'numero' degli esercizi contenenti sotto-esercizi.
        sotto_es = 1
        '' _ "sotto_es"    indica il 'numero' del sotto-esercizio. Questa variabile viene modificata costantemente insieme a "esercx"
        ''                                 Ess: esercx=1 e sotto_es=1 = "Distrubuisci corretamente gli alimenti seguendo l'esempio X"
        sotto_sotto_es = 1

        '' esercx=2   sotto_es=1  sotto_sotto_es=1 = "Distrubuisci corretamente gli alimenti seguendo l'esempio X"
        ''                                          sotto_sotto_es=2 = "Distrubuisci corretamente gli alimenti seguendo l'esempio X"
        NumberCount = 0
        ''    "NumberCount"    da usare senza temere che riprenda da sempre il valore contenuto in assegnato ad eser(numero)
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point so code outside this module can reach the private dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()

        ''                        VISUALIZZATORE NUMERO ESERCIZI
        MainForm.conta_es.text = ult_eserc - esercx
        ' Values of esercx outside 1 to 17 match no case, so ritorno only updates the counter and
        ' draws no exercise.
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
            Case 3
                esercizio03()
            Case 4
                esercizio04()
            Case 5
                esercizio05()
            Case 6
                esercizio06()
            Case 7
                esercizio07()
            Case 8
                esercizio08()
            Case 9
                esercizio09()
            Case 10
                esercizio10()
            Case 11
                esercizio11()
            Case 12
                esercizio12()
            Case 13
                esercizio13()
            Case 14
                esercizio14()
            Case 15
                esercizio15()
            Case 16
                esercizio16()
            Case 17
                esercizio17()
        End Select

    End Sub
End Module
