''' <summary>
''' Runs two scripted three-operation word problems, one step at a time. ritorno picks a problem sub
''' from esercx. Each problem sub branches on CurrentExercise for the step and on sotto_es for the
''' sub-step. At sub-step 1 a step calls memorizza, and only when it returns "inizio" does the step
''' show its instructions and hand the expected answers to an att_ routine. At later sub-steps the
''' step calls that same routine again, mostly with no arguments. prep_int sets the step counts in
''' eserc and resets the counters that ritorno and the problem subs read.
''' </summary>
Module ExerciseRunner17
    ''' <summary>
    ''' Computer problem: revenue of 1260 euro per computer, with the spending at 9/12 of it. The
    ''' steps go through data entry, then 1260:12 = 105, then 105x9 = 945 spent, then 1260-945 = 315
    ''' earned, then the two answers, then a closing message.
    ''' </summary>
    Private Sub esercizio01()
        ' CurrentExercise selects the step. Its Cases 1 to 11 match eserc(1) = 11 in prep_int, so
        ' adding or removing a step means changing that count too.
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Each step opens with this call, passing True as the twelfth argument and
                        ' leaving the first eleven out. The setup below runs only when the result
                        ' is "inizio", so any other result skips it.
                        Dim x = memorizza(, , , , , , , , , , , True)
                        If x = "inizio" Then
                            Dim a1 = "Risolvi questo problema a tre operazioni. Premi 'Continua' per incominciare."
                            Dim a9 = ""
                            p_cons8(a1, 90, 14, 12, 9, True, a9, 3)

                            Dim a1a = 560 : Dim a2a = 120
                            Dim a6 = 0 : Dim a7 = 90
                            Dim a8 = Color.Yellow
                            ' Both strings carry 37 here and 38 in esercizio02, so each problem
                            ' hands p_rtb its own pair.
                            Dim a16 = "probl_37"
                            Dim a17 = "f.i.n.e.37"
                            p_rtb(a2a, a1a, a6, a7, a8, a16, a17)

                            Dim ay1 = "Ricavo di un computer =  "
                            Dim ay2 = "Frazione di ricavo che rappresenta la spesa = "
                            Dim ay3 = "Pagine che compomgono l'album = "
                            Dim ay4 = "Figurine di Paolo = "
                            Dim ay5 = "La spesa per un computer è di ....... euro."
                            Dim ay6 = "Il guadagno per ogni computer è di ....... euro."
                            Dim tn3 = {Color.Black}
                            Dim t4 = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                            ' The six strings in t10 line up by position with t2, t3 and t5, so
                            ' those three arrays keep six items each. t1, t11, tn3 and t4 hold a
                            ' single item.
                            Dim t2 = {450, 450, 450, 450, 550, 550} : Dim t1 = {28}
                            Dim t3 = {1, 1, 1, 1, 1, 1}
                            ' t5 steps by 30 across the four data lines, then jumps to 540 and 570
                            ' for the two answer lines ay5 and ay6.
                            Dim t5 = {250, 280, 310, 340, 540, 570}
                            Dim t11 = {Color.Yellow}
                            Dim t10 = {ay1, ay2, ay3, ay4, ay5, ay6}
                            p_t(t1, t2, t10, t3, t5, t11, tn3, t4)
                            ' TableData(3) and TableData(4) are hidden right after p_t runs. Later
                            ' steps fill TableData(5) and TableData(6) with the answers that
                            ' complete ay5 and ay6.
                            TableData(3).Visible = False : TableData(4).Visible = False

                            t2 = {250} : t1 = {30} : t3 = {1, 1, 1}
                            ' Three empty entries, one per operation. Steps 5, 7 and 9 write the
                            ' finished operations into t2_t(1), t2_t(2) and t2_t(3). t13 is
                            ' declared here and set to 10 for the headings below.
                            t5 = {419, 454, 489} : t11 = {Color.White} : t10 = {"", "", ""} : Dim t13 As Integer = 14
                            p_t2_7(t2, t1, t3, t5, t11, t10, t13)

                            t2 = {100} : t1 = {20} : t3 = {1, 1, 1}
                            ' Headings at 230, 400 and 520 for the three columns: data,
                            ' operations, answers.
                            t5 = {230, 400, 520} : Dim t6 = {Color.LightCyan} : t10 = {"Dati", "Operazioni", "Risposte"} : t13 = 10
                            p_l2_7(t1, t2, t3, t5, t10, t13, t6)
                            ' Step 1 takes no input, so att_niente is called at setup and again on
                            ' every later sub-step.
                            att_niente()
                        End If
                    ' For sotto_es above 1 the setup is skipped and only att_niente runs.
                    Case > 1
                        att_niente()
                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        Dim x = memorizza(, , , , , , , , , , , True)
                        If x = "inizio" Then
                            Dim a11 = "Completa la sezione dati scrivendo il numero relativo a quel dato."
                            p_cons3(a11, spieg_scrivi, 2)
                            Dim y = {1, 2}
                            ' The two expected data from the text: revenue 1260 euro and the
                            ' fraction 9/12. y pairs them with 1 and 2, the positions of ay1 and
                            ' ay2 in the data list.
                            Dim z = {"1260€", "9/12"}
                            att_scrivi_tab_t_3(z, y, TableData, True)
                        End If
                    Case > 1
                        att_scrivi_tab_t_3()
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        Dim x = memorizza(, , , , , , , , , , , True)
                        If x = "inizio" Then
                            Dim a11 = "Scrivi nel cartellino bianco la prima operazione senza risultato e poi premi 'Invio'(calcola prima le figurine del primo album)."
                            p_cons1(a11)
                            ' Both spellings are listed, so the first operation matches with or
                            ' without a trailing "=". The 1 passed next selects the first of the
                            ' three labels.
                            Dim y = {"1260:12", "1260:12="}
                            att_scrivi_etich_mult_t2_3(y, 1, True)
                        End If
                    Case > 1
                        ' Later sub-steps pass no arguments; the expected spellings are handed
                        ' over only in the sub-step 1 call.
                        att_scrivi_etich_mult_t2_3()
                End Select

            Case 4
                Select Case sotto_es
                    Case 1
                        Dim x = memorizza(, , , , , , , , , , , True)
                        If x = "inizio" Then
                            Dim v1 = "Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco)."
                            Dim v2 = spieg_operaz
                            p_cons3(v1, v2, 1)
                            ' The division is laid out as eight characters, each placed by the
                            ' z2/z3 pair at the same index. All z3 are 2 and z2 runs 2 to 9, so
                            ' "1260:12=" sits on one line.
                            Dim z = {"1", "2", "6", "0", ":", "1", "2", "="}
                            Dim z2 = {2, 3, 4, 5, 6, 7, 8, 9}
                            Dim z3 = {2, 2, 2, 2, 2, 2, 2, 2}
                            Dim z4 = {2, 4, 4}
                            Dim z5 = {4, 6, 8}
                            Dim z6 = {2, 1, 2}
                            Dim z7 = 0
                            Dim z0
                            Dim z09
                            Dim z12 = 14
                            ' z0 and z09 are passed to both p_operaz and att_operaz_2 below, so
                            ' the two calls share the same values. The later multiplication uses 6
                            ' and 5, and the subtraction uses 7 and 5.
                            z0 = 13 : z09 = 9
                            p_operaz(250, 310, 25, 25, z0, z09, z, z2, z3, z4, z5, z6, z12, z7)

                            Dim w1 = "Scrivi il risultato"
                            ' Expected cells of the long division 1260:12. The cells with z3 = 2
                            ' sit at z2 10, 11 and 12 and hold "1", "0", "5", the quotient 105.
                            ' The rest are the partial values and "-" marks beneath the dividend.
                            z = {"1", "2", "1", "-", "-", "6", "0", "0", "6", "0", "5", "0", "6", "0", "-"}
                            z2 = {10, 3, 2, 3, 2, 4, 11, 4, 4, 5, 12, 5, 4, 5, 4}
                            z3 = {2, 3, 3, 4, 4, 4, 2, 5, 6, 6, 2, 7, 7, 8, 8}
                            Dim y1 = {3, 8, 13}
                            Dim y2() = {w1}
                            Dim y7(0) As Integer
                            att_operaz_2(z, z2, z3, y1, y2, y7, z0, z09, z7)
                        End If
                    Case > 1
                        ' Later sub-steps call the routine with no arguments; the expected cells
                        ' are handed over only in the sub-step 1 call above.
                        att_operaz_2()
                End Select


            Case 5
                Select Case sotto_es
                    Case 1
                        Dim x = memorizza(, , , , , , , , , , , True)
                        If x = "inizio" Then
                            ' Loop Until tests after the body, so each of these loops runs at
                            ' least once. This one hides op_t(1) through op_t(117), which is 30 +
                            ' 87, before the next operation is asked for.
                            LoopIndex = 1
                            Do
                                op_t(LoopIndex).visible = False
                                LoopIndex = LoopIndex + 1
                            Loop Until LoopIndex > 30 + 87
                            LoopIndex = 1
                            Do
                                ' The first ten LineLabels get an empty Tag here and are hidden by
                                ' the next loop, both over indices 1 to 10.
                                LineLabels(LoopIndex).tag = ""
                                LoopIndex = LoopIndex + 1
                            Loop Until LoopIndex > 5 + 5
                            LoopIndex = 1
                            Do
                                LineLabels(LoopIndex).visible = False : LoopIndex = LoopIndex + 1
                            Loop Until LoopIndex > 5 + 5
                            MainForm.curs.Visible = False
                            ' Writes the finished first operation, with the quotient 105 from step
                            ' 4, into the first label; the second operation builds on 105.
                            t2_t(1).Text = "1260 : 12 = 105"
                            Dim y1 = "Scrivi nel secondo cartellino bianco la seconda operazione senza il risultato e poi premi 'Invio'."
                            Dim y2 = ""
                            p_cons3(y1, y2, 3)
                            ' Four spellings: both factor orders, each with and without "=". The 2
                            ' selects the second label.
                            Dim x2() = {"105x9", "105x9=", "9x105", "9x105="}
                            att_scrivi_etich_mult_t2_3(x2, 2, True)
                        End If
                    Case > 1
                        att_scrivi_etich_mult_t2_3()
                End Select


            Case 6
                Select Case sotto_es
                    Case 1
                        Dim x = memorizza(, , , , , , , , , , , True)
                        If x = "inizio" Then
                            Dim v1 = "Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco)."
                            Dim v2 = spieg_operaz
                            p_cons3(v1, v2, 1)
                            ' "105x9=" is split across two lines. The digits 1, 0, 5 and the x sit
                            ' on z3 = 2, and 9 and = sit on z3 = 3 at z2 4 and 5.
                            Dim z = {"1", "0", "5", "x", "9", "="}
                            Dim z2 = {2, 3, 4, 5, 4, 5}
                            Dim z3 = {2, 2, 2, 2, 3, 3}
                            Dim z4 = {2}
                            Dim z5 = {4}
                            Dim z6 = {4}
                            Dim z7 = 1
                            Dim z0, z09
                            Dim z12 = 18
                            z0 = 6 : z09 = 5
                            p_operaz(270, 370, 30, 30, z0, z09, z, z2, z3, z4, z5, z6, z12, z7)

                            Dim w1 = "Scrivi il risultato"
                            ' The product digits are listed from the highest z2 down. Read at z2
                            ' 2, 3, 4 they are 9, 4, 5, so 105 x 9 = 945.
                            z = {"5", "4", "9"}
                            z2 = {4, 3, 2}
                            z3 = {4, 4, 4}
                            Dim y1(0) As Integer
                            Dim y2() = {w1}
                            Dim y7(0) As Integer
                            att_operaz_2(z, z2, z3, y1, y2, y7, z0, z09, z7)

                        End If
                    Case > 1
                        att_operaz_2()
                End Select

            Case 7
                Select Case sotto_es
                    Case 1
                        Dim x = memorizza(, , , , , , , , , , , True)
                        If x = "inizio" Then
                            LoopIndex = 1
                            Do
                                op_t(LoopIndex).visible = False
                                ' Only op_t(1) to op_t(30) are hidden here, against 117 after the
                                ' division and 35 after the subtraction.
                                LoopIndex = LoopIndex + 1
                            Loop Until LoopIndex > 30
                            LoopIndex = 1
                            Do
                                LineLabels(LoopIndex).tag = ""
                                LoopIndex = LoopIndex + 1
                            Loop Until LoopIndex > 5 + 5
                            LoopIndex = 1
                            Do
                                LineLabels(LoopIndex).visible = False : LoopIndex = LoopIndex + 1
                            Loop Until LoopIndex > 5 + 5
                            MainForm.curs.Visible = False
                            ' The second label gets the finished multiplication; its 945 is the
                            ' subtrahend asked for next.
                            t2_t(2).Text = "105 x 9 = 945"
                            Dim y1 = "Scrivi nel terzo cartellino bianco la terza operazione senza il risultato e poi premi 'Invio'."
                            Dim y2 = ""
                            p_cons3(y1, y2, 3)
                            ' Only the order 1260-945 is listed, with and without "=", since
                            ' swapping the terms of a subtraction changes the result.
                            Dim x2() = {"1260-945", "1260-945="}
                            att_scrivi_etich_mult_t2_3(x2, 3, True)
                        End If
                    Case > 1
                        att_scrivi_etich_mult_t2_3()
                End Select

            Case 8
                Select Case sotto_es
                    Case 1
                        Dim x = memorizza(, , , , , , , , , , , True)
                        If x = "inizio" Then
                            Dim v1 = "Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco)."
                            Dim v2 = spieg_operaz
                            p_cons3(v1, v2, 1)
                            ' The minuend 1260 sits on z3 = 2 at z2 2 to 5, and the subtrahend 945
                            ' on z3 = 3 at z2 3 to 5, so units align. The "-" and "=" signs are at
                            ' z2 6.
                            Dim z = {"1", "2", "6", "0", "-", "9", "4", "5", "="}
                            Dim z2 = {2, 3, 4, 5, 6, 3, 4, 5, 6}
                            Dim z3 = {2, 2, 2, 2, 2, 3, 3, 3, 3}
                            Dim z4 = {2}
                            Dim z5 = {4}
                            Dim z6 = {5}
                            Dim z7 = 1
                            Dim z0, z09
                            Dim z12 = 18
                            z0 = 7 : z09 = 5
                            p_operaz(260, 380, 30, 30, z0, z09, z, z2, z3, z4, z5, z6, z12, z7)

                            Dim w1 = "Scrivi il risultato"
                            ' Read by rising z2 (3, 4, 5), the digits are 3, 1, 5, so 1260 - 945 =
                            ' 315.
                            z = {"5", "1", "3"}
                            z2 = {5, 4, 3}
                            z3 = {4, 4, 4}
                            Dim y1(0) As Integer
                            Dim y2() = {w1}
                            Dim y7(0) As Integer
                            att_operaz_2(z, z2, z3, y1, y2, y7, z0, z09, z7)

                        End If
                    Case > 1
                        att_operaz_2()
                End Select

            Case 9
                Select Case sotto_es
                    Case 1
                        Dim x = memorizza(, , , , , , , , , , , True)
                        If x = "inizio" Then
                            LoopIndex = 1
                            Do
                                op_t(LoopIndex).visible = False
                                LoopIndex = LoopIndex + 1
                            Loop Until LoopIndex > 30 + 5
                            LoopIndex = 1
                            Do
                                LineLabels(LoopIndex).tag = ""
                                LoopIndex = LoopIndex + 1
                            Loop Until LoopIndex > 5 + 5
                            LoopIndex = 1
                            Do
                                LineLabels(LoopIndex).visible = False : LoopIndex = LoopIndex + 1
                            Loop Until LoopIndex > 5 + 5
                            MainForm.curs.Visible = False
                            ' The third label gets the finished subtraction, completing the three
                            ' operations.
                            t2_t(3).Text = "1260 - 945 = 315"
                            Dim y1 = "Completa il cartellino con la risposta."
                            Dim y2 = spieg_scrivi_etich_mezzo_t
                            p_cons3(y1, y2, 1)
                            ' 945 is the spending per computer, the first answer. x3 is the text
                            ' after the number. The 7 is passed unchanged in both branches below.
                            Dim x1 = "945"
                            Dim x3 = " euro."
                            att_scrivi_etich_mezzo_t(x1, TableData(5), x3, 7)

                        End If
                    Case > 1
                        ' Unlike most steps, later sub-steps pass the full arguments again, so
                        ' these values must match the sub-step 1 call.
                        Dim x1 = "945"
                        Dim x3 = " euro."
                        att_scrivi_etich_mezzo_t(x1, TableData(5), x3, 7)
                End Select

            Case 10
                Select Case sotto_es
                    Case 1
                        Dim x = memorizza(, , , , , , , , , , , True)
                        If x = "inizio" Then
                            Dim y1 = "Completa il cartellino con la seconda risposta."
                            Dim y2 = spieg_scrivi_etich_mezzo_t
                            p_cons3(y1, y2, 1)
                            Dim x1 = "315"
                            Dim x3 = " euro."
                            ' Same call as step 9, but for TableData(6) with the profit 315 and an
                            ' extra True argument; the sub-step above 1 branch repeats it exactly.
                            att_scrivi_etich_mezzo_t(x1, TableData(6), x3, 7, True)
                        End If

                    Case > 1
                        Dim x1 = "315"
                        Dim x3 = " euro."
                        att_scrivi_etich_mezzo_t(x1, TableData(6), x3, 7, True)

                End Select


            Case 11
                Select Case sotto_es
                    Case 1
                        Dim x = memorizza(, , , , , , , , , , , True)
                        If x = "inizio" Then
                            ' Last step of this problem, as set by eserc(1) = 11: it shows the
                            ' closing message and then runs att_niente.
                            Dim a1 = "Il problema  è finito, puoi procedere."
                            p_cons1(a1)
                            att_niente()
                        End If
                    Case > 1
                        att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Television problem: revenue of 868 euro, with the spending at 6/7 of it. The operations are
    ''' 868:7 = 124, then 124x6 = 744, then 868-744 = 124 earned per television. There is only one
    ''' answer, so the problem ends at step 10, matching eserc(2) = 10.
    ''' </summary>
    Private Sub esercizio02()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim x = memorizza(, , , , , , , , , , , True)
                        If x = "inizio" Then
                            Dim a1 = "Risolvi questo problema a tre operazioni. Premi 'Continua' per incominciare."
                            Dim a9 = ""
                            p_cons8(a1, 90, 14, 12, 9, True, a9, 3)
                            Dim a1a = 560 : Dim a2a = 100
                            Dim a6 = 0 : Dim a7 = 90
                            Dim a8 = Color.Yellow
                            Dim a16 = "probl_38"
                            Dim a17 = "f.i.n.e.38"
                            p_rtb(a2a, a1a, a6, a7, a8, a16, a17)
                            Dim ay1 = "Ricavo di un televisore =  "
                            Dim ay2 = "Frazione del ricavo che rappresenta la spesa = "
                            Dim ay3 = "Costo di un'aula grande = "
                            Dim ay4 = "Costo di un'aula piccola = "
                            Dim ay5 = "Per ogni televisore guadagna ....... euro"
                            Dim tn3 = {Color.Black}
                            Dim t4 = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                            ' Five entries here, so t2, t3 and t5 hold five items. The third and
                            ' fourth entries are hidden right after p_t, and ay5 is the only
                            ' answer line.
                            Dim t2 = {450, 450, 300, 300, 550} : Dim t1 = {28}
                            Dim t3 = {1, 1, 1, 1, 1}
                            Dim t5 = {250, 280, 310, 340, 540}
                            Dim t11 = {Color.Yellow}
                            Dim t10 = {ay1, ay2, ay3, ay4, ay5}
                            p_t(t1, t2, t10, t3, t5, t11, tn3, t4)
                            TableData(3).Visible = False : TableData(4).Visible = False
                            t2 = {250} : t1 = {30} : t3 = {1, 1, 1}
                            t5 = {419, 454, 489} : t11 = {Color.White} : t10 = {"", "", ""} : Dim t13 As Integer = 14
                            p_t2_7(t2, t1, t3, t5, t11, t10, t13)
                            t2 = {100} : t1 = {20} : t3 = {1, 1, 1}
                            t5 = {230, 400, 520} : Dim t6 = {Color.LightCyan} : t10 = {"Dati", "Operazioni", "Risposte"} : t13 = 10
                            p_l2_7(t1, t2, t3, t5, t10, t13, t6)
                            att_niente()
                        End If
                    Case > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim x = memorizza(, , , , , , , , , , , True)
                        If x = "inizio" Then
                            Dim a11 = "Completa la sezione dati scrivendo il numero relativo a quel dato."
                            p_cons3(a11, spieg_scrivi, 2)
                            Dim z2 = {1, 2}
                            ' The expected data are 868 euro and 6/7, paired with positions 1 and
                            ' 2.
                            Dim z1 = {"868€", "6/7"}
                            att_scrivi_tab_t_3(z1, z2, TableData, True)
                        End If
                    Case > 1
                        att_scrivi_tab_t_3()
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Dim x = memorizza(, , , , , , , , , , , True)
                        If x = "inizio" Then
                            Dim a11 = "Scrivi nel cartellino bianco la prima operazione senza risultato e poi premi 'Invio'."
                            p_cons1(a11)
                            Dim y = {"868:7", "868:7="}
                            att_scrivi_etich_mult_t2_3(y, 1, True)
                        End If
                    Case > 1
                        att_scrivi_etich_mult_t2_3()
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Dim x = memorizza(, , , , , , , , , , , True)
                        If x = "inizio" Then
                            Dim v1 = "Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco)."
                            Dim v2 = spieg_operaz
                            p_cons3(v1, v2, 1)
                            ' "868:7=" is placed on one line at z2 2 to 7.
                            Dim z = {"8", "6", "8", ":", "7", "="}
                            Dim z2 = {2, 3, 4, 5, 6, 7}
                            Dim z3 = {2, 2, 2, 2, 2, 2, 2}
                            Dim z4 = {2}
                            Dim z5 = {4}
                            Dim z6 = {2}
                            Dim z7 = 0
                            Dim z0
                            Dim z09
                            Dim z12 = 18
                            z0 = 11 : z09 = 6
                            p_operaz(230, 320, 30, 30, z0, z09, z, z2, z3, z4, z5, z6, z12, z7)

                            Dim w1 = "Scrivi il risultato"
                            ' The quotient digits sit on z3 = 2 at z2 8, 9, 10 and read 1, 2, 4,
                            ' so 124. Below the dividend, 16 and 28 are the partial dividends
                            ' after bringing down 6 and 8, and 0 is the final remainder.
                            z = {"1", "1", "6", "2", "2", "8", "4", "0"}
                            z2 = {8, 2, 3, 9, 3, 4, 10, 4}
                            z3 = {2, 3, 3, 2, 4, 4, 2, 5}
                            Dim y1(0) As Integer
                            Dim y2() = {w1}
                            Dim y7(0) As Integer
                            att_operaz_2(z, z2, z3, y1, y2, y7, z0, z09, z7)
                        End If
                    Case > 1
                        att_operaz_2()
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        Dim x = memorizza(, , , , , , , , , , , True)
                        If x = "inizio" Then
                            LoopIndex = 1
                            Do
                                ' Hides op_t(1) through op_t(66), which is 30 + 36, after the
                                ' division.
                                op_t(LoopIndex).visible = False
                                LoopIndex = LoopIndex + 1
                            Loop Until LoopIndex > 30 + 36
                            LoopIndex = 1
                            Do
                                LineLabels(LoopIndex).tag = ""
                                LoopIndex = LoopIndex + 1
                            Loop Until LoopIndex > 5 + 5
                            LoopIndex = 1
                            Do
                                LineLabels(LoopIndex).visible = False : LoopIndex = LoopIndex + 1
                            Loop Until LoopIndex > 5 + 5
                            MainForm.curs.Visible = False
                            ' The first label gets the division with its quotient 124, used by the
                            ' multiplication next.
                            t2_t(1).Text = "868 : 7 = 124"
                            Dim y1 = "Scrivi nel secondo cartellino bianco la seconda operazione senza il risultato e poi premi 'Invio'."
                            Dim y2 = ""
                            p_cons3(y1, y2, 3)
                            ' Both factor orders, each with and without "=".
                            Dim x2() = {"124x6", "124x6=", "6x124", "6x124="}
                            att_scrivi_etich_mult_t2_3(x2, 2, True)
                        End If
                    Case > 1
                        att_scrivi_etich_mult_t2_3()
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        Dim x = memorizza(, , , , , , , , , , , True)
                        If x = "inizio" Then
                            Dim v1 = "Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco)."
                            Dim v2 = spieg_operaz
                            p_cons3(v1, v2, 1)
                            Dim z = {"1", "2", "4", "x", "6", "="}
                            Dim z2 = {2, 3, 4, 5, 4, 5}
                            Dim z3 = {2, 2, 2, 2, 3, 3}
                            Dim z4 = {2}
                            Dim z5 = {4}
                            Dim z6 = {4}
                            Dim z7 = 1
                            Dim z0, z09
                            Dim z12 = 14
                            z0 = 6 : z09 = 5
                            p_operaz(310, 340, 30, 30, z0, z09, z, z2, z3, z4, z5, z6, z12, z7)

                            Dim w1 = "Scrivi il risultato"
                            ' Read at z2 2, 3, 4, the digits are 7, 4, 4, so 124 x 6 = 744. This
                            ' problem checks with att_operaz_virgola, and the sub-step above 1
                            ' branch calls the same routine.
                            z = {"4", "4", "7"}
                            z2 = {4, 3, 2}
                            z3 = {4, 4, 4}
                            Dim y1(0) As Integer
                            Dim y2() = {w1}
                            Dim y7(0) As Integer
                            att_operaz_virgola(z, z2, z3, y1, y2, y7, z0, z09, z7)
                        End If
                    Case > 1
                        att_operaz_virgola()
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        Dim x = memorizza(, , , , , , , , , , , True)
                        If x = "inizio" Then
                            LoopIndex = 1
                            Do
                                op_t(LoopIndex).visible = False
                                LoopIndex = LoopIndex + 1
                            Loop Until LoopIndex > 30
                            LoopIndex = 1
                            Do
                                LineLabels(LoopIndex).tag = ""
                                LoopIndex = LoopIndex + 1
                            Loop Until LoopIndex > 5 + 5
                            LoopIndex = 1
                            Do
                                LineLabels(LoopIndex).visible = False : LoopIndex = LoopIndex + 1
                            Loop Until LoopIndex > 5 + 5
                            MainForm.curs.Visible = False
                            t2_t(2).Text = "124 x 6 = 744"
                            Dim y1 = "Scrivi nel terzo cartellino bianco la terza operazione senza il risultato e poi premi 'Invio'."
                            Dim y2 = ""
                            p_cons3(y1, y2, 3)
                            ' Only 868-744 is listed, with and without "=".
                            Dim x2() = {"868-744", "868-744="}
                            att_scrivi_etich_mult_t2_3(x2, 3, True)
                        End If
                    Case > 1
                        att_scrivi_etich_mult_t2_3()
                End Select
            Case 8
                Select Case sotto_es
                    Case 1
                        Dim x = memorizza(, , , , , , , , , , , True)
                        If x = "inizio" Then
                            Dim v1 = "Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco)."
                            Dim v2 = spieg_operaz
                            p_cons3(v1, v2, 1)
                            ' 868 sits on z3 = 2 and 744 on z3 = 3, both at z2 2 to 4, with "-"
                            ' and "=" at z2 5.
                            Dim z = {"8", "6", "8", "-", "7", "4", "4", "="}
                            Dim z2 = {2, 3, 4, 5, 2, 3, 4, 5}
                            Dim z3 = {2, 2, 2, 2, 3, 3, 3, 3}
                            Dim z4 = {2}
                            Dim z5 = {4}
                            Dim z6 = {4}
                            Dim z7 = 1
                            Dim z0, z09
                            Dim z12 = 18
                            z0 = 6 : z09 = 5
                            p_operaz(300, 380, 30, 30, z0, z09, z, z2, z3, z4, z5, z6, z12, z7)

                            Dim w1 = "Scrivi il risultato"
                            ' By rising z2 (2, 3, 4), the digits are 1, 2, 4, so 868 - 744 = 124.
                            z = {"4", "2", "1"}
                            z2 = {4, 3, 2}
                            z3 = {4, 4, 4}

                            Dim y1(0) As Integer
                            Dim y2() = {w1}
                            Dim y7(0) As Integer
                            att_operaz_virgola(z, z2, z3, y1, y2, y7, z0, z09, z7)
                        End If
                    Case > 1
                        att_operaz_virgola()
                End Select
            Case 9
                Select Case sotto_es
                    Case 1
                        Dim x = memorizza(, , , , , , , , , , , True)
                        If x = "inizio" Then
                            LoopIndex = 1
                            Do
                                op_t(LoopIndex).visible = False
                                LoopIndex = LoopIndex + 1
                            Loop Until LoopIndex > 30
                            LoopIndex = 1
                            Do
                                LineLabels(LoopIndex).tag = ""
                                LoopIndex = LoopIndex + 1
                            Loop Until LoopIndex > 5 + 5
                            LoopIndex = 1
                            Do
                                LineLabels(LoopIndex).visible = False : LoopIndex = LoopIndex + 1
                            Loop Until LoopIndex > 5 + 5
                            MainForm.curs.Visible = False
                            t2_t(3).Text = "868 - 744 = 124"
                            Dim y1 = "Completa il cartellino con la risposta."
                            Dim y2 = spieg_scrivi_etich_mezzo_t
                            p_cons3(y1, y2, 1)
                            ' The answer 124 goes to TableData(5), the only answer line here. x3
                            ' is " euro" without the period used in esercizio01. Both branches
                            ' pass the same values.
                            Dim x1 = "124"
                            Dim x3 = " euro"
                            att_scrivi_etich_mezzo_t(x1, TableData(5), x3, 7)

                        End If
                    Case > 1
                        Dim x1 = "124"
                        Dim x3 = " euro"
                        att_scrivi_etich_mezzo_t(x1, TableData(5), x3, 7)
                End Select

            Case 10
                Select Case sotto_es
                    Case 1
                        Dim x = memorizza(, , , , , , , , , , , True)
                        If x = "inizio" Then
                            ' Last step of this problem: the closing message, then att_niente.
                            Dim a1 = "Il problema  è finito, puoi procedere."
                            p_cons1(a1)
                            att_niente()
                        End If
                    Case > 1
                        att_niente()
                End Select

        End Select
    End Sub
    ''' <summary>
    ''' Exercises 3 to 12 have no steps; prep_int gives each of them 0 in eserc.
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
    ''' When ResultPanel is showing, n_intervento is reset, scarica_tutto runs and ritorno re-enters
    ''' the current problem and step. Otherwise only p_schermo runs, so the ElseIf covers exactly
    ''' the remaining case.
    ''' </summary>
    Public Sub inizio()
        If MainForm.ResultPanel.Visible = True Then
            n_intervento = 0 : scarica_tutto() : ritorno()
        ElseIf MainForm.ResultPanel.Visible = False Then
            p_schermo()
        End If
    End Sub
    Public Sub prep_int()
        ' eserc(n) is the step count of problem n. The values 11 and 10 equal the last Case of
        ' esercizio01 and esercizio02.
        eserc(1) = 11 : eserc(2) = 10 : eserc(3) = 0 : eserc(4) = 0 : eserc(5) = 0 : eserc(6) = 0 : eserc(7) = 0
        eserc(8) = 0 : eserc(9) = 0 : eserc(10) = 0 : eserc(11) = 0 : eserc(12) = 0
        ' Starts on problem 1, step 1, sub-step 1 with NumberCount at 0, and ult_eserc = 2
        ' problems. All of these are set before prep_intervento is called.
        ult_eserc = 2 : esercx = 1 : CurrentExercise = 1 : sotto_es = 1 : sotto_sotto_es = 1 : NumberCount = 0
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry to the private ritorno, so code outside the module can resume the current step.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many problems remain after the current one. With ult_eserc = 2, it reads 1 on
        ' problem 1 and 0 on problem 2.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no Case, so nothing runs after the counter update.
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
