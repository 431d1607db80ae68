''' <summary>
''' Drives a two-part lesson on addition and subtraction with natural numbers, one prompt and one
''' answer check per step. prep_int sets the per-exercise step counts and starting counters, and
''' calls prep_intervento. ritorno then picks the esercizioNN routine from esercx, and that routine
''' picks the step from CurrentExercise and the phase from sotto_es. In the first phase (sotto_es =
''' 1), a step shows its prompt, builds or reuses the on-screen cells, and registers the expected
''' answers. Later phases call the same checker with zeros. Steps share the t4_t grid and the t8_t
''' cell, so they depend on running in order.
''' </summary>
Module IntegerExercises
    ''' <summary>
    ''' Addition part, with seven steps. Step 1 builds the 5x5 grid in t4_t, and step 3 creates the
    ''' answer cell t8_t(1). Steps 2 and 4 to 7 only reuse those controls, so they assume the
    ''' earlier steps have already run.
    ''' </summary>
    Private Sub esercizio01()
        Select Case CurrentExercise

            Case 1
                Select Case sotto_es
                    Case 1
                        ' Setup runs only when memorizza, called with True as its twelfth argument
                        ' and Nothing everywhere else, returns "inizio". Any other result skips
                        ' straight past the setup, so nothing is rebuilt.
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("Completa questa tabella dell'addizione.", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)
                            ' The header row has six labels, the operator sign plus the operands 0
                            ' to 4, at y = 150. The next call places the five row labels at y =
                            ' 184, the same top edge as the answer grid. Font size scales with
                            ' FontScale, so a FontScale of 1.5 gives 30-point labels.
                            p_tab_l2(30, 150, 6, 1, 80, 35, Color.Cyan, New String() {"+", "0", "1", "2", "3", "4"}, Color.Red, New Font() {New Font("arial", 20 * FontScale, FontStyle.Bold)})
                            p_tab_l2(30, 184, 1, 5, 80, 35, Color.Cyan, New String() {"0", "1", "2", "3", "4"}, Color.Red, New Font() {New Font("arial", 20 * FontScale, FontStyle.Bold)})
                            ' Creates 25 empty answer cells, five across and five down, at x =
                            ' 109. That is 79 pixels right of the row labels, which start at x =
                            ' 30 and are 80 wide.
                            p_tab_t4(109, 184, 5, 5, 80, 35, Color.Yellow, New String() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}, Color.Red, New Font() {New Font("arial", 18 * FontScale, FontStyle.Bold)})
                            For LoopIndex = 1 To 25
                                t4_t(LoopIndex).textalign = 2
                            Next
                            ' The 25 expected strings come in groups of five, and the second array
                            ' maps string k to cell k. The first group is 0..4 and each later
                            ' group starts one higher, so entry 7 (second group, second value) is
                            ' "2", which is 1 + 1. If you change the grid size, both arrays and
                            ' the loop above must change too.
                            att_scrivi_tab_t_3b(New String() {"0", "1", "2", "3", "4", "1", "2", "3", "4", "5", "2", "3", "4", "5", "6", "3", "4", "5", "6", "7", "4", "5", "6", "7", "8"}, New Integer() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25}, t4_t, True)
                        End If
                    ' After the first phase, the checker is called with four zeros instead of
                    ' answer arrays, so the setup above is not repeated.
                    Case Is > 1
                        att_scrivi_tab_t_3b(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ' Unlike the other steps, this prompt passes an empty string as its
                            ' seventh argument instead of spieg_scrivi_tab_t_3.
                            p_cons8("Indica con un clic le caselle dove il risultato è uguale a zero.", 110, 16, 12, 1, True, "", 3)
                            ' Only cell 1 is expected to be clicked, because 0 + 0 is the only
                            ' zero in the addition table built in step 1. This step builds no grid
                            ' and relies on t4_t still holding step 1's cells.
                            att_risposte_t4(New Integer() {1}, True)
                        End If
                    Case Is > 1
                        att_risposte_t4(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("Quante sono le caselle colorate di verde, cioè dove il risultato è zero? (Scrivi il numero nel cartellino giallo.)", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)
                            ' Creates the single answer cell t8_t(1) with one-element arrays for
                            ' position, text, sizes, colours and font. Steps 4 to 7 reuse this
                            ' cell without creating it again.
                            p_t8(New Integer() {40}, New Integer() {200}, New String() {""}, New Integer() {200}, New Integer() {500}, New Color() {Color.Yellow}, New Color() {Color.Black}, New Font() {New Font("arial", 18 * FontScale, FontStyle.Bold)})
                            For LoopIndex = 1 To 1
                                t8_t(LoopIndex).BringToFront()
                            Next
                            For LoopIndex = 1 To 1
                                t8_t(LoopIndex).textalign = 2
                            Next
                            ' The expected count "1" matches the single cell accepted in step 2.
                            ' If the answers in step 2 change, this value must change with them.
                            att_scrivi_tab_t_3(New String() {"1"}, New Integer() {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("Scrivi nel cartellino giallo l'addizione che dà come risultato zero.", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)
                            ' Clears the previous step's answer and restores the yellow background
                            ' before the new answer is registered, so the cell starts blank and
                            ' yellow whatever the last check left in it.
                            t8_t(1).Text = ""
                            t8_t(1).BackColor = Color.Yellow
                            att_scrivi_tab_t_3(New String() {"0+0=0"}, New Integer() {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("Sei capace di scrivere altre addizioni con risultato zero?(Scrivi sì o no nel cartellino.)", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)
                            t8_t(1).Text = ""
                            t8_t(1).BackColor = Color.Yellow
                            att_scrivi_tab_t_3(New String() {"no"}, New Integer() {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("Quando aggiungo zero ad un numero il risultato è maggiore, uguale o minore a questo numero? (Scrivi la risposta nel cartellino.)", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)
                            t8_t(1).Text = ""
                            t8_t(1).BackColor = Color.Yellow
                            att_scrivi_tab_t_3(New String() {"uguale"}, New Integer() {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("Quando aggiungo un altro numero qualsiasi ad un numero naturale il risultato è maggiore, uguale o minore a questo numero? (Scrivi la risposta nel cartellino.)", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)
                            t8_t(1).Text = ""
                            t8_t(1).BackColor = Color.Yellow
                            att_scrivi_tab_t_3(New String() {"maggiore"}, New Integer() {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Subtraction part, with the same seven-step layout and the same reuse of t4_t and t8_t as the
    ''' addition part. Only the sign, the expected answers and the prompts differ.
    ''' </summary>
    Private Sub esercizio02()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("Completa questa tabella della sottrazione mettendo un trattino '-' dove non si può eseguire la sottrazione.", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)
                            p_tab_l2(30, 150, 6, 1, 80, 35, Color.Cyan, New String() {"-", "0", "1", "2", "3", "4"}, Color.Red, New Font() {New Font("arial", 20 * FontScale, FontStyle.Bold)})
                            p_tab_l2(30, 184, 1, 5, 80, 35, Color.Cyan, New String() {"0", "1", "2", "3", "4"}, Color.Red, New Font() {New Font("arial", 20 * FontScale, FontStyle.Bold)})
                            p_tab_t4(109, 184, 5, 5, 80, 35, Color.Yellow, New String() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}, Color.Red, New Font() {New Font("arial", 18 * FontScale, FontStyle.Bold)})
                            For LoopIndex = 1 To 25
                                t4_t(LoopIndex).textalign = 2
                            Next
                            ' In each group of five, position c (counting from 0) holds the group
                            ' index minus c, or "-" when that would go below zero. For example,
                            ' the fourth group (index 3) reads 3, 2, 1, 0, -. The zeros land at
                            ' entries 1, 7, 13, 19 and 25, the cells step 2 expects.
                            att_scrivi_tab_t_3b(New String() {"0", "-", "-", "-", "-", "1", "0", "-", "-", "-", "2", "1", "0", "-", "-", "3", "2", "1", "0", "-", "4", "3", "2", "1", "0"}, New Integer() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25}, t4_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3b(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("Indica con un clic le caselle dove il risultato è uguale a zero.", 110, 16, 12, 1, True, "", 3)
                            ' The five accepted cells are the zeros of the table in step 1, one
                            ' per group, each five positions plus one apart.
                            att_risposte_t4(New Integer() {1, 7, 13, 19, 25}, True)
                        End If
                    Case Is > 1
                        att_risposte_t4(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("Quante sono le caselle colorate di verde, cioè dove il risultato è zero? (Scrivi il numero nel cartellino giallo.)", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)
                            p_t8(New Integer() {40}, New Integer() {200}, New String() {""}, New Integer() {200}, New Integer() {500}, New Color() {Color.Yellow}, New Color() {Color.Black}, New Font() {New Font("arial", 18 * FontScale, FontStyle.Bold)})
                            For LoopIndex = 1 To 1
                                t8_t(LoopIndex).BringToFront()
                            Next
                            For LoopIndex = 1 To 1
                                t8_t(LoopIndex).textalign = 2
                            Next
                            ' "5" is the number of cells listed in step 2, so the two steps must
                            ' be kept in agreement.
                            att_scrivi_tab_t_3(New String() {"5"}, New Integer() {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("Sapresti scrivere altre sottrazioni con risultato zero?(Scrivi sì o no nel cartellino.)", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)
                            t8_t(1).Text = ""
                            t8_t(1).BackColor = Color.Yellow
                            att_scrivi_tab_t_3(New String() {"sì"}, New Integer() {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("Quante sottrazioni con risultato zero si possono scrivere? (10 - molte -infinite)", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)
                            t8_t(1).Text = ""
                            t8_t(1).BackColor = Color.Yellow
                            att_scrivi_tab_t_3(New String() {"infinite"}, New Integer() {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("Quando tolgo zero ad un numero il risultato è maggiore, uguale o minore a questo numero? (Scrivi la risposta nel cartellino.)", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)
                            t8_t(1).Text = ""
                            t8_t(1).BackColor = Color.Yellow
                            att_scrivi_tab_t_3(New String() {"uguale"}, New Integer() {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            p_cons8("Osserva la tabella. Hai sempre potuto eseguire la sottrazione? (sì,no)""", 110, 16, 12, 1, True, spieg_scrivi_tab_t_3, 3)
                            t8_t(1).Text = ""
                            t8_t(1).BackColor = Color.Yellow
                            att_scrivi_tab_t_3(New String() {"no"}, New Integer() {1}, t8_t, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Parts 3 to 12 have empty bodies, and prep_int gives them zero steps. Dispatching to them
    ''' therefore does nothing.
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

    ' prepara esercizio 
    Public Sub inizio()
        ' The branch depends on whether MainForm's ResultPanel is showing. When it is hidden, only
        ' p_schermo runs. When it is visible, the state is reset and the current exercise is
        ' dispatched again.
        Select Case MainForm.ResultPanel.Visible
            Case False
                p_schermo()
            Case True
                ' n_intervento is set to zero before scarica_tutto and ritorno, so the re-entry
                ' below starts from a zero count.
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub

    Public Sub prep_int()
        ' The step counts match the code: parts 1 and 2 each have seven CurrentExercise cases, and
        ' parts 3 to 12 are empty. If steps are added to a part, its entry here must grow to
        ' match.
        eserc(1) = 7 : eserc(2) = 7 : eserc(3) = 0 : eserc(4) = 0 : eserc(5) = 0 : eserc(6) = 0 : eserc(7) = 0 : eserc(8) = 0 : eserc(9) = 0 : eserc(10) = 0 : eserc(11) = 0 : eserc(12) = 0
        ' ult_eserc = 2 marks the last part with content. Every position counter starts at 1 so
        ' that dispatch begins at part 1, step 1, phase 1, and NumberCount starts at 0. These must
        ' be set before prep_intervento runs.
        ult_eserc = 2 : esercx = 1 : CurrentExercise = 1 : sotto_es = 1 : sotto_sotto_es = 1 : NumberCount = 0
        prep_intervento()
    End Sub

    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many parts remain after the current one: 2 - 1 = 1 during addition and 2 - 2 =
        ' 0 during subtraction. The label is updated before dispatch, even when esercx matches no
        ' case.
        MainForm.conta_es.text = ult_eserc - esercx
        ' If esercx is outside 1 to 12, no case matches and no exercise runs.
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
