''' <summary>
''' Runs a lesson made of two arithmetic word problems, each split into numbered steps that first
''' build a screen and then set up the input the pupil must give. prep_int loads the step counts
''' into eserc, sets esercx, CurrentExercise and the sub-step counters to 1, and calls
''' ScreenPreparer.prep_intervento. ritorno then dispatches on esercx to the matching esercizio
''' routine, which branches on CurrentExercise and then on sotto_es. A step's screen is built only
''' when sotto_es is 1 and memorizza returns "inizio". Later sotto_es values only call the step's
''' activation routine again.
''' </summary>
Module ExerciseModule9

    ''' <summary>
    ''' Problem on paving a gym. The data are a cost of 7,8 per square metre, a length of 36 and a
    ''' width of 24, and the two operations are 36 x 24 = 864 and 864 x 7,8 = 6739,2 euro. Its eight
    ''' CurrentExercise branches match eserc(1) = 8 set in prep_int.
    ''' </summary>
    Private Sub esercizio01()

        If CurrentExercise = 1 Then

            If sotto_es = 1 Then

                ' Setup runs only when memorizza, called with just its twelfth argument set to
                ' True, returns "inizio". Any other result leaves the screen as it is.
                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    'esercizio spostato 1 con l'intervento originale 19/01/2024
                    prep_cons.p_cons8("Risolvi questo problema a due operazioni. Premi 'Continua' per incominciare.", 110, 18, 12, 9, True, "", 3)
                    prep_rtbox.p_rtb(110, 560, 0, 90, Color.Yellow, "probl_39", "f.i.n.e.39")

                    Dim vet_imm(0) As Integer
                    prep_imm.p_im2({340}, {320}, {508}, {0.80}, vet_imm)

                    ' Builds three data rows at y 250, 280 and 310 and the answer sentence at y
                    ' 540. Step 2 passes rows 1, 2 and 3 in this same order, and step 7 passes 4
                    ' for the answer sentence.
                    prep_tx.p_t({28}, {320, 320, 320, 550}, {"Costo del pavimento al mq =  ", "Lunghezza della palestra = ", "Larghezza della palestra = ", "Per il pavimento della palestra si spenderanno ....... euro."}, {1, 1, 1, 1}, {250, 280, 310, 540},
                         {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * FontScale, FontStyle.Bold)})

                    ' Creates two white boxes at y 419 and 454. Steps 5 and 7 later write the
                    ' completed operations into t2_t(1) and t2_t(2).
                    prep_tx.p_t2_7({250}, {30}, {1, 1}, {419, 454}, {Color.White}, {"", ""}, 14)

                    prep_la.p_l2_7({20}, {100}, {1, 1, 1}, {260, 400, 520}, {"Dati", "Operazioni", "Risposta"}, 10, {Color.LightCyan})

                    ' The opening step sets up no input, because the console text tells the pupil
                    ' to press 'Continua'.
                    attiva.att_niente()

                End If

            ElseIf sotto_es > 1 Then
                'questo blocco serve solo nel modello E2 per proseguire4
                '                 se fosse niente tutte le operazioni perderebbero le funzioni
                attiva.att_niente()

            End If

        ElseIf CurrentExercise = 2 Then

            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    prep_cons.p_cons3("Completa la sezione dati scrivendo il numero relativo a quel dato.", spieg_scrivi, 2)
                    ' Each expected text is paired with the row in the same position: "7,8€" with
                    ' row 1, "36m" with row 2 and "24m" with row 3.
                    attiva_scrivi.att_scrivi_tab_ucase_t_3({"7,8€", "36m", "24m"}, {1, 2, 3}, TableData, True)

                End If

            ElseIf sotto_es > 1 Then
                ' On later passes the same routine is called with zero in all four arguments.
                attiva_scrivi.att_scrivi_tab_ucase_t_3(0, 0, 0, 0)

            End If

        ElseIf CurrentExercise = 3 Then

            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    ' The console font is enlarged to 14 before the message, and nothing in this
                    ' module sets it back for later steps.
                    MainForm.porta_cons.Font = New Font("arial", 14 * FontScale, FontStyle.Bold)
                    prep_cons.p_cons1("Scrivi nel cartellino bianco la prima operazione senza risultato e poi premi 'Invio'.")
                    ' The list holds both factor orders, each with and without a trailing "=". The
                    ' 1 selects the first white box. Unlike most steps, the sotto_es > 1 branch
                    ' repeats the full arguments.
                    attiva_scrivi.att_scrivi_etich_mult_t2_3({"36x24", "36x24=", "24x36", "24x36="}, 1, True)

                End If

            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_etich_mult_t2_3({"36x24", "36x24=", "24x36", "24x36="}, 1, True)

            End If

        ElseIf CurrentExercise = 4 Then

            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    prep_cons.p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)

                    ' Lays out "36 x 24 =" on a 6 by 7 grid, with 3 and 6 in columns 3 and 4 of
                    ' row 2, 2 and 4 in row 3, and the signs in column 5.
                    prep_operaz.p_operaz(330, 320, 30, 30, 6, 7, {"3", "6", "x", "2", "4", "="}, {3, 4, 5, 3, 4, 5}, {2, 2, 2, 3, 3, 3}, {2, 2}, {4, 6}, {4, 4}, 18, 1)

                    ' The expected digits run right to left. Row 4 holds 144 (36 x 4) in columns 4
                    ' to 2. Row 5 holds 72 (36 x 2) in columns 3 and 2, with "-" in column 4 for
                    ' the shift. Row 6 holds the sum, 864.
                    attiva.att_operaz({"4", "4", "1", "-", "2", "7", "4", "6", "8"}, {4, 3, 2, 4, 3, 2, 4, 3, 2}, {4, 4, 4, 5, 5, 5, 6, 6, 6}, {6}, {"Scrivi il risultato"}, New Integer(0) {}, 6, 7, 1)

                End If

            ElseIf sotto_es > 1 Then
                attiva.att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)

            End If

        ElseIf CurrentExercise = 5 Then

            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    ' 42 equals the 6 x 7 grid passed to p_operaz in step 4, so every cell of that
                    ' grid is hidden before the next operation.
                    For LoopIndex = 1 To 42
                        op_t(LoopIndex).visible = False
                    Next LoopIndex
                    For LoopIndex = 1 To 10
                        LineLabels(LoopIndex).visible = False
                    Next LoopIndex
                    ' Tags are cleared here as well as hidden, while step 7 hides the labels
                    ' without clearing their tags.
                    For LoopIndex = 1 To 10
                        LineLabels(LoopIndex).tag = ""
                    Next LoopIndex

                    MainForm.curs.Visible = False

                    ' Puts the finished first operation into box 1, since the pupil now types the
                    ' second operation into box 2.
                    t2_t(1).Text = "36 x 24 = 864"

                    prep_cons.p_cons3("Scrivi nel secondo cartellino bianco la seconda operazione senza il risultato e poi premi 'Invio'.", "", 3)
                    ' 864 is the product from step 4. The decimal comma is written as the pupil
                    ' types it, and 2 targets the second box.
                    attiva_scrivi.att_scrivi_etich_mult_t2_3({"864x7,8", "864x7,8=", "7,8x864", "7,8x864="}, 2, True)

                End If

            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)

            End If

        ElseIf CurrentExercise = 6 Then

            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    prep_cons.p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)

                    ' Uses an 8 by 7 grid for "864 x 7,8 =". The comma stays inside the "7," cell
                    ' in column 5 of row 3.
                    prep_operaz.p_operaz(330, 320, 30, 30, 8, 7, {"8", "6", "4", "x", "7,", "8", "="}, {4, 5, 6, 7, 5, 6, 7}, {2, 2, 2, 2, 3, 3, 3}, {3, 2}, {4, 6}, {4, 5}, 14, 1)

                    ' Row 4 holds 6912 (864 x 8) in columns 6 to 3. Row 5 holds 6048 (864 x 7) in
                    ' columns 5 to 2, with "-" in column 6. Row 6 holds 67392 in columns 6 to 2.
                    ' The final "," shares row 6, column 5 with the 9, giving 6739,2.
                    attiva.att_operaz_virgola({"2", "1", "9", "6", "-", "8", "4", "0", "6", "2", "9", "3", "7", "6", ","}, {6, 5, 4, 3, 6, 5, 4, 3, 2, 6, 5, 4, 3, 2, 5}, {4, 4, 4, 4, 5, 5, 5, 5, 5, 6, 6, 6, 6, 6, 6}, {9}, {"Scrivi il risultato"}, New Integer(0) {}, 8, 7, 1)

                End If

            ElseIf sotto_es > 1 Then
                attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)

            End If

        ElseIf CurrentExercise = 7 Then

            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    ' 56 equals the 8 x 7 grid of step 6.
                    For LoopIndex = 1 To 56
                        op_t(LoopIndex).visible = False
                    Next LoopIndex
                    For LoopIndex = 1 To 10
                        LineLabels(LoopIndex).visible = False
                    Next LoopIndex

                    MainForm.curs.Visible = False

                    t2_t(2).Text = "864 x 7,8 = 6739,2"

                    prep_cons.p_cons3("Completa il cartellino con la risposta.", spieg_scrivi_etich_mezzo_t, 1)
                    ' 6739,2 goes into answer row 4 with " euro." after it.
                    attiva_scrivi.att_scrivi_etich_mezzo_t_5("6739,2", 4, " euro.", 7, True)

                End If

            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_etich_mezzo_t_5(0, 0, 0, 0, 0)

            End If

        ElseIf CurrentExercise = 8 Then

            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    ' The last step only shows the closing message and sets up no input.
                    prep_cons.p_cons1("Il problema  è finito, puoi procedere.")
                    attiva.att_niente()

                End If

            ElseIf sotto_es > 1 Then
                attiva.att_niente()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Problem on the area of a sheet. The longer side, 2,9 dm, is first converted to 29 cm, and
    ''' then 29 x 21 = 609 square cm. Its seven CurrentExercise branches match eserc(2) = 7, and the
    ''' screen is built the same way as in esercizio01.
    ''' </summary>
    Private Sub esercizio02()

        If CurrentExercise = 1 Then

            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    'esercizio 40 prima parte della scuola 19/01/2024
                    prep_cons.p_cons8("Risolvi questo problema a due operazioni. Premi 'Continua' per incominciare.", 70, 14, 12, 9, True, "", 3)
                    prep_rtbox.p_rtb(90, 560, 0, 80, Color.Yellow, "probl_40", "f.i.n.e.40")

                    Dim vet_imm(0) As Integer

                    prep_imm.p_im2({330}, {350}, {509}, {0.80}, vet_imm)

                    prep_tx.p_t({28}, {320, 320, 320, 550}, {"Lato maggiore del foglio =  ", "Lato minore del foglio = ", "Larghezza della palestra = ", "L'area del foglio è di ....... cmq."}, {1, 1, 1, 1}, {250, 280, 310, 540},
                         {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * FontScale, FontStyle.Bold)})

                    ' The third data row is hidden, because step 2 asks for only two data.
                    TableData(3).visible = False

                    prep_tx.p_t2_7({250}, {30}, {1, 1}, {419, 454}, {Color.White}, {"", ""}, 14)
                    prep_la.p_l2_7({20}, {100}, {1, 1, 1}, {230, 400, 520}, {"Dati", "Operazioni", "Risposta"}, 10, {Color.LightCyan})
                    attiva.att_niente()

                End If

            ElseIf sotto_es > 1 Then
                attiva.att_niente()

            End If

        ElseIf CurrentExercise = 2 Then

            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    prep_cons.p_cons3("Completa la sezione dati scrivendo il numero relativo a quel dato.", spieg_scrivi, 2)
                    ' "2,9dm" goes to row 1 and "21cm" to row 2. This call uses
                    ' att_scrivi_tab_t_3, whereas esercizio01 uses the ucase variant.
                    attiva_scrivi.att_scrivi_tab_t_3({"2,9dm", "21cm"}, {1, 2}, TableData, True)

                End If

            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
            End If

        ElseIf CurrentExercise = 3 Then

            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    prep_cons.p_cons1("Scrivi nel cartellino bianco la prima operazione (equivalenza) e poi premi 'Invio'.")
                    ' All four entries are the same equivalence, unlike the lists for the
                    ' multiplication steps, which hold both factor orders.
                    attiva_scrivi.att_scrivi_etich_mult_t2_3({"2,9dm=29cm", "2,9dm=29cm", "2,9dm=29cm", "2,9dm=29cm"}, 1, True)

                End If

            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)

            End If

        ElseIf CurrentExercise = 4 Then

            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    prep_cons.p_cons3("Scrivi nel secondo cartellino bianco la seconda operazione senza il risultato e poi premi 'Invio'.", "", 3)
                    attiva_scrivi.att_scrivi_etich_mult_t2_3({"29x21", "29x21=", "21x29", "21x29="}, 2, True)

                End If

            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_etich_mult_t2_3(0, 0, 0)

            End If

        ElseIf CurrentExercise = 5 Then

            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    'esercizio 42 seconda parte della scuola 19/01/2024
                    prep_cons.p_cons3("Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco).", spieg_operaz, 1)

                    ' The cells are 25 wide here instead of the 30 used in esercizio01, and the
                    ' grid sits at y 350.
                    prep_operaz.p_operaz(330, 350, 25, 25, 6, 7, {"2", "9", "x", "2", "1", "="}, {3, 4, 5, 3, 4, 5}, {2, 2, 2, 3, 3, 3}, {3, 2}, {4, 6}, {3, 3}, 14, 1)

                    ' Row 4 holds 29 (29 x 1) in columns 4 and 3. Row 5 holds 58 (29 x 2) in
                    ' columns 3 and 2, with "-" in column 4. Row 6 holds 609 in columns 4 to 2.
                    attiva.att_operaz_virgola({"9", "2", "-", "8", "5", "9", "0", "6"}, {4, 3, 4, 3, 2, 4, 3, 2}, {4, 4, 5, 5, 5, 6, 6, 6}, {5}, {"Scrivi il risultato"}, New Integer(0) {}, 6, 7, 1)


                End If

            ElseIf sotto_es > 1 Then
                attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)

            End If

        ElseIf CurrentExercise = 6 Then

            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    For LoopIndex = 1 To 42
                        op_t(LoopIndex).visible = False
                    Next LoopIndex
                    ' Only labels 1 to 4 are hidden and cleared here, against 10 in esercizio01.
                    For LoopIndex = 1 To 4
                        LineLabels(LoopIndex).visible = False
                    Next LoopIndex
                    For LoopIndex = 1 To 4
                        LineLabels(LoopIndex).tag = ""
                    Next LoopIndex

                    MainForm.curs.Visible = False

                    ' The product goes into box 2, because box 1 held the equivalence.
                    t2_t(2).Text = "29 x 21 = 609"
                    prep_cons.p_cons3("Completa il cartellino con la risposta.", "", 3)
                    ' The answer control is passed as TableData(4) itself, with " cmq." after the
                    ' answer. The sotto_es > 1 branch repeats this same call.
                    vecchie.att_scrivi_etich_mezzo_t("609", TableData(4), " cmq.", 7, True)

                End If

            ElseIf sotto_es > 1 Then

                vecchie.att_scrivi_etich_mezzo_t("609", TableData(4), " cmq.", 7, True)

            End If

        ElseIf CurrentExercise = 7 Then

            If sotto_es = 1 Then

                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    prep_cons.p_cons1("Il problema  è finito, puoi procedere.")
                    attiva.att_niente()

                End If

            ElseIf sotto_es > 1 Then
                attiva.att_niente()

            End If

        End If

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

    Public Sub inizio()

        ' When the result panel is hidden, the screen is prepared. When it is shown, n_intervento
        ' is reset to 0 and scarica_tutto runs before ritorno replays the current exercise.
        If MainForm.ResultPanel.Visible = False Then
            ScreenPreparer.p_schermo()
        ElseIf MainForm.ResultPanel.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If

    End Sub

    Public Sub prep_int()

        ' These are the step counts per exercise. The 8 and the 7 match the CurrentExercise
        ' branches of esercizio01 and esercizio02, and the zeros give exercises 3 to 12 no steps.
        eserc(1) = 8 : eserc(2) = 7 : eserc(3) = 0 : eserc(4) = 0 : eserc(5) = 0 : eserc(6) = 0 : eserc(7) = 0 : eserc(8) = 0
        eserc(9) = 0 : eserc(10) = 0 : eserc(11) = 0 : eserc(12) = 0
        ' 2 is the last exercise that has steps, and ritorno uses it for the remaining-exercises
        ' counter.
        ult_eserc = 2
        esercx = 1
        CurrentExercise = 1

        ' Both sub-step levels restart at 1, so the first exercise routine takes its setup branch.
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0

        ScreenPreparer.prep_intervento()

    End Sub

    ''' <summary>
    ''' Public entry point that lets other modules reach the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()

        ' Shows how many exercises are left after the current one. With ult_eserc 2, esercx 1
        ' displays 1 and esercx 2 displays 0. The integer result is turned into text by implicit
        ' conversion.
        MainForm.conta_es.text = ult_eserc - esercx

        ' A value of esercx outside 1 to 12 matches no case, so nothing runs.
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
