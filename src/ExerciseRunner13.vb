''' <summary>
''' Runs two multi-step arithmetic word problems on a shared form, one step per call. ritorno picks
''' the exercise from esercx and calls its esercizioNN sub, which branches on CurrentExercise (the
''' step) and then on sotto_es (the sub-step). On sotto_es = 1, and only when memorizza returns
''' "inizio", a step builds its prompts and widgets and passes the accepted answers to an att_
''' routine; on later sub-steps it calls an att_ routine again, either the same one or att_niente.
''' prep_int must run first: it fills eserc with each exercise's step count (8 and 10, matching the
''' Case blocks), sets ult_eserc to 2 and resets the position counters. The subs esercizio03 to
''' esercizio18 are empty.
''' </summary>
Module ExerciseRunner13
    ''' <summary>
    ''' Problem with three operations: 12 x 8 = 96 dm, then 96 dm = 9,6 m, then 9,6 x 12 = 115,2
    ''' euro. Each operation goes into one of three white labels, and the answer sentence is
    ''' completed at step 7.
    ''' </summary>
    Private Sub esercizio01()
        Select Case CurrentExercise
            Case 1 'lettura

                Select Case sotto_es
                    Case 1

                        ' Setup runs only when memorizza returns "inizio"; any other value leaves
                        ' this sub-step without any call.
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim l As String, n As String
                                l = "Risolvi questo problema a tre operazioni. Premi 'Continua' per incominciare." : n = ""
                                p_cons8(l, 110, 14, 12, 9, True, n, 3)

                                p_rtb(120, 560, 0, 90, Color.Yellow, "probl_33", "f.i.n.e.33")


                                ' Each array holds one element, so p_im2 receives a single entry
                                ' for every argument.
                                Dim pit(0), pil(0), pia(0) As Integer, pimtr(0) As Double, pin() As Integer
                                pil = {410} : pia = {370} : pimtr = {0.8} : pin = {427}
                                p_im2(pil, pia, pin, pimtr, pit)

                                Dim t As Object() : Dim txt_font As Font()
                                txt_font = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                                Dim colori_txt() As Color = {Color.Black}
                                t = New Object() {"Misura del lato =  ", "Costo al metro della rete = ", "Tara di un vasetto di marmell. = ", "Per acquistare la rete si spenderanno ....... euro."}
                                ' The second and fifth arrays hold one value per text (four here:
                                ' three data lines and the answer sentence at 540), while the
                                ' first array and the colour and font arrays hold a single value.
                                p_t({28}, {350, 350, 350, 550}, t, {1, 1, 1, 1}, {250, 280, 310, 540}, {Color.Yellow}, colori_txt, txt_font)
                                ' Step 2 asks only for entries 1 and 2; TableData(3) is hidden as
                                ' soon as the texts are placed.
                                TableData(3).Visible = False
                                ' Three white labels at 419, 454 and 489, 35 apart; steps 3 to 5
                                ' select them by the numbers 1, 2 and 3.
                                p_t2_7({250}, {30}, {1, 1, 1}, {419, 454, 489}, New Color() {Color.White}, New String() {"", "", ""}, 14)
                                p_l2_7({20}, {100}, {1, 1, 1}, {230, 400, 520}, {"Dati", "Operazioni", "Risposta"}, 10, {Color.LightCyan})

                                att_niente()

                        End Select

                    ' Any later sub-step of the reading step only calls att_niente again and draws
                    ' nothing new.
                    Case > 1

                        att_niente()

                End Select

            Case 2

                Select Case sotto_es

                    Case 1


                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim l As String
                                l = "Completa la sezione dati scrivendo il numero relativo a quel dato."
                                p_cons3(l, spieg_scrivi, 2)
                                ' The strings pair by position with {1, 2}: "12dm" goes with entry
                                ' 1 and "12€" with entry 2.
                                att_scrivi_tab_ucase_t_3(New String() {"12dm", "12€"}, {1, 2}, TableData, True)
                        End Select

                    Case > 1

                        ' Later sub-steps pass zeros instead of repeating the strings and indexes
                        ' given at sub-step 1.
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)

                End Select

            Case 3

                Select Case sotto_es 'op.1

                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim l As String
                                l = "Scrivi nel primo cartellino bianco la prima operazione con il risultato e poi premi 'Invio'."
                                p_cons1(l)
                                ' Both operand orders are accepted, and the 1 selects the first
                                ' white label.
                                att_scrivi_etich_mult_t2_3(New String() {"12x8=96", "8x12=96"}, 1, True)
                        End Select

                    Case > 1

                        att_scrivi_etich_mult_t2_3({"12x8=96", "8x12=96"}, 1, True)

                End Select

            Case 4

                Select Case sotto_es 'op.2

                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim l As String
                                l = "Scrivi nel secondo cartellino bianco la seconda operazione(equivalenza) e poi premi 'Invio'." : Dim lt As String = ""
                                p_cons3(l, lt, 3)
                                ' The conversion is accepted with or without a trailing "="; 96 dm
                                ' is 9,6 m because 10 dm make 1 m.
                                att_scrivi_etich_mult_t2_3(New String() {"96dm=9,6m", "96dm=9,6m="}, 2, True)
                        End Select

                    Case > 1

                        att_scrivi_etich_mult_t2_3(New String() {"96dm=9,6m", "96dm=9,6m="}, 2, True)

                End Select

            Case 5

                Select Case sotto_es 'op.3

                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim l, lt As String
                                l = "Scrivi nel terzo cartellino bianco la terza operazione senza risultato e poi premi 'Invio'."
                                p_cons1(l)
                                ' Four variants are accepted: both operand orders, each with or
                                ' without "=". No result is asked for here, because it is worked
                                ' out on the grid at step 6.
                                att_scrivi_etich_mult_t2_3(New String() {"9,6x12", "9,6x12=", "12x9,6", "12x9,6="}, 3, True)
                        End Select

                    Case > 1

                        att_scrivi_etich_mult_t2_3(New String() {"9,6x12", "9,6x12=", "12x9,6", "12x9,6="}, 3, True)

                End Select

            Case 6

                Select Case sotto_es 'quadrettato

                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim l, lt As String
                                l = "Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco)." : lt = spieg_operaz
                                p_cons3(l, lt, 1)
                                ' The string array pairs by position with the next two arrays:
                                ' "9," goes with 4 and 2, and "=" with 6 and 3. This puts "9, 6 x"
                                ' in group 2 and "1 2 =" in group 3. The 7 and 7 arguments
                                ' multiply to 49, the op_t count hidden again at step 7.
                                p_operaz(270, 340, 25, 25, 7, 7, New String() {"9,", "6", "x", "1", "2", "="}, {4, 5, 6, 4, 5, 6}, {2, 2, 2, 3, 3, 3}, {3, 2}, {4, 6}, {3, 4}, 12, 1)
                                ' Expected entries are listed right to left within each group.
                                ' Group 4 holds 2, 9, 1 at 5, 4, 3, which reads 192 = 96 x 2.
                                ' Group 5 holds "-", 9, 6, which is the 96 partial shifted one
                                ' place. Group 6 holds 2, 5, 1, 1 at 5 down to 2, with "," at 4,
                                ' which reads 115,2.
                                att_operaz_virgola(New String() {"2", "9", "1", "-", "6", "9", "2", "5", "1", "1", ","},
                                                   {5, 4, 3, 5, 4, 3, 5, 4, 3, 2, 4},
                                                   {4, 4, 4, 5, 5, 5, 6, 6, 6, 6, 6},
                                                   {6}, New Object() {"Scrivi il risultato"}, New Integer(0) {}, 7, 7, 1)
                        End Select

                    Case > 1

                        ' Later sub-steps pass zeros in place of every argument given at sub-step
                        ' 1.
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select


            Case 7

                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                ' Clears the step 6 grid: 49 is the 7 x 7 of that p_operaz call.
                                ' Each later reset in this module uses the same product for its
                                ' own preceding grid, for example 6 x 7 = 42 and 6 x 5 = 30.
                                For LoopIndex = 1 To 49 : op_t(LoopIndex).visible = False : Next LoopIndex
                                For LoopIndex = 1 To 10 : LineLabels(LoopIndex).tag = "" : Next LoopIndex
                                For LoopIndex = 1 To 10 : LineLabels(LoopIndex).visible = False : Next LoopIndex
                                MainForm.curs.Visible = False
                                ' Writes the finished third operation into its label, so the
                                ' result 115,2 is on screen for the answer step.
                                t2_t(3).Text = "9,6 x 12 = 115,2"
                                p_cons3("Completa il cartellino con la risposta.", spieg_scrivi_etich_mezzo_t, 1)
                                ' Expects 115,2 in TableData(4), with " euro." as the text that
                                ' follows it.
                                att_scrivi_etich_mezzo_t("115,2", TableData(4), " euro.", 7, True)


                        End Select
                    Case > 1
                        att_scrivi_etich_mezzo_t("115,2", TableData(4), " euro.", 7, True)
                End Select


            Case 8
                Select Case sotto_es 'fine
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                p_cons1("Il problema  è finito, puoi procedere.")

                                att_niente()

                        End Select
                    Case > 1
                        att_niente()
                End Select


        End Select


    End Sub
    ''' <summary>
    ''' Problem with three operations: the perimeter is 4,5 + 4,5 + 3,8 + 3,8 = 16,6 m. Taking away
    ''' the 1,2 m door leaves 15,4 m, and 15,4 x 2,5 euro per metre gives 38,5 euro.
    ''' </summary>
    Private Sub esercizio02()
        Select Case CurrentExercise
            Case 1 'lettura

                Select Case sotto_es

                    Case 1


                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim l As String, n As String
                                l = "Risolvi questo problema a tre operazioni. Premi 'Continua' per incominciare." : n = ""
                                p_cons8(l, 90, 14, 12, 9, True, n, 3)

                                p_rtb(100, 560, 0, 90, Color.Yellow, "probl_34", "f.i.n.e.34")


                                Dim p_font(0), p_l(0), p_a(0) As Integer, p_imtr(0) As Double, p_s() As Integer
                                p_l = {350} : p_a = {340} : p_imtr = {0.8} : p_s = {428}
                                p_im2(p_l, p_a, p_s, p_imtr, p_font)

                                Dim txt_font() As Font : Dim colori_txt() As Color = {Color.Black}

                                txt_font = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                                ' There are five texts and five vertical positions: four data
                                ' lines and the answer sentence at 540.
                                p_t({28}, {300, 300, 300, 300, 550}, New Object() {"Lunghezza della stanza =  ", "Larghezza della stanza = ", "Apertura della porta = ", "Costo al m del battiscopa = ", "Per l'acquisto del battiscopa si spenderanno ....... euro."},
                                    {1, 1, 1, 1, 1}, {250, 280, 310, 340, 540}, {Color.Yellow}, colori_txt, txt_font)
                                p_t2_7({250}, {30}, {1, 1, 1}, {419, 454, 489}, New Color() {Color.White}, New String() {"", "", ""}, 14)
                                p_l2_7({20}, {100}, {1, 1, 1}, {230, 400, 520}, {"Dati", "Operazioni", "Risposte"}, 10, {Color.LightCyan})

                                att_niente()

                        End Select

                    Case > 1

                        att_niente()

                End Select

            Case 2

                Select Case sotto_es

                    Case 1


                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim l As String
                                l = "Completa la sezione dati scrivendo il numero relativo a quel dato."
                                p_cons3(l, spieg_scrivi, 2)
                                ' The four values pair with the indexes in order: 1 "4,5m", 2
                                ' "3,8m", 3 "1,2m", 4 "2,5€". Unlike exercise 1, this calls
                                ' att_scrivi_tab_t_3 rather than the ucase variant.
                                att_scrivi_tab_t_3(New String() {"4,5m", "3,8m", "1,2m", "2,5€"}, {1, 2, 3, 4}, TableData, True)
                        End Select

                    Case > 1

                        att_scrivi_tab_t_3(0, 0, 0, 0)

                End Select

            Case 3

                Select Case sotto_es 'op.1

                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim l As String
                                l = "Scrivi nel cartellino bianco la prima operazione senza risultato e poi premi 'Invio'."
                                p_cons1(l)
                                ' Accepts all six orders of two 4,5 terms and two 3,8 terms, each
                                ' with or without "=", which makes twelve strings in total.
                                att_scrivi_etich_mult_t2_3(New String() {"4,5+4,5+3,8+3,8", "4,5+3,8+4,5+3,8", "4,5+3,8+3,8+4,5", "3,8+3,8+4,5+4,5", "3,8+4,5+4,5+3,8", "3,8+4,5+3,8+4,5",
                                                                         "4,5+4,5+3,8+3,8=", "4,5+3,8+4,5+3,8=", "4,5+3,8+3,8+4,5=", "3,8+3,8+4,5+4,5=", "3,8+4,5+4,5+3,8=", "3,8+4,5+3,8+4,5="}, 1, True)
                        End Select

                    Case > 1

                        ' Later sub-steps pass zeros rather than the twelve accepted strings.
                        att_scrivi_etich_mult_t2_3(0, 0, 0)

                End Select

            Case 4

                Select Case sotto_es 'quadrettato

                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim l, lt As String
                                l = "Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco)." : lt = spieg_operaz
                                p_cons3(l, lt, 1)
                                ' Twelve strings form four groups of three at positions 3 to 5:
                                ' each term of the sum, followed by a "+" or the final "=" at 5.
                                p_operaz(310, 330, 30, 30, 6, 7, New String() {"4,", "5", "+", "4,", "5", "+", "3,", "8", "+", "3,", "8", "="},
                                         {3, 4, 5, 3, 4, 5, 3, 4, 5, 3, 4, 5}, {2, 2, 2, 3, 3, 3, 4, 4, 4, 5, 5, 5},
                                         {2}, {6}, {3}, 14, 1)

                                ' The result 16,6 is expected in group 6: digits 6, 6, 1 at 4, 3,
                                ' 2 read as 166, and "," at 3 puts the decimal point after 16.
                                att_operaz_virgola(New String() {"6", "6", "1", ","},
                                                   {4, 3, 2, 3},
                                                   {6, 6, 6, 6},
                                                   New Integer(0) {},
                                                   New Object() {"Scrivi il risultato"},
                                                   New Integer(0) {}, 6, 7, 1)
                        End Select

                    Case > 1

                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select


            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                ' Hides 42 op_t entries, the 6 x 7 of the step 4 p_operaz call.
                                For LoopIndex = 1 To 42 : op_t(LoopIndex).visible = False : Next LoopIndex
                                For LoopIndex = 1 To 10 : LineLabels(LoopIndex).tag = "" : Next LoopIndex
                                For LoopIndex = 1 To 10 : LineLabels(LoopIndex).visible = False : Next LoopIndex
                                MainForm.curs.Visible = False
                                ' Shows the completed sum with its result in the first label,
                                ' since step 3 asked for it without the result.
                                t2_t(1).Text = "4,5+4,5+3,8+3,8=16,6"
                                p_cons3("Scrivi nel secondo cartellino bianco la seconda operazione senza il risultato e poi premi 'Invio'.", "", 3)
                                ' Only one operand order is listed because subtraction is not
                                ' commutative; a trailing "=" is optional.
                                att_scrivi_etich_mult_t2_3(New String() {"16,6-1,2", "16,6-1,2="}, 2, True)

                        End Select
                    Case > 1
                        att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 6 'quadrettato

                Select Case sotto_es

                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim l, lt As String
                                l = "Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco)." : lt = spieg_operaz
                                p_cons3(l, lt, 1)
                                ' Lays out 16,6 - 1,2 in groups 2 and 3 so that the digits after
                                ' the comma both sit at 4 and the sign and "=" sit at 5.
                                p_operaz(310, 340, 30, 30, 6, 5, New String() {"1", "6,", "6", "-", "1,", "2", "="},
                                         {2, 3, 4, 5, 3, 4, 5}, {2, 2, 2, 2, 3, 3, 3},
                                         {2}, {4}, {4}, 14, 1)

                                ' The result 15,4 is expected in group 4: digits 4, 5, 1 at 4, 3,
                                ' 2, with "," at 3.
                                att_operaz_virgola(New String() {"4", "5", "1", ","},
                                                   {4, 3, 2, 3},
                                                   {4, 4, 4, 4},
                                                   New Integer(0) {},
                                                   New Object() {"Scrivi il risultato"},
                                                   New Integer(0) {}, 6, 5, 1)
                        End Select

                    Case > 1

                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select


            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                ' 30 is the 6 x 5 of the step 6 p_operaz call.
                                For LoopIndex = 1 To 30 : op_t(LoopIndex).visible = False : Next LoopIndex
                                For LoopIndex = 1 To 10 : LineLabels(LoopIndex).tag = "" : Next LoopIndex
                                For LoopIndex = 1 To 10 : LineLabels(LoopIndex).visible = False : Next LoopIndex
                                MainForm.curs.Visible = False
                                ' Shows the completed subtraction in the second label before the
                                ' multiplication step.
                                t2_t(2).Text = "16,6 - 1,2 = 15,4"
                                p_cons3("Scrivi nel terzo cartellino bianco la terza operazione senza il risultato e poi premi 'Invio'.", "", 3)
                                ' Both operand orders are accepted, each with or without "=".
                                att_scrivi_etich_mult_t2_3(New String() {"15,4x2,5", "15,4x2,5=", "2,5x15,4", "2,5x15,4="}, 3, True)

                        End Select
                    Case > 1
                        att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select

            Case 8 'quadrettato

                Select Case sotto_es

                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim l, lt As String
                                l = "Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco)." : lt = spieg_operaz
                                p_cons3(l, lt, 1)
                                ' 15,4 sits in group 2 at 3 to 5 with "x" at 6, and 2,5 sits in
                                ' group 3 at 4 and 5 with "=" at 6.
                                p_operaz(310, 350, 30, 30, 7, 7, New String() {"1", "5,", "4", "x", "2,", "5", "="},
                                         {3, 4, 5, 6, 4, 5, 6}, {2, 2, 2, 2, 3, 3, 3},
                                         {3, 2}, {4, 6}, {4, 4}, 14, 1)

                                ' Group 4 holds 0, 7, 7 at 5 to 3, which reads 770 = 154 x 5.
                                ' Group 5 holds "-", 8, 0, 3 at 5 to 2, which reads 308 = 154 x 2
                                ' shifted one place. Group 6 holds 0, 5, 8, 3 with "," at 3, which
                                ' reads 38,50, the same value as the 38,5 expected at step 9.
                                att_operaz_virgola(New String() {"0", "7", "7", "-", "8", "0", "3", "0", "5", "8", "3", ","},
                                                   {5, 4, 3, 5, 4, 3, 2, 5, 4, 3, 2, 3},
                                                   {4, 4, 4, 5, 5, 5, 5, 6, 6, 6, 6, 6},
                                                   {7}, New Object() {"Scrivi il risultato"},
                                                   New Integer(0) {}, 7, 7, 1)
                        End Select

                    Case > 1

                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select


            Case 9
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                ' 49 is the 7 x 7 of the step 8 p_operaz call.
                                For LoopIndex = 1 To 49 : op_t(LoopIndex).visible = False : Next LoopIndex
                                For LoopIndex = 1 To 10 : LineLabels(LoopIndex).tag = "" : Next LoopIndex
                                For LoopIndex = 1 To 10 : LineLabels(LoopIndex).visible = False : Next LoopIndex
                                MainForm.curs.Visible = False
                                ' Shows the completed multiplication in the third label, so 38,5
                                ' is visible for the answer step.
                                t2_t(3).Text = "15,4 x 2,5 = 38,5"
                                p_cons3("Completa il cartellino con la risposta.", spieg_scrivi_etich_mezzo_t, 1)
                                ' Expects 38,5 in TableData(5); the last argument is False here,
                                ' while exercise 1 passes True.
                                att_scrivi_etich_mezzo_t("38,5", TableData(5), " euro.", 7, False)


                        End Select
                    Case > 1
                        att_scrivi_etich_mezzo_t("38,5", TableData(5), " euro.", 7, False)
                End Select


            Case 10
                Select Case sotto_es 'fine
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                p_cons1("Il problema  è finito, puoi procedere.")

                                att_niente()

                        End Select
                    Case > 1
                        att_niente()
                End Select


        End Select

    End Sub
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
    Private Sub esercizio18()
    End Sub

    '                   INIZIO
    Public Sub inizio()

        ' If ResultPanel is showing, this resets n_intervento, calls Game.scarica_tutto and
        ' re-enters the current step through ritorno; otherwise only p_schermo runs.
        Select Case MainForm.ResultPanel.Visible
            Case False
                p_schermo()
            Case True
                n_intervento = 0 : Game.scarica_tutto() : ritorno()
        End Select

    End Sub
    Public Sub prep_int()

        ' Step counts per exercise: 8 and 10 match the highest CurrentExercise case in esercizio01
        ' and esercizio02, and 0 marks exercises 3 to 18, whose subs are empty.
        eserc(1) = 8
        eserc(2) = 10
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
        eserc(18) = 0
        ' ult_eserc is the number of the last exercise and feeds the remaining-count display in
        ' ritorno.
        ult_eserc = 2

        ' Every position counter starts at 1 except NumberCount, which starts at 0, and all of
        ' them are set before prep_intervento is called.
        esercx = 1 : CurrentExercise = 1 : sotto_es = 1 : sotto_sotto_es = 1 : NumberCount = 0

        prep_intervento()

    End Sub
    ''' <summary>
    ''' Public entry point that gives outside callers access to the private ritorno dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()

        ' Shows how many exercises come after the current one: 2 - 1 = 1 during exercise 1 and 2 -
        ' 2 = 0 during exercise 2.
        MainForm.conta_es.text = ult_eserc - esercx


        ' Values 3 to 18 reach empty subs, and a value outside 1 to 18 matches no case, so nothing
        ' runs.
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
            Case 18
                esercizio18()
        End Select

    End Sub

End Module
