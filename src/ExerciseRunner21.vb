''' <summary>
''' Walks a student through two word problems, each solved with three operations, as a sequence of
''' numbered steps. prep_int stores how many steps each problem has, resets the step counters and
''' calls prep_intervento. ritorno picks the problem routine from esercx. That routine picks the
''' step from CurrentExercise and the sub-step from sotto_es. On sub-step 1, when memorizza returns
''' "inizio", the step's screen is built and an att_ routine is started with its data; later
''' sub-steps call the same routine again, mostly with zero placeholders, and each finished result
''' is copied into a white card before the next operation.
''' </summary>
Module ExerciseRunner21

    ''' <summary>
    ''' First problem, a field with a long side of 82,5 m whose short side is 2/3 of it: 82,5 : 3 =
    ''' 27,5, then 27,5 x 2 = 55, then 82,5 x 55 = 4537,5 mq. Its ten Case branches match eserc(1) =
    ''' 10 set in prep_int.
    ''' </summary>
    Private Sub esercizio01()

        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        ' memorizza is called with only its twelfth argument, True; the setup
                        ' below runs only when it returns "inizio", so sub-step 1 can also pass
                        ' through without rebuilding the screen.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Risolvi questo problema a tre operazioni. Premi 'Continua' per incominciare.", 90, 14, 12, 9, True, "", 3)
                            p_rtb(120, 560, 0, 90, Color.Yellow, "probl_41", "f.i.n.e.41")
                            ' Five texts are placed at y 250 to 340 plus one at 540; the fifth is
                            ' the answer sentence in mq that step 9 completes through
                            ' TableData(5).
                            p_t({28}, {350, 350, 300, 300, 550}, New Object() {"Lato lungo del campo =  ", "Lato corto del campo (in frazione) = ", "Costo di un'aula grande = ", "Costo di un'aula piccola = ", "L'area del campo è di ....... mq."}, {1, 1, 1, 1, 1}, {250, 280, 310, 340, 540}, {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * FontScale, FontStyle.Bold)})
                            ' The third and fourth rows hold the two classroom costs, which none
                            ' of this problem's three operations uses.
                            TableData(3).Visible = False
                            TableData(4).Visible = False
                            ' Three white cards at y 419, 454 and 489, one per operation; steps 3,
                            ' 5 and 7 target cards 1, 2 and 3 through the index argument.
                            p_t2_7({250}, {30}, {1, 1, 1}, {419, 454, 489}, {Color.White}, {"", "", ""}, 14)
                            ' Headings at y 230, 400 and 520 title the data, operations and
                            ' answers areas drawn above.
                            p_l2_7({20}, {100}, {1, 1, 1}, {230, 400, 520}, {"Dati", "Operazioni", "Risposte"}, 10, {Color.LightCyan})
                            att_niente()
                        End If

                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Completa la sezione dati scrivendo il numero relativo a quel dato.", spieg_scrivi, 2)
                            ' The data strings pair by position with row indices {1, 2}: 82,5m for
                            ' the long side and 2/3 for the short-side fraction.
                            att_scrivi_tab_t_3(New String() {"82,5m", "2/3"}, New Integer() {1, 2}, TableData, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps pass zeros in place of the data, so the step's data is
                        ' supplied only once, on sub-step 1.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("Scrivi nel cartellino bianco la prima operazione senza risultato e poi premi 'Invio'.")
                            ' The accepted-string list holds 82,5:3 with and without a trailing
                            ' "="; dividing by 3 is the first half of taking 2/3 of 82,5.
                            att_scrivi_etich_mult_t2_2({"82,5:3", "82,5:3=", "82,5:3", "82,5:3="}, 1)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_2(0, 0)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)
                            ' The grid sizes here are 11 and 6; the same pair closes the
                            ' att_operaz_virgola call below. The final argument is 0 for this
                            ' division and 1 in every multiplication step.
                            p_operaz(240, 350, 30, 30, 11, 6, {"8", "2,", "5", ":", "3", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {6}, 14, 0)
                            ' The first three arrays are parallel, nine entries each, and give the
                            ' division's working, ending in the quotient 27,5.
                            att_operaz_virgola({"2", "2", "2", "7", "1", "5", ",", "5", "0"}, {8, 2, 3, 9, 3, 4, 9, 10, 4}, {2, 3, 3, 2, 4, 4, 2, 2, 5}, {0}, New Object() {"Scrivi il risultato"}, {0}, 11, 6, 0)
                        End If
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' 66 = 11 x 6, the grid sizes from step 4, so this count must change
                            ' with them; cells left visible would stay on screen during the next
                            ' step.
                            For LoopIndex = 1 To 66
                                op_t(LoopIndex).visible = False
                            Next
                            ' LineLabels tags and visibility are reset for the first ten entries
                            ' before the next operation grid is drawn.
                            For LoopIndex = 1 To 10
                                LineLabels(LoopIndex).tag = ""
                            Next
                            For LoopIndex = 1 To 10
                                LineLabels(LoopIndex).visible = False
                            Next
                            MainForm.curs.Visible = False
                            ' The finished division is copied into card 1 so it stays visible
                            ' while the next operation is typed.
                            t2_t(1).Text = "82,5 : 3 = 27,5"
                            p_cons3("Scrivi nel secondo cartellino bianco la seconda operazione senza il risultato e poi premi 'Invio'.", "", 3)
                            ' Short side = 27,5 x 2 = 55 m, 2/3 of 82,5; both operand orders are
                            ' listed, each with and without "=".
                            att_scrivi_etich_mult_t2_3({"27,5x2", "27,5x2=", "2x27,5", "2x27,5="}, 2, True)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select

            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)
                            ' Grid sizes 6 and 5; step 7 hides 6 x 5 = 30 cells to clear it.
                            p_operaz(310, 320, 30, 30, 6, 5, {"2", "7,", "5", "x", "2", "="}, {2, 3, 4, 5, 4, 5}, {2, 2, 2, 2, 3, 3}, {2}, {4}, {4}, 14, 1)

                            ' Four parallel entries give the product 55; the comma entry marks
                            ' where the decimal point goes.
                            att_operaz_virgola({"0", "5", "5", ","}, {4, 3, 2, 3}, {4, 4, 4, 4}, {9}, New Object() {"Scrivi il risultato"}, {0}, 6, 5, 1)
                        End If
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

            Case 7
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' 30 = 6 x 5, the grid sizes passed to p_operaz in step 6.
                            For LoopIndex = 1 To 30
                                op_t(LoopIndex).visible = False
                            Next
                            For LoopIndex = 1 To 10
                                LineLabels(LoopIndex).tag = ""
                            Next
                            For LoopIndex = 1 To 10
                                LineLabels(LoopIndex).visible = False
                            Next
                            MainForm.curs.Visible = False
                            ' Card 2 receives the second result, which is the short side in
                            ' metres.
                            t2_t(2).Text = "27,5 x 2 = 55"
                            p_cons3("Scrivi nel terzo cartellino bianco la terza operazione senza il risultato e poi premi 'Invio'.", "", 3)
                            ' Area = long side x short side, 82,5 x 55, accepted in either order.
                            att_scrivi_etich_mult_t2_3({"82,5x55", "82,5x55=", "55x82,5", "55x82,5="}, 3, True)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select

            Case 8
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)
                            ' Grid sizes 8 and 7; the two-element arrays here hold one entry per
                            ' multiplier row, and step 9 hides 8 x 7 = 56 cells.
                            p_operaz(310, 350, 30, 30, 8, 7, {"8", "2,", "5", "x", "5", "5", "="}, {4, 5, 6, 7, 5, 6, 7}, {2, 2, 2, 2, 3, 3, 3}, {3, 2}, {4, 6}, {5, 5}, 14, 1)
                            ' Fifteen parallel entries, including a "-" marker, give the partial
                            ' products and the final product 4537,5.
                            att_operaz_virgola({"5", "2", "1", "4", "-", "5", "2", "1", "4", "5", "7", "3", "5", "4", ","}, {6, 5, 4, 3, 6, 5, 4, 3, 2, 6, 5, 4, 3, 2, 5}, {4, 4, 4, 4, 5, 5, 5, 5, 5, 6, 6, 6, 6, 6, 6}, {9}, New Object() {"Scrivi il risultato"}, {0}, 8, 7, 1)
                        End If
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

            Case 9
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' 56 = 8 x 7, the grid sizes from step 8.
                            For LoopIndex = 1 To 56
                                op_t(LoopIndex).visible = False
                            Next
                            For LoopIndex = 1 To 10
                                LineLabels(LoopIndex).tag = ""
                            Next
                            For LoopIndex = 1 To 10
                                LineLabels(LoopIndex).visible = False
                            Next
                            MainForm.curs.Visible = False
                            ' 82,5 x 55 = 4537,5 goes into card 3, completing the operations
                            ' column.
                            t2_t(3).Text = "82,5 x 55 = 4537,5"
                            p_cons3("Completa il cartellino con la risposta.", spieg_scrivi_etich_mezzo_t, 1)
                            ' The answer is written into TableData(5), the sentence placed at y
                            ' 540, with the unit " mq."; unlike the other steps, later sub-steps
                            ' repeat the same arguments rather than zeros.
                            att_scrivi_etich_mezzo_t("4537,5", TableData(5), " mq.", 7, False)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("4537,5", TableData(5), " mq.", 7, False)
                End Select

            Case 10
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' The final step only shows the closing message and waits.
                            p_cons1("Il problema  è finito, puoi procedere.")
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select

        End Select

    End Sub
    ''' <summary>
    ''' Second problem, a corridor 25 m long and 280 cm wide floored at 12,5 euro per mq: 280 cm =
    ''' 2,8 m, 25 x 2,8 = 70 mq, 12,5 x 70 = 875 euro. Its nine Case branches match eserc(2) = 9.
    ''' </summary>
    Private Sub esercizio02()

        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Risolvi questo problema a tre operazioni. Premi 'Continua' per incominciare.", 90, 14, 12, 9, True, "", 3)
                            p_rtb(120, 560, 0, 90, Color.Yellow, "probl_42", "f.i.n.e.42")
                            ' Of the five texts only the first four apply; the fourth, at y 540,
                            ' is the cost answer that step 8 fills through TableData(4).
                            p_t({28}, {350, 350, 350, 550, 550}, New Object() {"Lunghezza del corridoio =  ", "Larghezza del corridoio = ", "Costo al mq del pavimento = ", "In tutto si spenderanno ....... euro.", "Il peso netto di tutte le scatolette di tonno è di ....... hg."}, {1, 1, 1, 1, 1}, {250, 280, 310, 540, 570}, {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * FontScale, FontStyle.Bold)})
                            ' The fifth text is hidden right after it is created.
                            TableData(5).Visible = False
                            p_t2_7({250}, {30}, {1, 1, 1}, {419, 454, 489}, {Color.White}, {"", "", ""}, 14)
                            p_l2_7({20}, {100}, {1, 1, 1}, {230, 400, 520}, {"Dati", "Operazioni", "Risposte"}, 10, {Color.LightCyan})
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Completa la sezione dati scrivendo il numero relativo a quel dato.", spieg_scrivi, 2)
                            ' Three data strings pair by position with rows 1 to 3: length, width
                            ' in cm and cost per mq.
                            att_scrivi_tab_t_3(New String() {"25m", "280cm", "12,5€"}, New Integer() {1, 2, 3}, TableData, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("Scrivi nel cartellino bianco la prima operazione (equivalenza) e poi premi 'Invio'.")
                            ' The first operation is a unit conversion, so the same string
                            ' 280cm=2,8m is given twice and no "=" variant is needed.
                            att_scrivi_etich_mult_t2_3({"280cm=2,8m", "280cm=2,8m"}, 1, True)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Scrivi nel secondo cartellino bianco la seconda operazione senza il risultato e poi premi 'Invio'.", "", 3)
                            ' The width must be in metres before multiplying: 25 x 2,8, in either
                            ' order.
                            att_scrivi_etich_mult_t2_3({"25x2,8", "25x2,8=", "2,8x25", "2,8x25="}, 2, True)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)
                            ' Grid sizes 6 and 7; step 6 hides 6 x 7 = 42 cells.
                            p_operaz(310, 320, 30, 30, 6, 7, {"2", "5", "x", "2,", "8", "="}, {3, 4, 5, 3, 4, 5}, {2, 2, 2, 3, 3, 3}, {2, 2}, {4, 6}, {4, 3}, 14, 1)
                            ' Ten parallel entries give the product 70,0, with two partial-product
                            ' rows and a "-" marker.
                            att_operaz_virgola({"0", "0", "2", "-", "0", "5", "0", "0", "7", ","}, {4, 3, 2, 4, 3, 2, 4, 3, 2, 3}, {4, 4, 4, 5, 5, 5, 6, 6, 6, 6}, {6}, New Object() {"Scrivi il risultato"}, {0}, 6, 7, 1)
                        End If
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' 42 = 6 x 7 from step 5; only LineLabels 1 and 2 are reset here,
                            ' whereas the first problem resets ten.
                            For LoopIndex = 1 To 42
                                op_t(LoopIndex).visible = False
                            Next
                            For LoopIndex = 1 To 2
                                LineLabels(LoopIndex).visible = False
                            Next
                            For LoopIndex = 1 To 2
                                LineLabels(LoopIndex).tag = ""
                            Next
                            MainForm.curs.Visible = False
                            ' Card 2 gets the area; card 1 is not overwritten here, so it keeps
                            ' what the student typed in step 3.
                            t2_t(2).Text = "25 x 2,8 = 70"
                            p_cons3("Scrivi nel terzo cartellino bianco la terza operazione senza il risultato e poi premi 'Invio'.", "", 3)
                            ' Total cost = cost per mq x area = 12,5 x 70.
                            att_scrivi_etich_mult_t2_3({"12,5x70", "12,5x70=", "70x12,5", "70x12,5="}, 3, True)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select

            Case 7
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)
                            ' Grid sizes 7 and 5; step 8 hides 7 x 5 = 35 cells.
                            p_operaz(340, 280, 30, 30, 7, 5, {"1", "2,", "5", "x", "7", "0", "="}, {3, 4, 5, 6, 4, 5, 6}, {2, 2, 2, 2, 3, 3, 3}, {2}, {4}, {5}, 14, 1)
                            ' Five parallel entries give the product 875,0.
                            att_operaz_virgola({"5", "7", "8", "0", ","}, {4, 3, 2, 5, 4}, {4, 4, 4, 4, 4}, {0}, New Object() {"Scrivi il risultato"}, {0}, 7, 5, 1)
                        End If
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

            Case 8
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' 35 = 7 x 5, the grid sizes passed to p_operaz in step 7.
                            For LoopIndex = 1 To 35
                                op_t(LoopIndex).visible = False
                            Next
                            For LoopIndex = 1 To 2
                                LineLabels(LoopIndex).visible = False
                            Next
                            For LoopIndex = 1 To 2
                                LineLabels(LoopIndex).tag = ""
                            Next
                            MainForm.curs.Visible = False
                            t2_t(3).Text = "12,5 x 70 = 875"
                            p_cons3("Completa il cartellino con la risposta.", spieg_scrivi_etich_mezzo_t, 1)
                            ' The cost answer goes into TableData(4) with " euro."; the last
                            ' argument is True here and False in the first problem.
                            att_scrivi_etich_mezzo_t("875", TableData(4), " euro.", 7, True)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mezzo_t("875", TableData(4), " euro.", 7, True)
                End Select

            Case 9
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons1("Il problema  è finito, puoi procedere.")
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select

        End Select

    End Sub

    ''' <summary>
    ''' This routine and esercizio04 to esercizio12 have empty bodies; prep_int sets eserc to 0 for
    ''' problems 3 to 12 and ult_eserc to 2.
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
    ''' When ResultPanel is hidden, p_schermo runs; when it is shown, n_intervento returns to 0 and
    ''' the current problem is re-entered through ritorno after scarica_tutto.
    ''' </summary>
    Public Sub inizio()

        If MainForm.ResultPanel.Visible = False Then
            p_schermo()
        Else
            If MainForm.ResultPanel.Visible = True Then
                n_intervento = 0
                scarica_tutto()
                ritorno()
            End If
        End If

    End Sub
    ''' <summary>
    ''' eserc holds the step count of each problem; the values 10 and 9 must match the Case branches
    ''' of esercizio01 and esercizio02, so adding or removing a step means changing them here.
    ''' </summary>
    Public Sub prep_int()

        eserc(1) = 10
        eserc(2) = 9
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
        ' ult_eserc is the last problem that has steps; the counters start at problem 1, step 1,
        ' sub-step 1 with NumberCount zero before prep_intervento is called.
        ult_eserc = 2
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0
        prep_intervento()

    End Sub
    ''' <summary>
    ''' A public entry that only forwards to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()

        ritorno()

    End Sub

    Private Sub ritorno()

        ' Shows how many problems remain after the current one: 2 - 1 = 1 on the first problem and
        ' 2 - 2 = 0 on the second; the integer is converted implicitly to text.
        MainForm.conta_es.text = ult_eserc - esercx

        ' Any esercx outside 1 to 12 matches no branch, so no routine runs.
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
