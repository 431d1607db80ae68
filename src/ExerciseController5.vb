''' <summary>
''' Runs a guided, step-by-step solution of two geometry word problems about fencing a flower bed,
''' one step per screen. `ritorno` picks the problem routine from `esercx`. Each problem routine
''' then branches on `CurrentExercise` (the step) and `sotto_es` (the sub-step inside that step). On
''' sub-step 1 a step builds its prompts and controls once, and only when `memorizza` returns
''' "inizio"; later sub-steps call the same waiting handler again. `prep_int` must run first to set
''' the step counts and reset the counters, and `inizio` re-enters `ritorno` once the result panel
''' is showing.
''' </summary>
Module ExerciseController5

    ''' <summary>
    ''' First problem: the perimeter of a triangular bed from a base of 40 dm and two slanted sides
    ''' of 3 m, then the cost at 24 € per metre. The expected chain is 40dm=4m, then 4+3+3=10, then
    ''' 24x10=240. It has eight steps, which must match eserc(1) in prep_int.
    ''' </summary>
    Private Sub esercizio01()
        ' The outer branch picks the step. The inner branch on sotto_es tells the first entry into
        ' a step (1) apart from any later pass (greater than 1).
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The whole screen setup is skipped unless memorizza returns "inizio". A
                        ' sub-step-1 call with any other result builds nothing.
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim a = "Risolvi questo problema a tre operazioni. Premi 'Continua' o 'Invio' per incominciare."
                            Dim add As String = ""
                            ' The numbers passed here differ from the matching call in esercizio02
                            ' (110 instead of 90). Keep them consistent with the p_rtb call below,
                            ' which also uses 110.
                            p_cons8(a, 110, 14, 12, 9, True, add, 3)
                            p_rtb(120, 560, 0, 110, Color.Yellow, "probl_17", "f.i.n.e.17")
                            Dim ii(0) As Integer
                            ' ii is a single-element Integer array handed to p_im2 alongside
                            ' one-element position and scale arrays.
                            p_im2({310}, {370}, {419}, {0.9}, ii)
                            ' Five caption texts, in order: three data rows and two answer
                            ' sentences. Their order must line up with the five y positions passed
                            ' to p_t (250, 280, 310, 540, 570). Later steps write into
                            ' TableData(4) and TableData(5), which rely on this layout.
                            Dim d() As Object = {"Base del triangolo =  ", "Lato obliquo = ", "Costo al metro della rete = ", "Per recintare l'aiuola serviranno ....... metri di rete.", "Per recintare l'aiuola si spenderanno ....... euro."}
                            p_t({28}, {300, 300, 300, 550, 550}, d, {1, 1, 1, 1, 1},
                                {250, 280, 310, 540, 570}, {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * FontScale, FontStyle.Bold)})
                            ' Creates three empty white labels 35 units apart at y = 399, 434 and
                            ' 469. att_scrivi_etich_mult_t2_3 targets them later by index 1, 2 and
                            ' 3.
                            p_t2_7({250}, {30}, {1, 1, 1}, {399, 434, 469}, {Color.White}, {"", "", ""}, 14)
                            ' Section headings "Dati", "Operazioni" and "Risposta" sit at y = 230,
                            ' 380 and 520, just above the data rows, the operation labels and the
                            ' answer sentences.
                            p_l2_7({20}, {100}, {1, 1, 1}, {230, 380, 520}, {"Dati", "Operazioni", "Risposta"}, 10, {Color.LightCyan})
                            Call att_niente()
                        End If
                    ' On any later sub-step of the opening screen nothing is rebuilt; only
                    ' att_niente runs again.
                    Case Is > 1
                        Call att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim a = "Completa la sezione dati scrivendo il numero relativo a quel dato con l'eventuale marca."
                            p_cons3(a, spieg_scrivi, 2)
                            Dim d() As Object = {1, 2, 3}
                            ' The expected data entries are 40dm, 3m and 24€, in the same order as
                            ' the three data captions.
                            Call att_scrivi_tab_t_3({"40dm", "3m", "24€"}, d, TableData, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps pass only zeros here. The operation steps below instead
                        ' resend their accepted answers on every pass.
                        Call att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim a = "Scrivi nel cartellino bianco la prima operazione(equivalenza) con il risultato e poi premi 'Invio'."
                            p_cons1(a)
                            ' The answer is sent twice, so the array still holds more than one
                            ' entry even though only one form is accepted. The second argument
                            ' selects the first white label.
                            Call att_scrivi_etich_mult_t2_3({"40dm=4m", "40dm=4m"}, 1, True)
                        End If
                    Case Is > 1
                        Call att_scrivi_etich_mult_t2_3({"40dm=4m", "40dm=4m"}, 1, True)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim a = "Scrivi nel secondo cartellino bianco la seconda operazione con il risultato e poi premi 'Invio'."
                            p_cons1(a)
                            ' The addition is accepted in any of the three orders of its terms,
                            ' all totalling 10 metres. The result goes in the second label.
                            Call att_scrivi_etich_mult_t2_3({"4+3+3=10", "3+4+3=10", "3+3+4=10"}, 2, True)
                        End If
                    Case Is > 1
                        Call att_scrivi_etich_mult_t2_3({"4+3+3=10", "3+4+3=10", "3+3+4=10"}, 2, True)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim a = "Scrivi nel terzo cartellino bianco la terza operazione con il risultato e poi premi 'Invio'."
                            p_cons1(a)
                            ' Both orders of the product are accepted (24x10 and 10x24 give 240
                            ' euro), written into the third label.
                            Call att_scrivi_etich_mult_t2_3({"24x10=240", "10x24=240"}, 3, True)
                        End If
                    Case Is > 1
                        Call att_scrivi_etich_mult_t2_3({"24x10=240", "10x24=240"}, 3, True)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim a = "Completa il cartellino con la risposta."
                            Dim b = spieg_scrivi_etich_mezzo_t
                            p_cons3(a, b, 1)
                            Dim i = "10"
                            Dim gra = " metri di rete."
                            ' "10" is the perimeter from step 4, written into the first answer
                            ' sentence TableData(4) followed by " metri di rete.".
                            Call att_scrivi_etich_mezzo_t(i, TableData(4), gra, 7, True)
                        End If
                    Case Is > 1
                        Dim i = "10"
                        Dim gra = " metri di rete."
                        Call att_scrivi_etich_mezzo_t(i, TableData(4), gra, 7, True)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim a = "Completa il cartellino con la seconda risposta."
                            Dim b = spieg_scrivi_etich_mezzo_t
                            p_cons3(a, b, 1)
                            Dim i = "240"
                            Dim gra = " euro."
                            ' "240" is the product from step 5 and goes into the second answer
                            ' sentence, TableData(5).
                            Call att_scrivi_etich_mezzo_t(i, TableData(5), gra, 7, True)
                        End If
                    Case Is > 1
                        Dim i = "240"
                        Dim gra = " euro."
                        Call att_scrivi_etich_mezzo_t(i, TableData(5), gra, 7, True)
                End Select
            Case 8
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' Final screen of the first problem; later sub-steps only call
                            ' att_niente.
                            Dim a = "Il problema  è finito, puoi procedere."
                            p_cons1(a)
                            Call att_niente()
                        End If
                    Case Is > 1
                        Call att_niente()
                End Select

        End Select

    End Sub
    ''' <summary>
    ''' Second problem: a bed with five sides of 7 m and a 2 m opening, with netting at 6,4 € per
    ''' metre. The chain is 7x5=35, then 35-2=33, then 6,4x33=211,2. Nine steps, matching eserc(2)
    ''' in prep_int.
    ''' </summary>
    Private Sub esercizio02()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim a = "Risolvi questo problema a tre operazioni. Premi 'Continua' per incominciare."
                            Dim add As String = ""
                            p_cons8(a, 90, 14, 12, 9, True, add, 3)
                            p_rtb(120, 560, 0, 90, Color.Yellow, "probl_18", "f.i.n.e.18")
                            Dim ii(0) As Integer
                            p_im2({310}, {380}, {420}, {0.8}, ii)
                            Dim d() As Object = {"Apertura =  ", "Lato  = ", "Costo al metro della rete = ", "Per recintare l'aiuola serviranno ....... metri di rete.", "Per recintare l'aiuola si spenderanno ....... euro."}
                            p_t({28}, {300, 300, 300, 550, 550}, d, {1, 1, 1, 1, 1},
                                {250, 280, 310, 540, 570}, {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * FontScale, FontStyle.Bold)})
                            p_t2_7({250}, {30}, {1, 1, 1}, {399, 434, 469}, {Color.White}, {"", "", ""}, 14)
                            p_l2_7({20}, {100}, {1, 1, 1}, {230, 380, 520}, {"Dati", "Operazioni", "Risposta"}, 10, {Color.LightCyan})
                            Call att_niente()
                        End If
                    Case Is > 1
                        Call att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim a = "Completa la sezione dati scrivendo il numero relativo a quel dato e l'eventuale marca."
                            p_cons3(a, spieg_scrivi, 2)
                            Dim d() As Object = {1, 2, 3}
                            ' The data values use a comma as decimal separator ("6,4€"), the same
                            ' form used in the answers that follow.
                            Call att_scrivi_tab_t_3({"2m", "7m", "6,4€"}, d, TableData, True)
                        End If
                    Case Is > 1
                        Call att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim a = "Scrivi nel cartellino bianco la prima operazione(trova il perimetro) con il risultato e poi premi 'Invio'."
                            p_cons1(a)
                            ' Step 3 accepts only "7x5=35", sent twice like the first equivalence
                            ' in esercizio01.
                            Call att_scrivi_etich_mult_t2_3({"7x5=35", "7x5=35"}, 1, True)
                        End If
                    Case Is > 1
                        Call att_scrivi_etich_mult_t2_3({"7x5=35", "7x5=35"}, 1, True)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim a = "Scrivi nel secondo cartellino bianco la seconda operazione con il risultato e poi premi 'Invio'."
                            p_cons3(a, "", 3)
                            ' Subtracting the 2 m opening from the 35 m perimeter leaves the 33 m
                            ' of netting needed.
                            Call att_scrivi_etich_mult_t2_3({"35-2=33", "35-2=33"}, 2, True)
                        End If
                    Case Is > 1
                        Call att_scrivi_etich_mult_t2_3({"35-2=33", "35-2=33"}, 2, True)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim a = "Scrivi nel terzo cartellino bianco la terza operazione senza il risultato e poi premi 'Invio'."
                            p_cons3(a, "", 3)
                            ' Here the operation is written without its result, because step 6
                            ' computes it on the grid. Both factor orders are accepted, with or
                            ' without a trailing "=".
                            Call att_scrivi_etich_mult_t2_3({"6,4x33", "6,4x33=", "33x6,4", "33x6,4="}, 3, True)
                        End If
                    Case Is > 1
                        Call att_scrivi_etich_mult_t2_3({"6,4x33", "6,4x33=", "33x6,4", "33x6,4="}, 3, True)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim a = "Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco)."
                            Dim b = spieg_operaz
                            p_cons3(a, b, 1)
                            ' The operands are placed cell by cell. Each entry of ci pairs with
                            ' the column in car and the row in rig at the same index: "6," "4" "x"
                            ' on row 2 in columns 4 to 6, then "3" "3" "=" on row 3.
                            Dim ci() = {"6,", "4", "x", "3", "3", "="}
                            Dim car() = {4, 5, 6, 4, 5, 6}
                            Dim rig() = {2, 2, 2, 3, 3, 3}
                            Dim pz() = {3, 2}
                            Dim col() = {4, 6}
                            Dim q() = {3, 4}
                            Dim raff = 1
                            Dim lm = 12
                            Dim lm1 = 7
                            Dim lm2 = 7
                            ' The 300, 380 position and the 25 by 25 cell size set the grid. lm1
                            ' and lm2 are passed on unchanged to att_operaz_virgola below, so both
                            ' calls share the same values.
                            p_operaz(300, 380, 25, 25, lm1, lm2, ci, car, rig, pz, col, q, lm, raff)
                            Dim ese = "Scrivi il risultato"
                            ' The expected solution, again paired by index with car and rig. Row 4
                            ' holds 192 (64x3), read from column 3 to column 5. Row 5 holds 1920,
                            ' with "-" in the units column as the shifted partial product. Row 6
                            ' holds 2112 with a "," in column 4, which gives 211,2 because 6,4 has
                            ' one decimal digit.
                            ci = {"2", "9", "1", "-", "2", "9", "1", "2", "1", "1", "2", ","}
                            car = {5, 4, 3, 5, 4, 3, 2, 5, 4, 3, 2, 4}
                            rig = {4, 4, 4, 5, 5, 5, 5, 6, 6, 6, 6, 6}
                            Dim col_soluz() = {7}
                            Dim lab_soluz() As Object = {ese}
                            Dim colo_soluz(0) As Integer
                            ' col_soluz, lab_soluz and colo_soluz each have one entry, tied to the
                            ' single prompt "Scrivi il risultato".
                            att_operaz_virgola(ci, car, rig, col_soluz, lab_soluz, colo_soluz, lm1, lm2, raff)
                        End If
                    Case Is > 1
                        ' Later sub-steps of the grid step pass nine zeros instead of the cell
                        ' arrays.
                        Call att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim a = "Completa il cartellino con la prima risposta risposta."
                            Dim b = spieg_scrivi_etich_mezzo_t
                            p_cons3(a, b, 1)
                            ' Clears the grid before the answer steps: hides the first 50 op_t
                            ' cells and 10 LineLabels, then blanks the labels' Tag values.
                            For LoopIndex = 1 To 50
                                op_t(LoopIndex).Visible = False
                            Next
                            For LoopIndex = 1 To 10
                                LineLabels(LoopIndex).Visible = False
                            Next
                            For LoopIndex = 1 To 10
                                LineLabels(LoopIndex).Tag = ""
                            Next
                            ' With the grid gone, the finished multiplication is written into the
                            ' third white label, which step 5 left without a result.
                            MainForm.curs.Visible = False
                            t2_t(3).Text = "6,4 x 33 = 211,2"
                            Dim i = "33"
                            Dim gra = " metri di rete."
                            Call att_scrivi_etich_mezzo_t(i, TableData(4), gra, 7, True)
                        End If
                    Case Is > 1
                        Dim i = "33"
                        Dim gra = " metri di rete."
                        Call att_scrivi_etich_mezzo_t(i, TableData(4), gra, 7, True)
                End Select
            Case 8
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim a = "Completa il cartellino con la seconda risposta."
                            Dim b = spieg_scrivi_etich_mezzo_t
                            p_cons3(a, b, 1)
                            ' The 211,2 € cost from the grid step goes into the second answer
                            ' sentence. The comma must match the answer's stored format.
                            Dim i = "211,2"
                            Dim gra = " euro."
                            Call att_scrivi_etich_mezzo_t(i, TableData(5), gra, 7, True)
                        End If
                    Case Is > 1
                        Dim i = "211,2"
                        Dim gra = " euro."
                        Call att_scrivi_etich_mezzo_t(i, TableData(5), gra, 7, True)
                End Select
            Case 9
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim a = "Il problema  è finito, puoi procedere."
                            p_cons1(a)
                            Call att_niente()
                        End If
                    Case Is > 1
                        Call att_niente()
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

    ''' <summary>
    ''' If ResultPanel is hidden, only p_schermo runs. If it is visible, the intervention counter is
    ''' reset and the current problem is shown again through ritorno.
    ''' </summary>
    Public Sub inizio()
        If MainForm.ResultPanel.Visible = False Then
            p_schermo()
            Exit Sub
        ElseIf MainForm.ResultPanel.Visible = True Then
            ' n_intervento is zeroed before scarica_tutto and ritorno, so the next dispatch starts
            ' with a cleared count.
            n_intervento = 0
            Call scarica_tutto()
            Call ritorno()
        End If

    End Sub

    ''' <summary>
    ''' Sets up the whole session and must run before ritorno. It sets the step count of each
    ''' problem, the last problem number, and positions at problem 1, step 1, sub-step 1.
    ''' </summary>
    Public Sub prep_int()

        ' These counts equal the highest Case in esercizio01 (8) and esercizio02 (9). Adding or
        ' removing a step means updating the matching entry.
        eserc(1) = 8
        eserc(2) = 9
        ' Entries 3 to 12 are zero, so only the first two problems have steps. This matches
        ' ult_eserc = 2 below.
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

        ult_eserc = 2
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1

        ' NumberCount is cleared before prep_intervento runs with the positions just set.
        NumberCount = 0
        prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry point to the private ritorno dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many problems remain after the current one. At esercx = 1 it displays 1, and
        ' at esercx = 2 it displays 0.
        MainForm.conta_es.text = ult_eserc - esercx

        ' Values of esercx outside 1 to 12 match no Case, so nothing is dispatched.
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
