''' <summary>
''' Runs a series of short division drills in which the pupil picks, from a times table, the largest
''' product that does not exceed a target and then completes the written division. ritorno
''' dispatches on esercx to one esercizioNN routine, which dispatches on CurrentExercise (the step)
''' and then on sotto_es. Only sotto_es = 1 builds a step, and only when memorizza returns "inizio";
''' any higher sotto_es re-enters the answer handler with zero arguments. prep_int fills the
''' per-routine step counts in eserc and resets the shared counters; inizio either prepares the
''' screen or restarts from the current exercise.
''' </summary>
Module ExerciseRunner10

    ''' <summary>
    ''' Sixteen steps, each showing nine products of one table that all display the same target
    ''' value; the pupil clicks the entry whose true product is the largest one not above that
    ''' target.
    ''' </summary>
    Private Sub esercizio01()
        'tabelline varie: scrivere con un clic il risultato più vicino a quello richiesto senza superare quel numero
        'definisce CurrentExercise = numero esercizio
        Select Case CurrentExercise
            ' All sixteen steps share one body, and only x1 (the table) and x2 (the target) change
            ' with the step; eserc(1) = 16 in prep_int matches this count.
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16
                'definisce sotto_es = sottoesercizio
                Select Case sotto_es
                    ' Only the first sub-step draws the screen; later sub-steps pass control back
                    ' to att_risposte_c with zeros.
                    Case 1
                        'legge istruzione (istr) già data = memorizza e la ripete (ci vuole almeno 1 scalino) = rip
                        Dim istr = memorizza(, , , , , , , , , , , True)
                        'ripet consente di ripetere l'istruzione da capo
                        Dim ripet = memorizza(, , , , , , , , , , , , , True)

                        ' Setup runs only when memorizza returns "inizio", so re-entering with any
                        ' other value leaves the current screen untouched.
                        If istr = "inizio" Then
                            'esegue comando iniziale per scaricare
                            scarica_es()
                            'in questo intervento occorre sempre dare l'avviso che bisogna trovare la moltiplicazione che corrisponde
                            Dim avv_iniz, t2
                            ' Step 1 gets the full explanation of the task, and every later step
                            ' gets only a short prompt to continue.
                            If CurrentExercise = 1 Then
                                avv_iniz = "Queste tabelline hanno tutte il medesimo risultato. Tu devi indicare con un clic la moltiplicazione che ha il risultato più vicino a quello esatto, senza mai superarlo."
                            End If
                            If CurrentExercise > 1 Then
                                avv_iniz = "Continua con quest' altra tabella."
                            End If
                            t2 = ""
                            prep_cons.p_cons8(avv_iniz, 120, 12, 12, 9, True, t2, 1)
                            'individuare x1 (numero della tabellina) e x2 (risultato da scrivere) a seconda dell'esercizio
                            Dim x1, x2, vett_scritti(8)
                            ' Steps come in pairs on the same table, with a low target and a
                            ' higher one, e.g. steps 1 and 2 both use table 11, with targets 24
                            ' and 68.
                            If CurrentExercise = 1 Then
                                x1 = 11
                                x2 = 24
                            End If
                            If CurrentExercise = 2 Then
                                x1 = 11
                                x2 = 68
                            End If
                            If CurrentExercise = 3 Then
                                x1 = 12
                                x2 = 37
                            End If
                            If CurrentExercise = 4 Then
                                x1 = 12
                                x2 = 56
                            End If
                            If CurrentExercise = 5 Then
                                x1 = 15
                                x2 = 80
                            End If
                            If CurrentExercise = 6 Then
                                x1 = 15
                                x2 = 110
                            End If
                            If CurrentExercise = 7 Then
                                x1 = 21
                                x2 = 47
                            End If
                            If CurrentExercise = 8 Then
                                x1 = 21
                                x2 = 88
                            End If
                            If CurrentExercise = 9 Then
                                x1 = 22
                                x2 = 50
                            End If
                            If CurrentExercise = 10 Then
                                x1 = 22
                                x2 = 100
                            End If
                            If CurrentExercise = 11 Then
                                x1 = 32
                                x2 = 98
                            End If
                            If CurrentExercise = 12 Then
                                x1 = 32
                                x2 = 135
                            End If
                            If CurrentExercise = 13 Then
                                x1 = 16
                                x2 = 50
                            End If
                            If CurrentExercise = 14 Then
                                x1 = 16
                                x2 = 82
                            End If
                            If CurrentExercise = 15 Then
                                x1 = 18
                                x2 = 40
                            End If
                            If CurrentExercise = 16 Then
                                x1 = 18
                                x2 = 95
                            End If
                            'carica le variabili di scritto
                            For LoopIndex = LBound(vett_scritti) To UBound(vett_scritti)
                                ' vett_scritti(8) has indices 0 to 8, so the multiplier LoopIndex
                                ' + 1 runs from 1 to 9; for step 1 the labels read "11x1=24"
                                ' through "11x9=24".
                                vett_scritti(LoopIndex) = x1 & "x" & LoopIndex + 1 & "=" & x2
                            Next
                            'metti in variabili gli scritti da inserire in una tabella
                            p_c({35}, {180}, vett_scritti, calc_posx(200, 180, 9, 1), calc_posy(130, 35, 9, 1), {Color.DarkGray}, {New Font("Courier new", 18 * FontScale, FontStyle.Bold)})

                            'definisci dimensione e poi scrivi le risposte
                            Dim vet_risp(0)
                            ' Int truncates the quotient to the largest multiplier whose product
                            ' stays at or below x2, e.g. 24 / 11 = 2.18 gives 2 (11x2=22) and 110
                            ' / 15 = 7.33 gives 7 (15x7=105). Because the labels start at
                            ' multiplier 1, that multiplier is also the entry's position counted
                            ' from 1.
                            vet_risp(0) = Int(x2 / x1)
                            ' The single-element array holds the expected choice, and it is passed
                            ' with True just as the other routines pass their literal answers.
                            att_risp.att_risposte_c(vet_risp, True)
                        End If
                        'passa al sotto_es = 2

                    Case Is > 1
                        'prosegue nelle istruzioni operative
                        att_risp.att_risposte_c(0, 0)
                End Select

        End Select

    End Sub
    ''' <summary>
    ''' Four guided steps on 74 : 12. Step 1 draws the operation, step 2 asks for the right product
    ''' in the table of 12, step 3 walks through quotient, product and remainder with a text for
    ''' each phase, and step 4 closes.
    ''' </summary>
    Private Sub esercizio02()
        'tabellina del 12 come sopra     scrivere con un clic il risultato più vicino a quello richiesto (esempio 54) senza superare quel numero
        'definisce CurrentExercise = numero esercizio
        Select Case CurrentExercise
            'acquisisce quale sottoesercizio eseguire
            Case 1
                'punto iniziale: scaricare le var interne
                Select Case sotto_es
                    Case 1
                        Dim istr = memorizza(, , , , , , , , , , , True)
                        Dim ripet = memorizza(, , , , , , , , , , , , , True)
                        If istr = "inizio" Then
                            scarica_es()

                            'carica le variabili con gli scritti da inserire in tabella ed esegui
                            Dim avv1
                            avv1 = "Esegui questa operazione seguendo punto per punto le istruzioni che compariranno su questo pannello. Per cominciare premi 'Avanti'."

                            Dim avv2 = ""

                            prep_cons.p_cons8(avv1, 120, 14, 12, 2, True, avv2, 1)

                            ' The six symbols spell "74:12=". The two arrays after them have one
                            ' entry each per symbol and place the characters in consecutive
                            ' columns 2 to 7 of row 2.
                            p_operaz(10, 150, 30, 30, 9, 5, {"7", "4", ":", "1", "2", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
                            ' Step 1 expects no answer, so the pupil only moves on (the text asks
                            ' them to press 'Avanti').
                            att_niente()

                        End If
                    Case Is > 1
                        'prosegue nelle istruzioni operative
                        att_niente()
                End Select
            ' The table is drawn without calling scarica_es, so it sits beside the division drawn
            ' in step 1.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim istr = memorizza(, , , , , , , , , , , True)
                        Dim ripet = memorizza(, , , , , , , , , , , , , True)
                        If istr = "inizio" Then
                            Dim avv1
                            avv1 = "Individua nella tabellina del 12 la moltiplicazione che più si avvicina al risultato, senza superarlo e indicala con un clic."
                            Dim avv2
                            avv2 = ""
                            prep_cons.p_cons8(avv1, 120, 14, 12, 2, True, avv2, 1)
                            'mette in lista gli scritti e ne indica la posizione
                            prep_cb.p_c({35}, {140},
                               {"12x2=24", "12x3=36", "12x4=48", "12x5=60", "12x6=72", "12x7=84", "12x8=96", "12x9=108"}, calc_posx(300, 70, 8, 1), calc_posy(150, 35, 8, 1), {Color.DarkGray}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})

                            ' The list starts at 12x2, so entry n is multiplier n + 1; the largest
                            ' product not above 74 is 12x6 = 72, the fifth entry, hence 5.
                            Dim risp = {5}
                            att_risp.att_risposte_c(risp, True)

                        End If
                    Case Is > 1
                        att_risp.att_risposte_c(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Dim istr = memorizza(, , , , , , , , , , , True)
                        Dim rip = memorizza(, , , , , , , , , , , , , True)

                        ' Each phase text below is tied to an index in the list passed after the
                        ' texts; the four texts pair with indices 1, 3, 4 and 5.
                        If istr = "inizio" Then

                            'carica le variabili con gli scritti da inserire in tabella ed esegui
                            Dim avv1
                            avv1 = "Metti il risultato alla divisione dove vedi il cursore, cioè devi scrivere 6."

                            Dim avv2 = prep_testo.spieg_operaz

                            prep_cons.p_cons8(avv1, 120, 14, 12, 2, True, avv2, 1)
                            'qui sotto vanno preparati i vari scritti di commento
                            Dim spieg2
                            spieg2 = "Adesso bisogna eseguire la moltiplicazione 12 x 6; quindi esegui prima 6x2 che fa 12 e scrivi 2 riportando una decina; poi esegui 6 x 1 che fa 6 e aggiungi 1 di riporto che fa  7 e scrivi 7."

                            Dim spieg3
                            spieg3 = "Adesso trova il resto eseguendo la sottrazione 4-2 fa 2 e scrivi 2."

                            Dim spieg4
                            spieg4 = "Esegui 7-7 e metti un trattino invece di zero perchè è l'ultima cifra che si scrive."

                            Dim spieg5
                            spieg5 = "Adesso scrivi una erre minuscola per indicare che questo numero è il resto della divisione."

                            ' The expected symbols in order are the quotient 6, then the units and
                            ' tens of 12x6 = 72 written as 2 and 7, the remainder 74 - 72 = 2, a
                            ' dash in place of a leading zero, and "r". The two position arrays
                            ' give one location per symbol.
                            att_operaz_2({"6", "2", "7", "2", "-", "r"}, {8, 3, 2, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, {spieg2, spieg3, spieg4, spieg5}, {1, 3, 4, 5}, 9, 5, 1)

                        End If

                    Case Is > 1
                        ' Later sub-steps re-enter the operation handler with all zero arguments,
                        ' as the table steps do with att_risposte_c.
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Dim esegui_adesso = memorizza(, , , , , , , , , , , True)

                        If esegui_adesso = "inizio" Then

                            ' The closing step only shows a message through p_cons1 and waits
                            ' without expecting an answer.
                            Dim istr = "La divisione è finita, puoi procedere."
                            prep_cons.p_cons1(istr)
                            att_niente()
                        End If

                    Case Is > 1
                        att_niente()
                End Select
        End Select

    End Sub


    ''' <summary>
    ''' Same four-step guided pattern as esercizio02, applied to 58 : 11 with the table of 11.
    ''' </summary>
    Private Sub esercizio03()

        'tabellina del 11 come sopra     scrivere con un clic il risultato più vicino a quello richiesto (esempio 54) senza superare quel numero
        'definisce CurrentExercise = numero esercizio
        Select Case CurrentExercise
            'acquisisce quale sottoesercizio eseguire
            Case 1
                'punto iniziale: scaricare le var interne
                Select Case sotto_es
                    Case 1
                        Dim istr = memorizza(, , , , , , , , , , , True)
                        Dim ripet = memorizza(, , , , , , , , , , , , , True)
                        If istr = "inizio" Then
                            scarica_es()

                            'carica le variabili con gli scritti da inserire in tabella ed esegui
                            Dim avv1
                            avv1 = "Esegui questa operazione seguendo punto per punto le istruzioni che compariranno su questo pannello. Per cominciare premi 'Avanti'."

                            Dim avv2 = ""

                            prep_cons.p_cons8(avv1, 120, 14, 12, 2, True, avv2, 1)

                            ' The symbols spell "58:11=" in the same layout used for 74 : 12.
                            p_operaz(10, 150, 30, 30, 9, 5, {"5", "8", ":", "1", "1", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
                            att_niente()

                        End If
                    Case Is > 1
                        'prosegue nelle istruzioni operative
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim istr = memorizza(, , , , , , , , , , , True)
                        Dim ripet = memorizza(, , , , , , , , , , , , , True)
                        If istr = "inizio" Then
                            Dim avv1
                            avv1 = "Individua nella tabellina del 11 la moltiplicazione che più si avvicina al risultato, senza superarlo e indicala con un clic."
                            Dim avv2
                            avv2 = ""
                            prep_cons.p_cons8(avv1, 120, 14, 12, 2, True, avv2, 1)
                            'mette in lista gli scritti e ne indica la posizione
                            prep_cb.p_c({35}, {140},
                               {"11x2=58", "11x3=58", "11x4=58", "11x5=58", "11x6=58", "11x7=58", "11x8=58", "11x9=58"}, calc_posx(300, 70, 8, 1), calc_posy(150, 35, 8, 1), {Color.DarkGray}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})

                            ' Counting from 11x2, the fourth entry is multiplier 5, and 11x5 = 55
                            ' is the largest product not above 58.
                            Dim risp = {4}
                            att_risp.att_risposte_c(risp, True)

                        End If
                    Case Is > 1
                        att_risp.att_risposte_c(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Dim istr = memorizza(, , , , , , , , , , , True)
                        Dim rip = memorizza(, , , , , , , , , , , , , True)

                        If istr = "inizio" Then

                            'carica le variabili con gli scritti da inserire in tabella ed esegui
                            Dim avv1
                            avv1 = "Metti il risultato alla divisione dove vedi il cursore, cioè devi scrivere 5."

                            Dim avv2 = prep_testo.spieg_operaz

                            prep_cons.p_cons8(avv1, 120, 14, 12, 2, True, avv2, 1)
                            'qui sotto vanno preparati i vari scritti di commento
                            Dim spieg2
                            spieg2 = "Adesso esegui la moltiplicazione: cioè 5x1 e scrivi 5, poi ancora 5x1 e scrivi 5."

                            Dim spieg3
                            spieg3 = "Adesso trova il resto eseguendo la sottrazione e ricordando di mettere una erre vicino al resto."

                            ' Quotient 5, the two digits of 11x5 = 55, remainder 58 - 55 = 3, dash
                            ' and "r". Here there are only two phase texts, tied to indices 1 and
                            ' 3.
                            att_operaz_2({"5", "5", "5", "3", "-", "r"}, {8, 3, 2, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, {spieg2, spieg3}, {1, 3}, 9, 5, 1)

                        End If

                    Case Is > 1
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Dim esegui_adesso = memorizza(, , , , , , , , , , , True)

                        If esegui_adesso = "inizio" Then

                            Dim istr = "La divisione è finita, puoi procedere."
                            prep_cons.p_cons1(istr)
                            att_niente()
                        End If

                    Case Is > 1
                        att_niente()
                End Select
        End Select


    End Sub


    ''' <summary>
    ''' The pupil works alone. Step 1 shows both the table of 12 and the operation 80 : 12, and asks
    ''' for the choice; step 2 asks for the written division with no phase texts.
    ''' </summary>
    Private Sub esercizio04()

        'tabellina del 12 per non superare come sopra
        'definisce CurrentExercise = numero esercizio
        Select Case CurrentExercise
            'acquisisce quale sottoesercizio eseguire
            Case 1
                'punto iniziale: scaricare le var interne
                Select Case sotto_es
                    Case 1
                        Dim istr = memorizza(, , , , , , , , , , , True)
                        Dim rip = memorizza(, , , , , , , , , , , , , True)

                        If istr = "inizio" Then
                            scarica_es()
                            Dim avv1
                            avv1 = "Ora esegui quest'operazione da solo: indica con un clic la giusta casellina e dopo esegui l'operazione scrivendo nei quadretti dove appare il cursore."
                            Dim avv2
                            avv2 = ""
                            prep_cons.p_cons8(avv1, 120, 14, 12, 2, True, avv2, 1)

                            prep_cb.p_c({35}, {140},
                               {"12x2=24", "12x3=36", "12x4=48", "12x5=60", "12x6=72", "12x7=84", "12x8=96", "12x9=108"}, calc_posx(300, 70, 8, 1), calc_posy(150, 35, 8, 1), {Color.DarkGray}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})

                            ' The operation is drawn after the table, so both stay on screen for
                            ' the choice.
                            p_operaz(10, 150, 30, 30, 9, 5, {"8", "0", ":", "1", "2", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)

                            ' Table entries start at 12x2; 12x6 = 72 is the largest product not
                            ' above 80, and it is the fifth entry.
                            Dim risp = {5}
                            att_risp.att_risposte_c(risp, True)

                        End If
                    Case Is > 1
                        att_risp.att_risposte_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1

                        Dim istr = memorizza(, , , , , , , , , , , True)
                        Dim rip = memorizza(, , , , , , , , , , , , , True)
                        If istr = "inizio" Then

                            'carica le variabili con gli scritti da inserire in tabella ed esegui
                            Dim avv1
                            avv1 = "Esegui da solo."

                            Dim avv2 = prep_testo.spieg_operaz
                            prep_cons.p_cons8(avv1, 120, 14, 12, 2, True, avv2, 1)

                            ' Quotient 6, digits 2 and 7 of 72, remainder 80 - 72 = 8, dash, "r".
                            ' The empty arrays mean no phase texts are shown.
                            att_operaz_2({"6", "2", "7", "8", "-", "r"}, {8, 3, 2, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, {}, {}, 9, 5, 1)

                        End If
                    Case Is > 1
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same unguided two-step pattern as esercizio04, on 52 : 11.
    ''' </summary>
    Private Sub esercizio05()

        'tabellina del 11 per non superare come sopra
        'definisce CurrentExercise = numero esercizio
        Select Case CurrentExercise
            'acquisisce quale sottoesercizio eseguire
            Case 1
                'punto iniziale: scaricare le var interne
                Select Case sotto_es
                    Case 1
                        Dim istr = memorizza(, , , , , , , , , , , True)
                        Dim rip = memorizza(, , , , , , , , , , , , , True)

                        If istr = "inizio" Then
                            scarica_es()
                            Dim avv1
                            avv1 = "Ora esegui quest'operazione da solo: indica con un clic la giusta casellina e dopo esegui l'operazione scrivendo nei quadretti dove appare il cursore."
                            Dim avv2
                            avv2 = ""
                            prep_cons.p_cons8(avv1, 120, 14, 12, 2, True, avv2, 1)

                            prep_cb.p_c({35}, {140},
                               {"11x2=22", "11x3=33", "11x4=44", "11x5=55", "11x6=66", "11x7=77", "11x8=88", "11x9=99"}, calc_posx(300, 70, 8, 1), calc_posy(150, 35, 8, 1), {Color.DarkGray}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})

                            p_operaz(10, 150, 30, 30, 9, 5, {"5", "2", ":", "1", "1", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)

                            ' 11x4 = 44 is the largest product not above 52, and it is the third
                            ' entry when counting from 11x2.
                            Dim risp = {3}
                            att_risp.att_risposte_c(risp, True)

                        End If
                    Case Is > 1
                        att_risp.att_risposte_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1

                        Dim istr = memorizza(, , , , , , , , , , , True)
                        Dim rip = memorizza(, , , , , , , , , , , , , True)
                        If istr = "inizio" Then

                            'carica le variabili con gli scritti da inserire in tabella ed esegui
                            Dim avv1
                            avv1 = "Esegui la divisione da solo scrivendo nel quadretto in cui c'è il cursore."

                            Dim avv2 = prep_testo.spieg_operaz
                            prep_cons.p_cons8(avv1, 120, 14, 12, 2, True, avv2, 1)

                            ' Quotient 4, digits 4 and 4 of 44, remainder 52 - 44 = 8, dash, "r".
                            att_operaz_2({"4", "4", "4", "8", "-", "r"}, {8, 3, 2, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, {}, {}, 9, 5, 1)

                        End If
                    Case Is > 1
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same unguided pattern on 68 : 15.
    ''' </summary>
    Private Sub esercizio06()

        'tabellina del 15 per non superare come sopra
        'definisce CurrentExercise = numero esercizio
        Select Case CurrentExercise
            'acquisisce quale sottoesercizio eseguire
            Case 1
                'punto iniziale: scaricare le var interne
                Select Case sotto_es
                    Case 1
                        Dim istr = memorizza(, , , , , , , , , , , True)
                        Dim rip = memorizza(, , , , , , , , , , , , , True)

                        If istr = "inizio" Then
                            scarica_es()
                            Dim avv1
                            avv1 = "Ora esegui quest'operazione da solo: indica con un clic la giusta casellina e dopo esegui l'operazione scrivendo nei quadretti dove appare il cursore."
                            Dim avv2
                            avv2 = ""
                            prep_cons.p_cons8(avv1, 120, 14, 12, 2, True, avv2, 1)

                            prep_cb.p_c({35}, {140},
                               {"15x2=30", "15x3=45", "15x4=60", "15x5=75", "15x6=90", "15x7=105", "15x8=120", "15x9=135"}, calc_posx(300, 70, 8, 1), calc_posy(150, 35, 8, 1), {Color.DarkGray}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})

                            p_operaz(10, 150, 30, 30, 9, 5, {"6", "8", ":", "1", "5", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)

                            ' 15x4 = 60 is the largest product not above 68 (15x5 = 75 is too
                            ' big), and it is the third entry.
                            Dim risp = {3}
                            att_risp.att_risposte_c(risp, True)

                        End If
                    Case Is > 1
                        att_risp.att_risposte_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1

                        Dim istr = memorizza(, , , , , , , , , , , True)
                        Dim rip = memorizza(, , , , , , , , , , , , , True)
                        If istr = "inizio" Then

                            'carica le variabili con gli scritti da inserire in tabella ed esegui
                            Dim avv1
                            avv1 = "Esegui la divisione da solo scrivendo nel quadretto in cui c'è il cursore."

                            Dim avv2 = prep_testo.spieg_operaz
                            prep_cons.p_cons8(avv1, 120, 14, 12, 2, True, avv2, 1)

                            ' Quotient 4, units 0 and tens 6 of 60, remainder 68 - 60 = 8, dash,
                            ' "r".
                            att_operaz_2({"4", "0", "6", "8", "-", "r"}, {8, 3, 2, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, {}, {}, 9, 5, 1)

                        End If
                    Case Is > 1
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same unguided pattern on 92 : 22.
    ''' </summary>
    Private Sub esercizio07()

        'tabellina del 22 per non superare come sopra
        'definisce CurrentExercise = numero esercizio
        Select Case CurrentExercise
            'acquisisce quale sottoesercizio eseguire
            Case 1
                'punto iniziale: scaricare le var interne
                Select Case sotto_es
                    Case 1
                        Dim istr = memorizza(, , , , , , , , , , , True)
                        Dim rip = memorizza(, , , , , , , , , , , , , True)

                        If istr = "inizio" Then
                            scarica_es()
                            Dim avv1
                            avv1 = "Ora esegui quest'operazione da solo: indica con un clic la giusta casellina e dopo esegui l'operazione scrivendo nei quadretti dove appare il cursore."
                            Dim avv2
                            avv2 = ""
                            prep_cons.p_cons8(avv1, 120, 14, 12, 2, True, avv2, 1)

                            prep_cb.p_c({35}, {140},
                               {"22x2=44", "22x3=66", "22x4=88", "22x5=110", "22x6=132", "22x7=154", "22x8=176", "22x9=198"}, calc_posx(300, 70, 8, 1), calc_posy(150, 35, 8, 1), {Color.DarkGray}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})

                            p_operaz(10, 150, 30, 30, 9, 5, {"9", "2", ":", "2", "2", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)

                            ' 22x4 = 88 is the largest product not above 92, and it is the third
                            ' entry.
                            Dim risp = {3}
                            att_risp.att_risposte_c(risp, True)

                        End If
                    Case Is > 1
                        att_risp.att_risposte_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1

                        Dim istr = memorizza(, , , , , , , , , , , True)
                        Dim rip = memorizza(, , , , , , , , , , , , , True)
                        If istr = "inizio" Then

                            'carica le variabili con gli scritti da inserire in tabella ed esegui
                            Dim avv1
                            avv1 = "Esegui la divisione da solo scrivendo nel quadretto in cui c'è il cursore."

                            Dim avv2 = prep_testo.spieg_operaz
                            prep_cons.p_cons8(avv1, 120, 14, 12, 2, True, avv2, 1)

                            ' Quotient 4, digits 8 and 8 of 88, remainder 92 - 88 = 4, dash, "r".
                            att_operaz_2({"4", "8", "8", "4", "-", "r"}, {8, 3, 2, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, {}, {}, 9, 5, 1)

                        End If
                    Case Is > 1
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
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

    Public Sub inizio() ' se il pannello non è visibile lo prepara (ScreenPreparer.p_schermo), altrimenti riparte dall'esercizio corrente
        ' a is True, so the second Case matches a visible panel; the Select therefore works as an
        ' If/Else on Visible.
        Dim a As Boolean = True
        Select Case MainForm.ResultPanel.Visible
            Case False
                ' With the panel hidden, only the screen preparation runs and no exercise is
                ' dispatched here.
                ScreenPreparer.p_schermo()
            Case a
                ' With the panel visible, n_intervento is reset and scarica_tutto runs before
                ' ritorno re-dispatches the exercise held in esercx.
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select

    End Sub
    ''' <summary>
    ''' Resets the shared exercise state to the first step of the first exercise, then hands over to
    ''' ScreenPreparer.prep_intervento.
    ''' </summary>
    Public Sub prep_int()
        ' Each value equals the number of CurrentExercise cases handled by the matching
        ' esercizioNN: 16 for exercise 1, 4 for exercises 2 and 3, and 2 for exercises 4 to 7.
        eserc(1) = 16 'es1
        eserc(2) = 4 'es2
        eserc(3) = 4 'es3
        eserc(4) = 2
        eserc(5) = 2
        eserc(6) = 2
        eserc(7) = 2
        eserc(8) = 0 'ese8 non c'è
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc marks the last exercise in use (7) and feeds the counter shown in ritorno.
        ult_eserc = 7
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0

        ' The counters above are all assigned before this call.
        ScreenPreparer.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point that forwards to the private dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' Central dispatcher: it refreshes the remaining-exercise counter and calls the esercizioNN
    ''' routine chosen by esercx, which in turn reads CurrentExercise and sotto_es.
    ''' </summary>
    Private Sub ritorno()

        ' Shows how many exercises remain after the current one, e.g. with ult_eserc = 7 and
        ' esercx = 1 it shows 6, and at esercx = 7 it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx


        ' An esercx outside 1 to 12 matches no Case, so nothing runs.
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
        End Select
        'qui vanno eventuali altre operazioni all'interno dell'intervento (richiama)

    End Sub


End Module
