''' <summary>
''' Runs two guided word problems, each solved in two operations, one step at a time. ritorno picks
''' the problem body from esercx. Inside a problem, CurrentExercise selects the step and sotto_es
''' separates the first entry into a step from later ones. On first entry, when memorizza returns
''' "inizio", a step shows its instructions and sets up or arms its input; later entries repeat the
''' step's activation call. prep_int must run before ritorno so that eserc, ult_eserc and the step
''' counters are set. Both filled problems go through the same eight steps: text, data, first
''' operation, grid, second operation, grid, answer, end.
''' </summary>
Module ExerciseController2

    ''' <summary>
    ''' Problem 1 works from 37 shirts, a 42 € selling price and a 24 € cost each, solved as 42 − 24
    ''' = 18 and then 18 × 37 = 666 euro of total profit.
    ''' </summary>
    Private Sub esercizio01()
        '  problema 01 Col ricavo di tutte le vendite sono state pagate le 16 movimentazioni dei camion e i 30 carichi di pietra. 
        Select Case CurrentExercise
            ' Step 1 only builds the screen: problem text, three data labels, the answer sentence,
            ' two white cards and the Dati/Operazioni/Risposta headings. No input is checked, so
            ' control goes to attiva.att_niente.
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The setup below runs only when memorizza, called with its last argument
                        ' True, returns "inizio"; any other result leaves this entry without
                        ' setup.
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                'istruzioni
                                p_cons8("Risolvi questo problema a due operazioni. Premi 'Continua' o 'Invio' per incominciare.", 110, 18, 12, 9, True, "", 3)
                                '(Ipse, larg, alt, spess, col_evid, nome, rif_int, corda)
                                p_rtb(120, 560, 0, 110, Color.Yellow, "probl_13", "f.i.n.e.13")

                                '  1 - 5 - 6
                                Dim ax, ay, bx, by
                                ax = "Magliette vendute =  " : ay = "Ricavo unitario della maglietta = " : bx = "Costo unitario della maglietta = " : by = "Il guadagno totale delle magliette  è di  ....... euro."
                                ' The arrays run in parallel, one entry per label: the fifth array
                                ' places the three data rows at 280, 315 and 350 and the answer
                                ' sentence at 540, and the second array gives that sentence 550
                                ' instead of 350. Colour and font arrays carry a single entry.
                                p_t({30, 30, 30, 30}, {350, 350, 350, 550}, {ax, ay, bx, by}, {1, 1, 1, 1}, {280, 315, 350, 540}, {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * FontScale, FontStyle.Bold)})

                                '  7
                                p_t2_7({230}, {40}, {1, 1}, {419, 464}, {Color.White}, {"", ""}, 18)
                                '  8
                                prep_la.p_l2_7({20}, {100}, {1, 1, 1}, {260, 400, 520}, {"Dati", "Operazioni", "Risposta"}, 10, {Color.LightCyan})
                                attiva.att_niente()
                        End Select
                    ' Re-entries with sotto_es above 1 skip the setup and only repeat the
                    ' att_niente call.
                    Case Is > 1
                        attiva.att_niente()
                End Select
            ' Step 2 has the pupil type each datum with its unit mark. The expected strings "37",
            ' "42€" and "24€" go in order to rows 1, 2 and 3 of TableData.
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                '  1 
                                p_cons3("Completa la sezione dati scrivendo il numero relativo a quel dato con l'eventuale marca.", spieg_scrivi, 2)

                                '  2 
                                att_scrivi_tab_ucase_t_3({"37", "42€", "24€"}, {1, 2, 3}, TableData, True)

                        End Select

                    ' On re-entry the same checker is called with four zeros in place of the
                    ' expected data and rows.
                    Case Is > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
            ' Step 3 asks for the first operation without its result, written in white card 1.
            ' Each form is accepted with or without a trailing "=". Subtraction has only one
            ' operand order, so "42-24" appears twice in the list.
            Case 3  ' Operazioni
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                'istruzioni
                                MainForm.porta_cons.Font = New Font("arial", 14 * FontScale, FontStyle.Bold)
                                ' The console font is enlarged to 14 points times FontScale before
                                ' this long two-sentence instruction is shown.
                                p_cons1("Scrivi nel primo cartellino bianco la prima operazione senza il risultato e poi premi 'Invio'. Siccome ci sono due modi di risolvere il problema, scegli quello in cui la prima operazione è una sottrazione")

                                '    1
                                att_scrivi_etich_mult_t2_3({"42-24", "42-24=", "42-24", "42-24="}, 1, True)

                        End Select
                    ' Unlike the other steps, re-entry here repeats the full accepted list and
                    ' card 1 rather than passing zeros.
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3({"42-24", "42-24=", "42-24", "42-24="}, 1, True)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                'istruzioni
                                p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)

                                ' 2 
                                Dim st() As String = {"4", "2", "-", "2", "4", "="}, rg() As Integer = {2, 3, 4, 2, 3, 4}, cl() As Integer = {2, 2, 2, 3, 3, 3}
                                ' Reading st, rg and cl position by position, the entries with cl
                                ' = 2 are "4" at rg 2, "2" at rg 3 and "-" at rg 4, and cl = 3
                                ' holds "2", "4" and "=". The expected answer passed next sits at
                                ' cl = 4, with "1" at rg 2 and "8" at rg 3, which gives 18.
                                p_operaz(300, 400, 30, 30, 5, 5, st, rg, cl, {2}, {4}, {3}, 18, 1)
                                ' 3
                                st = {"8", "1"} : rg = {3, 2} : cl = {4, 4}
                                ' 4
                                att_operaz(st, rg, cl, {5}, {"Scrivi il risultato"}, {0}, 5, 5, 1)
                        End Select
                    Case Is > 1
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                ' Clears what step 4 left on screen: the first 30 op_t cells and
                                ' the 10 LineLabels are hidden, and the line tags are also
                                ' emptied.
                                For LoopIndex = 1 To 30
                                    op_t(LoopIndex).visible = False
                                Next
                                For LoopIndex = 1 To 10
                                    LineLabels(LoopIndex).visible = False  ' Non mostro le linee del quadrettato
                                Next
                                For LoopIndex = 1 To 10
                                    LineLabels(LoopIndex).tag = ""
                                Next
                                MainForm.curs.Visible = False  ' Non mostro il cursore
                                ' Card 1 receives the finished first operation, so the pupil sees
                                ' 18 to use in the second one.
                                t2_t(1).Text = "42 - 24 = 18"
                                p_cons3("Scrivi nel secondo cartellino bianco la seconda operazione senza il risultato e poi premi 'Invio'.", "", 3)

                                ' Multiplication commutes, so 18x37 and 37x18 are both accepted
                                ' for card 2, each with or without "=".
                                att_scrivi_etich_mult_t2_3({"18x37", "18x37=", "37x18", "37x18="}, 2, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                'istruzioni
                                p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)

                                Dim st() As String = {"3", "7", "x", "1", "8", "="}, rg() As Integer = {3, 4, 5, 3, 4, 5}, cl() As Integer = {2, 2, 2, 3, 3, 3}
                                p_operaz(330, 320, 30, 30, 7, 7, st, rg, cl, {3, 2}, {4, 6}, {3, 3}, 18, 1)

                                ' Expected working, read from rg 2 to rg 4 in each cl group: cl =
                                ' 4 reads 296 (37 × 8), cl = 5 reads 37 with "-" in the units
                                ' place for the shifted 370 (37 × 10), and cl = 6 reads 666, their
                                ' sum.
                                st = {"6", "9", "2", "-", "7", "3", "6", "6", "6"} : rg = {4, 3, 2, 4, 3, 2, 4, 3, 2} : cl = {4, 4, 4, 5, 5, 5, 6, 6, 6}

                                ' This grid is checked with att_operaz_2, while step 4 used
                                ' att_operaz; the re-entry call likewise passes nine zeros.
                                att_operaz_2(st, rg, cl, {6}, {"Scrivi il risultato"}, {0}, 7, 7, 1)
                        End Select
                    Case Is > 1
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"

                                ' Hides 49 op_t cells, more than the 30 cleared in step 5. Unlike
                                ' step 5, the LineLabels tags are not emptied here.
                                For LoopIndex = 1 To 49
                                    op_t(LoopIndex).visible = False
                                Next
                                For LoopIndex = 1 To 10
                                    LineLabels(LoopIndex).visible = False  ' Non mostro le linee del quadrettato
                                Next

                                MainForm.curs.Visible = False  ' Non mostro il cursore
                                ' Card 2 receives the completed 37 x 18 = 666, the amount the
                                ' answer sentence needs.
                                t2_t(2).Text = "37 x 18 = 666"

                                p_cons3("Completa il cartellino con la risposta.",
                                        "Completare la risposta digitando i caratteri appropriati. Ogni errore di battitura viene registrato. Alla fine premere 'Invio'.", 1)

                                ' ms holds the digits the pupil must type, 666, and mp the text
                                ' shown after them.
                                Dim ms As String = "666", mp As String = " euro."
                                att_scrivi_etich_mezzo_t_5(ms, 4, mp, 7, True)

                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t_5(0, 0, 0, 0, 0)
                End Select
            ' Step 8 only shows the closing message; there is no input to check, on first entry or
            ' on re-entry.
            Case 8
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                'istruzioni
                                p_cons1("Il problema  è finito, puoi procedere.")
                                attiva.att_niente()
                        End Select
                    Case Is > 1
                        attiva.att_niente()
                End Select

        End Select

    End Sub
    ''' <summary>
    ''' Problem 2 follows the same eight steps with decimal data: 75 kg, 17,5 € and 4,5 €. It is
    ''' solved as the addition 17,5 + 4,5 = 22 per kilo, then 22 × 75 = 1650.
    ''' </summary>
    Private Sub esercizio02()
        '  problema 02 Avendo venduto 75 kg di pane, il fatturato è stato di 1650.
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                'istruzioni
                                p_cons8("Risolvi questo problema a due operazioni. Premi 'Continua' o 'Invio' per incominciare.", 110, 18, 12, 9, True, "", 3)
                                '(Ipse, larg, alt, spess, col_evid, nome, rif_int, corda)
                                p_rtb(120, 560, 0, 110, Color.Yellow, "probl_14", "f.i.n.e.14")

                                '  1 - 5 - 6
                                Dim ax, ay, bx, by
                                ax = "Pane venduto =  " : ay = "Costo di 1 kg di pane = " : bx = "Guadagno di 1 kg di pane = " : by = "Dalla vendita di 75 kg di pane si ricavano ....... euro."
                                p_t({30, 30, 30, 30}, {350, 350, 350, 550}, {ax, ay, bx, by}, {1, 1, 1, 1}, {280, 315, 350, 540}, {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * FontScale, FontStyle.Bold)})

                                '  7
                                p_t2_7({230}, {40}, {1, 1}, {419, 464}, {Color.White}, {"", ""}, 18)
                                '  8
                                prep_la.p_l2_7({20}, {100}, {1, 1, 1}, {260, 400, 520}, {"Dati", "Operazioni", "Risposta"}, 10, {Color.LightCyan})
                                attiva.att_niente()
                        End Select
                    Case Is > 1
                        attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            ' Expected entries carry their marks, "75kg", "17,5€" and "4,5€", with
                            ' the comma as decimal separator.
                            Case "inizio"
                                '  1 
                                p_cons3("Completa la sezione dati scrivendo il numero relativo a quel dato con l'eventuale marca.", spieg_scrivi, 2)

                                '  2 
                                att_scrivi_tab_ucase_t_3({"75kg", "17,5€", "4,5€"}, {1, 2, 3}, TableData, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                'istruzioni
                                MainForm.porta_cons.Font = New Font("arial", 14 * FontScale, FontStyle.Bold)
                                ' Here the first operation is an addition, so both operand orders
                                ' are accepted for card 1, each with or without "=".
                                p_cons1("Scrivi nel primo cartellino bianco la prima operazione senza il risultato e poi premi 'Invio'. Siccome ci sono due modi di risolvere il problema, scegli quello in cui la prima operazione è un'addizione.")

                                '    1 
                                att_scrivi_etich_mult_t2_3({"17,5+4,5", "17,5+4,5=", "4,5+17,5", "4,5+17,5="}, 1, True)

                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3({"17,5+4,5", "17,5+4,5=", "4,5+17,5", "4,5+17,5="}, 1, True)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                'istruzioni
                                p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)

                                ' 2 
                                Dim st() As String = {"1", "7,", "5", "+", "4,", "5", "="}, rg() As Integer = {2, 3, 4, 5, 3, 4, 5}, cl() As Integer = {2, 2, 2, 2, 3, 3, 3}
                                ' Decimal operands keep the comma inside the digit cell ("7," at
                                ' cl 2 and "4," at cl 3). The expected result at cl = 4 lists "0"
                                ' at rg 4, "2" at rg 3, "2" at rg 2 and a separate "," at rg 3,
                                ' which reads 22,0.
                                p_operaz(300, 400, 30, 30, 6, 5, st, rg, cl, {2}, {4}, {4}, 14, 1)
                                ' 3
                                st = {"0", "2", "2", ","} : rg = {4, 3, 2, 3} : cl = {4, 4, 4, 4}
                                ' The decimal grids use att_operaz_virgola in place of att_operaz;
                                ' its re-entry call passes nine zeros.
                                att_operaz_virgola(st, rg, cl, {0}, {"Scrivi il risultato"}, {0}, 6, 5, 1)
                        End Select
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                For LoopIndex = 1 To 30
                                    op_t(LoopIndex).visible = False
                                Next
                                For LoopIndex = 1 To 10
                                    LineLabels(LoopIndex).visible = False  ' Non mostro le linee del quadrettato
                                Next
                                For LoopIndex = 1 To 10
                                    LineLabels(LoopIndex).tag = ""
                                Next
                                MainForm.curs.Visible = False  ' Non mostro il cursore
                                ' Card 1 shows the first result as 22, with no decimal part,
                                ' although the grid answer was entered as 22,0.
                                t2_t(1).Text = "17,5 + 4,5 = 22"
                                p_cons3("Scrivi nel secondo cartellino bianco la seconda operazione senza il risultato e poi premi 'Invio'.", "", 3)

                                att_scrivi_etich_mult_t2_3({"22x75", "22x75=", "75x22", "75x22="}, 2, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                'istruzioni
                                p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)

                                Dim st() As String = {"2", "2", "x", "7", "5", "="}, rg() As Integer = {4, 5, 6, 4, 5, 6}, cl() As Integer = {2, 2, 2, 3, 3, 3}
                                p_operaz(330, 320, 30, 30, 7, 7, st, rg, cl, {3, 2}, {4, 6}, {4, 4}, 14, 1)

                                ' Working for 22 × 75, read from rg 2 up in each cl group: cl = 4
                                ' gives 110 (22 × 5), cl = 5 gives 154 with "-" in the units place
                                ' for 1540 (22 × 70), and cl = 6 gives 1650.
                                st = {"0", "1", "1", "-", "4", "5", "1", "0", "5", "6", "1"} : rg = {5, 4, 3, 5, 4, 3, 2, 5, 4, 3, 2} : cl = {4, 4, 4, 5, 5, 5, 5, 6, 6, 6, 6}

                                att_operaz_virgola(st, rg, cl, {7}, {"Scrivi il risultato"}, {0}, 7, 7, 1)

                        End Select
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                For LoopIndex = 1 To 49
                                    op_t(LoopIndex).visible = False
                                Next
                                For LoopIndex = 1 To 10
                                    LineLabels(LoopIndex).visible = False  ' Non mostro le linee del quadrettato
                                Next

                                MainForm.curs.Visible = False  ' Non mostro il cursore
                                ' Card 2 receives the completed second operation, whose result is
                                ' the figure the answer needs.
                                t2_t(2).Text = "22 x 75 = 1650"

                                p_cons3("Completa il cartellino con la risposta.",
                                        "Completare la risposta digitando i caratteri appropriati. Ogni errore di battitura viene registrato. Alla fine premere 'Invio'.", 1)

                                ' 1650 is the amount typed into the answer sentence about 75 kg of
                                ' bread, followed by " euro.".
                                Dim ms As String = "1650", mp As String = " euro."
                                att_scrivi_etich_mezzo_t_5(ms, 4, mp, 7, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t_5(0, 0, 0, 0, 0)
                End Select
            Case 8
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(,,,,,,,,,,, True)
                            Case "inizio"
                                'istruzioni
                                p_cons1("Il problema  è finito, puoi procedere.")
                                attiva.att_niente()
                        End Select
                    Case Is > 1
                        attiva.att_niente()
                End Select

        End Select
    End Sub
    ''' <summary>
    ''' esercizio03 to esercizio12 have empty bodies, so ritorno does nothing for esercx 3 to 12;
    ''' prep_int gives each of these problems 0 steps.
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
    ''' <summary>
    ''' Chooses between the topic's opening screen and resuming. With ResultPanel hidden it draws
    ''' the screen through p_schermo; with it visible it resets n_intervento, unloads everything
    ''' through scarica_tutto, then dispatches the current problem again.
    ''' </summary>
    Public Sub inizio()
        ' schermo iniziale dell'argomento
        Select Case MainForm.ResultPanel.Visible
            Case False
                p_schermo()
            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub

    Public Sub prep_int()
        ' Riempimento vettore numeri degli esercizi 
        eserc(1) = 8
        eserc(2) = 8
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
        ' ult_eserc = 2 names the last problem that has content, and ritorno uses it to work out
        ' the remaining-problems counter.
        ult_eserc = 2
        esercx = 1  ' inizializzo gli esercizi
        ' Step, sub-step and sub-sub-step restart at 1 and NumberCount at 0 before prep_intervento
        ' runs, so the first dispatch lands in Case 1 of problem 1.
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0
        prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry point that only forwards to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' The counter shows problems left after the current one: with ult_eserc = 2 it reads 1
        ' during problem 1 and 0 during problem 2.
        MainForm.conta_es.text = ult_eserc - esercx  ' devo partire da 0
        ' Values of esercx outside 1 to 12 match no case, and nothing runs.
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
    End Sub

End Module
