' Runs two guided word problems, each as a chain of numbered steps chosen by CurrentExercise, with
' sotto_es separating a step's first pass from its later passes. prep_int sets the step counts and
' counters and then calls ScreenPreparer.prep_intervento. inizio and ritorno_int both come back in
' through ritorno, which updates the remaining-problem counter and picks the problem from esercx.
' In each problem the first step builds the text, data rows, three white operation boxes and
' headings. The student then fills in the data, writes and works each operation on a grid, and
' writes the answers. Each step writes the result of the previous operation into its box before
' asking for the next one, so the steps assume they run in order.
Imports MathExercises.variabili_public

Module ExerciseController6
    ''' <summary>
    ''' Problem 35, built on two data values: a price of 524 euro and an owned fraction of 3/4. The
    ''' chain is 524 : 4 = 131, then 131 x 3 = 393, then 524 - 393 = 131. So the two answer
    ''' sentences expect 393 euro owned and 131 euro still missing. Cases 1 to 11 are the steps, and
    ''' this count matches eserc(1) = 11 in prep_int.
    ''' </summary>
    Private Sub esercizio01()

        Select Case CurrentExercise

            Case 1
                ' The screen for a step is built only on sub-step 1, and only when memorizza
                ' returns "inizio". Any other return value runs nothing in this routine.
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim w, h, s, t, c, col, i1, i2 As Object
                                Dim t1, t2, t3, t4, t5, t6, co, fo, te, fos As Object

                                p_cons8("Risolvi questo problema a tre operazioni. Premi 'Continua' per incominciare.", 90, 14, 12, 9, True, "", 3)
                                w = 560
                                h = 120
                                s = 0
                                t = 90
                                c = Color.Yellow
                                i1 = "probl_35"
                                i2 = "f.i.n.e.35"
                                ' The problem text area is 560 wide and 120 high with its top at
                                ' 90. That keeps it clear of the headings, which start at 230.
                                p_rtb(h, w, s, t, c, i1, i2)


                                t1 = "Costo della bicicletta =  "
                                t2 = "Frazione di somma posseduta = "
                                t3 = "Pagine che compomgono l'album = "
                                t4 = "Figurine di Paolo = "
                                t5 = "Luca ha ....... euro."
                                t6 = "Per potersi comperare la bicicletta gli mancano ....... euro."
                                co = {Color.Black}
                                fo = {New Font("arial", 12 * FontScale, FontStyle.Bold)}


                                ' There are six rows. The four data lines are 350 wide, with tops
                                ' 30 apart from 250 to 340. The two dotted answer sentences are
                                ' 550 wide, at tops 540 and 570, below the operation boxes. Width,
                                ' top, text and the s values each have six entries, while height,
                                ' background, text colour and font each have a single entry.
                                w = {350, 350, 350, 350, 550, 550}
                                h = {28}
                                s = {1, 1, 1, 1, 1, 1}
                                t = {250, 280, 310, 340, 540, 570}
                                col = {Color.Yellow}
                                te = {t1, t2, t3, t4, t5, t6}
                                p_t(h, w, te, s, t, col, co, fo)

                                ' Step 2 fills only entries 1 and 2 (524€ and 3/4), and the answer
                                ' steps write into entries 5 and 6. Entries 3 and 4 are therefore
                                ' hidden here.
                                TableData(3).Visible = False
                                TableData(4).Visible = False

                                w = {250}
                                h = {30}
                                s = {1, 1, 1}
                                ' Three empty white boxes, each 30 high, at tops 419, 454 and 489.
                                ' They are 35 apart, which leaves a 5-pixel gap. Steps 5, 7 and 9
                                ' later put the finished operations into boxes 1, 2 and 3.
                                t = {419, 454, 489}
                                col = {Color.White}
                                te = {"", "", ""}
                                fos = 14
                                p_t2_7(w, h, s, t, col, te, fos)

                                w = {100}
                                h = {20}
                                s = {1, 1, 1}
                                ' Each heading sits about 20 pixels above its section: "Dati" at
                                ' 230 above the data rows at 250, "Operazioni" at 400 above the
                                ' boxes at 419, and "Risposte" at 520 above the answers at 540.
                                t = {230, 400, 520}
                                c = {Color.LightCyan}
                                te = {"Dati", "Operazioni", "Risposte"}
                                fos = 10
                                p_l2_7(h, w, s, t, te, fos, c)

                                ' Step 1 asks for no input. att_niente is called on both the
                                ' building pass and the later passes.
                                att_niente()

                        End Select

                    ' On later passes, each step calls the same routine again but with zeros in
                    ' place of the setup data.
                    Case Is > 1
                        att_niente()

                End Select


            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim tex, t2, t3 As Object

                                tex = "Completa la sezione dati scrivendo il numero relativo a quel dato."
                                p_cons3(tex, spieg_scrivi, 2)

                                ' The expected texts in t3 pair by position with the entry numbers
                                ' in t2: entry 1 expects "524€" and entry 2 expects "3/4".
                                t2 = {1, 2}

                                t3 = ({"524€", "3/4"})
                                attiva_scrivi.att_scrivi_tab_t_3(t3, t2, TableData, True)

                        End Select

                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)

                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim tex, l As Object

                                tex = "Scrivi nel cartellino bianco la prima operazione senza risultato e poi premi 'Invio'."
                                p_cons1(tex)

                                ' The operation is listed without spaces, both with and without a
                                ' trailing "=". The argument 1 selects the first white box, which
                                ' is the one the instruction names.
                                l = {"524:4", "524:4="}
                                attiva_scrivi.att_scrivi_etich_mult_t2_3(l, 1, True)

                        End Select

                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)

                End Select


            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim tex As Object

                                tex = "Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco)."
                                p_cons3(tex, spieg_operaz, 1)


                                Dim ess, x, y, vra, res, rest As Object
                                ' The dividend digits 5, 2 and 4, the sign, the divisor 4 and "="
                                ' each take one cell on row 2, in columns 2 to 7.
                                ess = {"5", "2", "4", ":", "4", "="}
                                y = {2, 2, 2, 2, 2, 2}
                                x = {2, 3, 4, 5, 6, 7}
                                vra = {2}
                                res = {4}
                                rest = {2}

                                Dim start As Object

                                Dim xl As Object
                                Dim yl As Object
                                Dim lato_quad As Object

                                start = 0
                                lato_quad = 18
                                ' The grid is xl = 11 columns by yl = 6 rows, which is 66 cells.
                                ' Step 5 hides op_t(1) to op_t(66), so if the grid size changes,
                                ' that loop bound must change with it.
                                xl = 11
                                yl = 6

                                p_operaz(250, 350, 30, 30, xl, yl, ess, x, y, vra, res, rest, lato_quad, start)

                                'Risultato

                                Dim vraA As Object
                                Dim campi2 As Object
                                Dim ment2 As Object
                                Dim tex2 As Object


                                tex2 = "Scrivi il risultato"
                                ' Read by column and row, these entries follow the long division
                                ' of 524 by 4. The quotient digits 1, 3 and 1 go in columns 8, 9
                                ' and 10 of row 2. The remainder 1 and the brought-down 2 form 12
                                ' in columns 2 and 3 of row 3. The brought-down 4 sits in column 4
                                ' of row 4, and the last remainder 0 in column 4 of row 5. The
                                ' list is ordered by when each digit comes up, not by position.
                                ess = {"1", "1", "2", "3", "4", "1", "0"}
                                x = {8, 2, 3, 9, 4, 10, 4}
                                y = {2, 3, 3, 2, 4, 2, 5}

                                ' New Integer(0) {} makes a one-element array that holds 0, not an
                                ' empty array. The same is true for ment2.
                                vraA = New Integer(0) {}
                                campi2 = {tex2}

                                ment2 = New Integer(0) {}

                                attiva.att_operaz_2(ess, x, y, vraA, campi2, ment2, xl, yl, start)

                        End Select

                    Case Is > 1
                        attiva.att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                ' 66 is 11 × 6, the cell count of the division grid from step 4.
                                For LoopIndex = 1 To 66
                                    op_t(LoopIndex).visible = False
                                Next


                                ' The tags and the visibility of LineLabels 1 to 10 are reset, and
                                ' the cursor is hidden. Steps 7 and 9 do the same cleanup before
                                ' moving to the next box.
                                For LoopIndex = 1 To 10
                                    LineLabels(LoopIndex).tag = ""
                                Next

                                For LoopIndex = 1 To 10
                                    LineLabels(LoopIndex).visible = False
                                Next
                                MainForm.curs.Visible = False

                                ' The finished first operation, with its result 131, goes into box
                                ' 1 before the second operation is asked for in box 2.
                                t2_t(1).Text = "524 : 4 = 131"


                                Dim tex As Object
                                tex = "Scrivi nel secondo cartellino bianco la seconda operazione senza il risultato e poi premi 'Invio'."
                                p_cons3(tex, "", 3)


                                ' Both factor orders are listed, each with and without "=", so
                                ' 131x3 and 3x131 are both present.
                                Dim l = {"131x3", "131x3=", "3x131", "3x131="}
                                attiva_scrivi.att_scrivi_etich_mult_t2_3(l, 2, True)

                        End Select

                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)

                End Select

            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim tex As Object

                                tex = "Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco)."
                                p_cons3(tex, spieg_operaz, 1)

                                Dim ess, x, y, vra, res, rest As Object

                                ' 131 sits on row 2 in columns 2 to 4, with "x" in column 5. The
                                ' multiplier 3 is on row 3 under the units digit in column 4, with
                                ' "=" beside it.
                                ess = {"1", "3", "1", "x", "3", "="}
                                x = {2, 3, 4, 5, 4, 5}
                                y = {2, 2, 2, 2, 3, 3}
                                vra = {2}
                                res = {4}
                                rest = {4}

                                Dim start As Object

                                Dim xl As Object
                                Dim yl As Object
                                Dim lato_quad As Object

                                ' Here start is 1, while the division step used 0. The grid is 6 ×
                                ' 5 = 30 cells, which matches the 1 to 30 loop at step 7.
                                start = 1
                                lato_quad = 18
                                xl = 6
                                yl = 5

                                p_operaz(270, 370, 30, 30, xl, yl, ess, x, y, vra, res, rest, lato_quad, start)

                                'Risultato

                                Dim vraA As Object
                                Dim campi2 As Object
                                Dim ment2 As Object
                                Dim tex2 As Object


                                tex2 = "Scrivi il risultato"
                                ' The result digits are listed units first, in columns 4, 3 and 2
                                ' of row 4. Read left to right they give 393, which is 131 × 3.
                                ess = {"3", "9", "3"}
                                x = {4, 3, 2}
                                y = {4, 4, 4}


                                vraA = New Integer(0) {}
                                campi2 = {tex2}

                                ment2 = New Integer(0) {}

                                attiva.att_operaz_2(ess, x, y, vraA, campi2, ment2, xl, yl, start)

                        End Select

                    Case Is > 1
                        attiva.att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select

            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' The multiplication grid from step 6 has 30 cells, since 6 × 5 =
                                ' 30.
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

                                t2_t(2).Text = "131 x 3 = 393"


                                Dim tex As Object
                                tex = "Scrivi nel terzo cartellino bianco la terza operazione senza il risultato e poi premi 'Invio'."
                                p_cons3(tex, "", 3)


                                ' Unlike step 5, no swapped order is listed here, because 524-393
                                ' and 393-524 are different operations.
                                Dim l = {"524-393", "524-393="}
                                attiva_scrivi.att_scrivi_etich_mult_t2_3(l, 3, True)

                        End Select

                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)

                End Select

            Case 8
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim tex As Object

                                tex = "Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco)."
                                p_cons3(tex, spieg_operaz, 1)


                                Dim ess, x, y, vra, res, rest As Object

                                ' 524 is on row 2 and 393 on row 3, both in columns 2 to 4 so the
                                ' digits line up. The "-" and the "=" are in column 5.
                                ess = {"5", "2", "4", "-", "3", "9", "3", "="}
                                x = {2, 3, 4, 5, 2, 3, 4, 5}
                                y = {2, 2, 2, 2, 3, 3, 3, 3}
                                vra = {2}
                                res = {4}
                                rest = {3}

                                Dim start As Object

                                Dim xl As Object
                                Dim yl As Object
                                Dim lato_quad As Object

                                start = 1
                                lato_quad = 18
                                xl = 6
                                yl = 5

                                p_operaz(260, 380, 30, 30, xl, yl, ess, x, y, vra, res, rest, lato_quad, start)

                                'Risultato

                                Dim vraA As Object
                                Dim campi2 As Object
                                Dim ment2 As Object
                                Dim tex2 As Object


                                tex2 = "Scrivi il risultato"
                                ' The digits are units first again. 1, 3 and 1 in columns 4, 3 and
                                ' 2 give 131, which is 524 - 393.
                                ess = {"1", "3", "1"}
                                x = {4, 3, 2}
                                y = {4, 4, 4}


                                vraA = New Integer(0) {}
                                campi2 = {tex2}

                                ment2 = New Integer(0) {}

                                attiva.att_operaz_2(ess, x, y, vraA, campi2, ment2, xl, yl, start)

                        End Select

                    Case Is > 1
                        attiva.att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select

            Case 9
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' The subtraction grid is also 6 × 5, so 30 cells are hidden.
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

                                t2_t(3).Text = "524 - 393 = 131"


                                Dim tex, tex2 As Object
                                tex = "Completa il cartellino con la risposta."
                                p_cons3(tex, spieg_scrivi_etich_mezzo_t, 1)

                                ' "393" is expected in TableData(5), the first dotted answer
                                ' sentence, followed by " euro.". The last argument is False here
                                ' and True at step 10.
                                tex = "393"
                                tex2 = " euro."
                                att_scrivi_etich_mezzo_t(tex, TableData(5), tex2, 7, False)

                        End Select

                    Case Is > 1
                        ' Unlike the operation steps, later passes here repeat the full arguments
                        ' rather than zeros. The expected value therefore has to be edited in both
                        ' branches.
                        Dim tex, tex2 As Object
                        tex = "393"
                        tex2 = " euro."

                        att_scrivi_etich_mezzo_t(tex, TableData(5), tex2, 7, False)

                End Select

            Case 10
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim tex, tex2 As Object
                                tex = "Completa il cartellino con la seconda risposta."
                                p_cons3(tex, spieg_scrivi_etich_mezzo_t, 1)

                                ' "131", the missing amount, goes into TableData(6), the second
                                ' answer sentence. This call passes True where step 9 passed
                                ' False.
                                tex = "131"
                                tex2 = " euro."
                                att_scrivi_etich_mezzo_t(tex, TableData(6), tex2, 7, True)

                        End Select

                    Case Is > 1
                        Dim tex, tex2 As Object

                        tex = "131"
                        tex2 = " euro."
                        att_scrivi_etich_mezzo_t(tex, TableData(6), tex2, 7, True)

                End Select

            Case 11
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim tex As Object
                                ' The last step, as set by eserc(1) = 11. It shows the closing
                                ' message and asks for no input.
                                tex = "Il problema  è finito, puoi procedere."
                                p_cons1(tex)


                                att_niente()

                        End Select

                    Case Is > 1
                        att_niente()

                End Select

        End Select


    End Sub

    ''' <summary>
    ''' Problem 36: 276 pupils, of whom 5/12 are boys. The chain is 276 : 12 = 23, then 23 x 5 = 115
    ''' boys, then 276 - 115 = 161 girls. The steps follow esercizio01, but there are only ten,
    ''' because the problem has one answer sentence; this matches eserc(2) = 10. The multiplication
    ''' and subtraction steps use att_operaz_virgola.
    ''' </summary>
    Private Sub esercizio02()

        Select Case CurrentExercise

            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim w, h, s, t, c, col, i1, i2 As Object
                                Dim t1, t2, t3, t4, t5, co, fo, te, fos As Object

                                p_cons8("Risolvi questo problema a tre operazioni. Premi 'Continua' per incominciare.", 90, 14, 12, 9, True, "", 3)
                                w = 560
                                h = 100
                                s = 0
                                t = 90
                                c = Color.Yellow
                                i1 = "probl_36"
                                i2 = "f.i.n.e.36"
                                p_rtb(h, w, s, t, c, i1, i2)


                                t1 = "Numero degli alunni =  "
                                t2 = "Frazione di maschi = "
                                t3 = "Costo di un'aula grande = "
                                t4 = "Costo di un'aula piccola = "
                                t5 = "Le femmine sono ........"
                                co = {Color.Black}
                                fo = {New Font("arial", 12 * FontScale, FontStyle.Bold)}


                                ' There are only five rows: four 300-wide data lines and one
                                ' 550-wide answer sentence at 540. No row is placed at 570.
                                w = {300, 300, 300, 300, 550}
                                h = {28}
                                s = {1, 1, 1, 1, 1}
                                t = {250, 280, 310, 340, 540}
                                col = {Color.Yellow}
                                te = {t1, t2, t3, t4, t5}
                                p_t(h, w, te, s, t, col, co, fo)

                                ' Only entries 1 and 2 are filled at step 2, so the two room-cost
                                ' entries are hidden.
                                TableData(3).Visible = False
                                TableData(4).Visible = False

                                w = {250}
                                h = {30}
                                s = {1, 1, 1}
                                t = {419, 454, 489}
                                col = {Color.White}
                                te = {"", "", ""}
                                fos = 14
                                p_t2_7(w, h, s, t, col, te, fos)

                                w = {100}
                                h = {20}
                                s = {1, 1, 1}
                                t = {230, 400, 520}
                                c = {Color.LightCyan}
                                te = {"Dati", "Operazioni", "Risposte"}
                                fos = 10
                                p_l2_7(h, w, s, t, te, fos, c)


                                att_niente()

                        End Select

                    Case Is > 1
                        att_niente()

                End Select


            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim tex, t2, t3 As Object

                                tex = "Completa la sezione dati scrivendo il numero relativo a quel dato."
                                p_cons3(tex, spieg_scrivi, 2)


                                t2 = {1, 2}

                                ' "276" pairs with entry 1 and "5/12" with entry 2.
                                t3 = ({"276", "5/12"})
                                attiva_scrivi.att_scrivi_tab_t_3(t3, t2, TableData, True)

                        End Select

                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)

                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim tex, l As Object

                                tex = "Scrivi nel cartellino bianco la prima operazione senza risultato e poi premi 'Invio'."
                                p_cons1(tex)

                                l = {"276:12", "276:12="}
                                attiva_scrivi.att_scrivi_etich_mult_t2_3(l, 1, True)

                        End Select

                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)

                End Select


            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim tex As Object

                                tex = "Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco)."
                                p_cons3(tex, spieg_operaz, 1)


                                Dim ess, x, y, eta, ris, rest As Object

                                ' The divisor has two digits, so the row-2 entries take columns 2
                                ' to 8. eta, ris and rest each carry two values, where the
                                ' single-digit divisor in esercizio01 had one.
                                ess = {"2", "7", "6", ":", "1", "2", "="}
                                y = {2, 2, 2, 2, 2, 2, 2}
                                x = {2, 3, 4, 5, 6, 7, 8}
                                eta = {2, 3}
                                ris = {4, 6}
                                rest = {2, 2}

                                Dim start As Object

                                Dim xl As Object
                                Dim yl As Object
                                Dim lato_quad As Object

                                start = 0
                                lato_quad = 18
                                xl = 11
                                ' The grid is 11 × 7 = 77 cells, one row more than in esercizio01.
                                ' Step 5 hides exactly 77 cells.
                                yl = 7

                                p_operaz(230, 320, 30, 30, xl, yl, ess, x, y, eta, ris, rest, lato_quad, start)

                                'Risultato

                                Dim vraA As Object
                                Dim campi2 As Object
                                Dim ment2 As Object
                                Dim tex2 As Object


                                tex2 = "Scrivi il risultato"
                                ' The quotient digits 2 and 3 go in columns 9 and 10 of row 2. 24
                                ' (2 × 12) sits under 27 in columns 2 and 3 of row 3. The
                                ' remainder 3 and the brought-down 6 make 36 on row 4. 36 (3 × 12)
                                ' is on row 5, and the remainder 0 is in column 4 of row 6. The
                                ' two "-" entries are in column 2 of row 4 and column 3 of row 6.
                                ess = {"2", "4", "2", "3", "-", "6", "3", "6", "3", "0", "-"}
                                x = {9, 3, 2, 3, 2, 4, 10, 4, 3, 4, 3}
                                y = {2, 3, 3, 4, 4, 4, 2, 5, 5, 6, 6}

                                ' vraA carries two values here, while esercizio01 passed a
                                ' one-element zero array.
                                vraA = {3, 9}
                                campi2 = {tex2}
                                ment2 = New Integer(0) {}

                                attiva.att_operaz_2(ess, x, y, vraA, campi2, ment2, xl, yl, start)

                        End Select

                    Case Is > 1
                        attiva.att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                ' 77 is 11 × 7, the cell count of the division grid from step 4.
                                For LoopIndex = 1 To 77
                                    op_t(LoopIndex).visible = False
                                Next


                                For LoopIndex = 1 To 10
                                    LineLabels(LoopIndex).tag = ""
                                Next

                                For LoopIndex = 1 To 10
                                    LineLabels(LoopIndex).visible = False
                                Next
                                MainForm.curs.Visible = False



                                t2_t(1).Text = "276 : 12 = 23"


                                Dim tex As Object
                                tex = "Scrivi nel secondo cartellino bianco la seconda operazione senza il risultato e poi premi 'Invio'."
                                p_cons3(tex, "", 3)


                                ' Both factor orders are listed, each with and without "=".
                                Dim l = {"23x5", "23x5=", "5x23", "5x23="}
                                attiva_scrivi.att_scrivi_etich_mult_t2_3(l, 2, True)

                        End Select

                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)

                End Select

            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim tex As Object

                                tex = "Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco)."
                                p_cons3(tex, spieg_operaz, 1)

                                Dim ess, x, y, eta, ris, rest As Object

                                ' 23 is on row 2 in columns 3 and 4, with "x" in column 5. The
                                ' multiplier 5 is under the units in column 4.
                                ess = {"2", "3", "x", "5", "="}
                                x = {3, 4, 5, 4, 5}
                                y = {2, 2, 2, 3, 3}
                                eta = {2}
                                ris = {4}
                                rest = {3}

                                Dim start As Object

                                Dim xl As Object
                                Dim yl As Object
                                Dim lato_quad As Object

                                start = 1
                                ' lato_quad is 14 here, against 18 in every other grid of this
                                ' module. The grid is still 6 × 5, so step 7 hides 30 cells.
                                lato_quad = 14
                                xl = 6
                                yl = 5

                                p_operaz(310, 340, 30, 30, xl, yl, ess, x, y, eta, ris, rest, lato_quad, start)

                                'Risultato

                                Dim vraA As Object
                                Dim campi2 As Object
                                Dim ment2 As Object
                                Dim tex2 As Object


                                tex2 = "Scrivi il risultato"
                                ' The digits are units first: 5, 1 and 1 in columns 4, 3 and 2
                                ' give 115, which is 23 × 5.
                                ess = {"5", "1", "1"}
                                x = {4, 3, 2}
                                y = {4, 4, 4}

                                vraA = New Integer(0) {}
                                campi2 = {tex2}
                                ment2 = New Integer(0) {}

                                ' att_operaz_virgola takes the same nine arguments in the same
                                ' order as att_operaz_2. The zero call on later passes follows the
                                ' same pattern.
                                attiva.att_operaz_virgola(ess, x, y, vraA, campi2, ment2, xl, yl, start)

                        End Select

                    Case Is > 1
                        attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select

            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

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

                                t2_t(2).Text = "23 x 5 = 115"


                                Dim tex As Object
                                tex = "Scrivi nel terzo cartellino bianco la terza operazione senza il risultato e poi premi 'Invio'."
                                p_cons3(tex, "", 3)


                                Dim l = {"276-115", "276-115="}
                                attiva_scrivi.att_scrivi_etich_mult_t2_3(l, 3, True)

                        End Select

                    Case Is > 1
                        attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)

                End Select

            Case 8
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim tex As Object

                                tex = "Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco)."
                                p_cons3(tex, spieg_operaz, 1)


                                Dim ess, x, y, eta, ris, rest As Object

                                ' 276 and 115 are on rows 2 and 3, both in columns 2 to 4. The "-"
                                ' and the "=" are in column 5.
                                ess = {"2", "7", "6", "-", "1", "1", "5", "="}
                                x = {2, 3, 4, 5, 2, 3, 4, 5}
                                y = {2, 2, 2, 2, 3, 3, 3, 3}
                                eta = {2}
                                ris = {4}
                                rest = {4}

                                Dim start As Object

                                Dim xl As Object
                                Dim yl As Object
                                Dim lato_quad As Object

                                start = 1
                                lato_quad = 18
                                xl = 6
                                yl = 5

                                p_operaz(300, 380, 30, 30, xl, yl, ess, x, y, eta, ris, rest, lato_quad, start)

                                'Risultato

                                Dim vraA As Object
                                Dim campi2 As Object
                                Dim ment2 As Object
                                Dim tex2 As Object


                                tex2 = "Scrivi il risultato"
                                ' 1, 6 and 1 in columns 4, 3 and 2 give 161, which is 276 - 115.
                                ess = {"1", "6", "1"}
                                x = {4, 3, 2}
                                y = {4, 4, 4}

                                vraA = New Integer(0) {}
                                campi2 = {tex2}
                                ment2 = New Integer(0) {}

                                attiva.att_operaz_virgola(ess, x, y, vraA, campi2, ment2, xl, yl, start)

                        End Select

                    Case Is > 1
                        attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select

            Case 9
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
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

                                t2_t(3).Text = "276 - 115 = 161"

                                Dim tex, tex2 As Object
                                tex = "Completa il cartellino con la risposta."
                                p_cons3(tex, spieg_scrivi_etich_mezzo_t, 1)


                                ' The only answer in this problem. The text after "161" is just
                                ' ".", because the sentence has no unit.
                                tex = "161"
                                tex2 = "."
                                att_scrivi_etich_mezzo_t(tex, TableData(5), tex2, 7, False)

                        End Select

                    Case Is > 1
                        ' These values must match the ones in the first-pass branch above.
                        Dim tex, tex2 As Object
                        tex = "161"
                        tex2 = "."
                        att_scrivi_etich_mezzo_t(tex, TableData(5), tex2, 7, False)

                End Select

            Case 10
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Dim tex As Object

                                ' The last step, as set by eserc(2) = 10.
                                tex = "Il problema  è finito, puoi procedere."
                                p_cons1(tex)


                                att_niente()

                        End Select

                    Case Is > 1
                        att_niente()

                End Select

        End Select


    End Sub

    ''' <summary>
    ''' There are no steps here, and prep_int gives this problem a step count of 0. ritorno calls
    ''' this method when esercx is 3.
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

    Public Sub inizio()

        ' Case si compares against a local that holds True, so that branch acts as Case True.
        ' Visible is Boolean, so exactly one branch runs.
        Dim si = True

        Select Case MainForm.ResultPanel.Visible

            Case False
                p_schermo()

            Case si

                ' When the result panel is showing, the counter is reset, scarica_tutto runs, and
                ' then the current step is called again through ritorno, in that order.
                n_intervento = 0

                scarica_tutto()

                ritorno()

        End Select
    End Sub


    ''' <summary>
    ''' Sets the starting position and step counts, then calls ScreenPreparer.prep_intervento, which
    ''' runs after every value below is set.
    ''' </summary>
    Public Sub prep_int()

        ' Each count equals the highest step Case in its problem: 11 for esercizio01 and 10 for
        ' esercizio02.
        eserc(1) = 11
        eserc(2) = 10

        ' Problems 3 to 12 get a count of 0, which matches their empty bodies.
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


        ' ult_eserc = 2 marks problem 2 as the last. The position starts at problem 1, step 1,
        ' sub-step 1, and NumberCount starts at 0.
        ult_eserc = 2
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0

        ScreenPreparer.prep_intervento()

    End Sub

    ''' <summary>
    ''' A public entry point to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()

        ritorno()

    End Sub

    Private Sub ritorno()
        ' Shows how many problems come after the current one: 2 - 1 = 1 during esercizio01 and 2 -
        ' 2 = 0 during esercizio02.
        MainForm.conta_es.text = ult_eserc - esercx
        ' If esercx is outside 1 to 12, no Case matches and nothing is built.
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
