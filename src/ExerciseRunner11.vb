''' <summary>
''' Runs twelve arithmetic exercises built on multiply-then-divide diagrams. ritorno shows a count
''' in MainForm.conta_es and dispatches on esercx to one esercizioNN procedure, which then branches
''' on CurrentExercise and sotto_es. On the first sub-step each procedure asks Game.memorizza for a
''' state and builds the screen only when that state is "inizio": instruction text through
''' prep_cons, a picture through prep_imm, four coloured labels t8_t(1..4) through prep_tx, and
''' finally a check armed with the expected answers. Exercises 9 to 12 add a column-arithmetic grid
''' through prep_operaz and attiva, then a second step that reuses the same labels. prep_int sets
''' the step counts and starting indices before any dispatch, and inizio chooses between preparing
''' the screen and re-entering the current exercise.
''' </summary>
Module ExerciseRunner11
    Private Sub esercizio01()
        ' Exercises 1 to 8 have only a first step, and prep_int sets eserc to 1 for them. Any
        ' other CurrentExercise value matches no branch and does nothing.
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                ' stato comes from the first memorizza call, which runs before the second call
                ' that sets a different optional flag. The later comparison with "inizio" is
                ' late-bound because stato is declared As Object.
                Dim stato As Object = Game.memorizza(, , , , , , , , , , , True)
                Game.memorizza(, , , , , , , , , , , , , True)
                ' Screen setup happens only when the state equals "inizio". For any other value
                ' this step neither builds controls nor arms a check.
                If stato = "inizio" Then
                    Game.scarica_es()
                    Dim testo As Object = "In questo diagramma vengono svolte due operazioni, una moltiplicazione e una divisione per arrivare allo stesso numero di partenza. Partendo dal cartellino azzurro e seguendo le frecce completa i cartellini gialli."

                    ' spieg_scrivi_tab_t_3 is handed to the text panel here, matching the
                    ' att_scrivi_tab_t_3 check armed at the end of this branch. The first steps of
                    ' exercises 9 to 12 pass spieg_operaz instead.
                    prep_cons.p_cons8(testo, 130, 14, 12, 1, True, spieg_scrivi_tab_t_3, 2)

                    prep_imm.p_im3_6({90},
                {405},
                {426},
                 {1.4},
                 {0}, {True})

                    ' Label coordinates: x values 80, 242, 400, 242 pair with y values 280, 195,
                    ' 280, 375. Label 1 (start) sits on the left and label 3 on the right, while
                    ' labels 2 and 4 share x = 242 above and below the middle line.
                    Dim immag94 As Object = 80
                    Dim immag2 As Object = 242
                    Dim immag1 As Object = 400
                    Dim posy As Object = 280

                    Dim y1 As Object = 195
                    Dim y2 As Object = 375


                    ' Labels are given in the order start, upper, right, lower. Label 1 is cyan
                    ' and the other three yellow, and each blank string marks a label the learner
                    ' must fill. Here the start is 6 and the upper multiplier is 4.
                    prep_tx.p_t8({34}, {50}, New Object() {"6", "4", "", ""}, {immag94, immag2, immag1, immag2}, {posy, y1, posy, y2}, {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial", 14 * FontScale, FontStyle.Bold)})

                    ' Each label moves to the top of the z-order so it stays above controls added
                    ' earlier in this setup, such as the picture from p_im3_6.
                    For LoopIndex = 1 To 4
                        t8_t(LoopIndex).bringtofront()

                    Next

                    ' Alignment code 2 is assigned to each of the four labels after p_t8 has
                    ' created them.
                    For LoopIndex = 1 To 4

                        t8_t(LoopIndex).textalign = 2

                    Next



                    ' Answers map by position onto the label indices, so "24" goes to label 3 and
                    ' "4" to label 4. Trace: 6 × 4 = 24 on the right, and 24 ÷ 4 gives back 6, so
                    ' the lower divisor equals the upper multiplier.
                    att_scrivi_tab_t_3(New Object() {"24", "4"}, {3, 4}, t8_t, True)

                End If
            ElseIf sotto_es > 1 Then

                ' Later sub-steps call the same checker with all-zero arguments instead of
                ' rebuilding the screen.
                att_scrivi_tab_t_3(0, 0, 0, 0)

            End If
        End If
    End Sub
    Private Sub esercizio02()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                Dim stato As Object = Game.memorizza(, , , , , , , , , , , True)
                Game.memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then
                    Game.scarica_es()
                    Dim testo As Object = "Da questi diagrammi possiamo osservare che moltiplicando e poi dividendo per lo stesso numero arriviamo al numero di partenza. Per questo motivo si dice che la divisione è l'OPERAZIONE INVERSA della moltiplicazione. Completa i cartellini vuoti."

                    prep_cons.p_cons8(testo, 130, 14, 12, 1, True, spieg_scrivi_tab_t_3, 2)

                    prep_imm.p_im3_6({90},
                    {405},
                    {426},
                     {1.4},
                     {0}, {True})

                    Dim immag94 As Object = 80
                    Dim immag2 As Object = 242
                    Dim immag1 As Object = 400
                    Dim posy As Object = 280
                    Dim y1 As Object = 195
                    Dim y2 As Object = 375
                    ' Same layout as exercise 1, with 12 as the start and 3 as the multiplier.
                    prep_tx.p_t8({34}, {50}, New Object() {"12", "3", "", ""}, {immag94, immag2, immag1, immag2}, {posy, y1, posy, y2}, {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial", 14 * FontScale, FontStyle.Bold)})

                    For LoopIndex = 1 To 4
                        t8_t(LoopIndex).bringtofront()

                    Next

                    For LoopIndex = 1 To 4

                        t8_t(LoopIndex).textalign = 2

                    Next
                    ' 12 × 3 = 36 for label 3, and 36 ÷ 3 returns to 12, so label 4 expects 3.
                    att_scrivi_tab_t_3(New Object() {"36", "3"}, {3, 4}, t8_t, True)


                End If

            ElseIf sotto_es > 1 Then

                att_scrivi_tab_t_3(0, 0, 0, 0)

            End If
        End If
    End Sub
    Private Sub esercizio03()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                Dim stato As Object = Game.memorizza(, , , , , , , , , , , True)
                Game.memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then
                    Game.scarica_es()
                    Dim testo As Object = "Completa il diagramma."

                    prep_cons.p_cons8(testo, 130, 14, 12, 1, True, spieg_scrivi_tab_t_3, 2)

                    prep_imm.p_im3_6({90},
                    {405},
                    {426},
                     {1.4},
                     {0}, {True})
                    Dim immag94 As Object = 80
                    Dim immag2 As Object = 242
                    Dim immag1 As Object = 400
                    Dim posy As Object = 280
                    Dim y1 As Object = 195
                    Dim y2 As Object = 375
                    ' Here the start 7 and the right-hand result 21 are shown, so labels 2 and 4
                    ' are the blanks.
                    prep_tx.p_t8({34}, {50}, New Object() {"7", "", "21", ""}, {immag94, immag2, immag1, immag2}, {posy, y1, posy, y2}, {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial", 14 * FontScale, FontStyle.Bold)})

                    For LoopIndex = 1 To 4
                        t8_t(LoopIndex).bringtofront()

                    Next

                    For LoopIndex = 1 To 4

                        t8_t(LoopIndex).textalign = 2

                    Next
                    ' Labels 2 and 4 both expect 3: 21 ÷ 7 = 3 gives the multiplier, and dividing
                    ' by the same 3 leads back to 7.
                    att_scrivi_tab_t_3(New Object() {"3", "3"}, {2, 4}, t8_t, True)

                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_tab_t_3(0, 0, 0, 0)

            End If
        End If
    End Sub
    Private Sub esercizio04()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                Dim stato As Object = Game.memorizza(, , , , , , , , , , , True)
                Game.memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then
                    Game.scarica_es()
                    Dim testo As Object = "Completa il diagramma."

                    prep_cons.p_cons8(testo, 130, 14, 12, 1, True, spieg_scrivi_tab_t_3, 2)

                    prep_imm.p_im3_6({90},
                        {405},
                        {426},
                         {1.4},
                         {0}, {True})
                    Dim immag94 As Object = 80
                    Dim immag2 As Object = 242
                    Dim immag1 As Object = 400
                    Dim posy As Object = 280
                    Dim y1 As Object = 195
                    Dim y2 As Object = 375


                    ' Start 8 and result 32 are shown, leaving the multiplier and divisor blank.
                    prep_tx.p_t8({34}, {50}, New Object() {"8", "", "32", ""}, {immag94, immag2, immag1, immag2}, {posy, y1, posy, y2}, {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial", 14 * FontScale, FontStyle.Bold)})

                    For LoopIndex = 1 To 4
                        t8_t(LoopIndex).bringtofront()

                    Next

                    For LoopIndex = 1 To 4

                        t8_t(LoopIndex).textalign = 2

                    Next
                    ' 32 ÷ 8 = 4 fills both label 2 and label 4.
                    att_scrivi_tab_t_3(New Object() {"4", "4"}, {2, 4}, t8_t, True)

                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_tab_t_3(0, 0, 0, 0)

            End If
        End If
    End Sub
    Private Sub esercizio05()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                Dim stato As Object = Game.memorizza(, , , , , , , , , , , True)
                Game.memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then
                    Game.scarica_es()
                    Dim testo As Object = "Completa il diagramma."

                    prep_cons.p_cons8(testo, 130, 14, 12, 1, True, spieg_scrivi_tab_t_3, 2)

                    prep_imm.p_im3_6({90},
                    {405},
                    {426},
                     {1.4},
                     {0}, {True})
                    Dim immag94 As Object = 80
                    Dim immag2 As Object = 242
                    Dim immag1 As Object = 400
                    Dim posy As Object = 280

                    Dim y1 As Object = 195
                    Dim y2 As Object = 375

                    ' This time the start is blank, and the multiplier 5 and result 30 are shown.
                    prep_tx.p_t8({34}, {50}, New Object() {"", "5", "30", ""}, {immag94, immag2, immag1, immag2}, {posy, y1, posy, y2}, {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial", 14 * FontScale, FontStyle.Bold)})

                    For LoopIndex = 1 To 4
                        t8_t(LoopIndex).bringtofront()

                    Next

                    For LoopIndex = 1 To 4

                        t8_t(LoopIndex).textalign = 2

                    Next
                    ' Label 1 expects 30 ÷ 5 = 6, and label 4 expects the divisor 5 that leads
                    ' from 30 back to 6.
                    att_scrivi_tab_t_3(New Object() {"6", "5"}, {1, 4}, t8_t, True)

                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_tab_t_3(0, 0, 0, 0)

            End If
        End If
    End Sub
    Private Sub esercizio06()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                Dim stato As Object = Game.memorizza(, , , , , , , , , , , True)
                Game.memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then
                    Game.scarica_es()
                    Dim testo As Object = "Completa il diagramma."

                    prep_cons.p_cons8(testo, 130, 14, 12, 1, True, spieg_scrivi_tab_t_3, 2)

                    prep_imm.p_im3_6({90},
                   {405},
                    {426},
                     {1.4},
                     {0}, {True})
                    Dim immag94 As Object = 80
                    Dim immag2 As Object = 242
                    Dim immag1 As Object = 400
                    Dim posy As Object = 280

                    Dim y1 As Object = 195
                    Dim y2 As Object = 375


                    ' Start blank again, with multiplier 8 and result 48 shown.
                    prep_tx.p_t8({34}, {50}, New Object() {"", "8", "48", ""}, {immag94, immag2, immag1, immag2}, {posy, y1, posy, y2}, {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial", 14 * FontScale, FontStyle.Bold)})

                    For LoopIndex = 1 To 4
                        t8_t(LoopIndex).bringtofront()

                    Next

                    For LoopIndex = 1 To 4

                        t8_t(LoopIndex).textalign = 2

                    Next

                    ' 48 ÷ 8 = 6 goes to the start label, and 8 goes to the lower divisor.
                    att_scrivi_tab_t_3(New Object() {"6", "8"}, {1, 4}, t8_t, True)

                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_tab_t_3(0, 0, 0, 0)

            End If
        End If
    End Sub
    Private Sub esercizio07()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                Dim stato As Object = Game.memorizza(, , , , , , , , , , , True)
                Game.memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then
                    Game.scarica_es()
                    Dim testo As Object = "Completa il diagramma."

                    prep_cons.p_cons8(testo, 130, 14, 12, 1, True, spieg_scrivi_tab_t_3, 2)

                    prep_imm.p_im3_6({90},
                   {405},
                   {426},
                   {1.4},
                     {0}, {True})
                    Dim immag94 As Object = 80
                    Dim immag2 As Object = 242
                    Dim immag1 As Object = 400
                    Dim posy As Object = 280

                    Dim y1 As Object = 195
                    Dim y2 As Object = 375


                    ' Start 6 and lower divisor 3 are shown, and the multiplier and result are
                    ' blank.
                    prep_tx.p_t8({34}, {50}, New Object() {"6", "", "", "3"}, {immag94, immag2, immag1, immag2}, {posy, y1, posy, y2}, {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial", 14 * FontScale, FontStyle.Bold)})

                    For LoopIndex = 1 To 4
                        t8_t(LoopIndex).bringtofront()

                    Next

                    For LoopIndex = 1 To 4

                        t8_t(LoopIndex).textalign = 2

                    Next
                    ' The index array sets the order, so "3" goes to label 2 and "18" to label 3,
                    ' from 6 × 3 = 18.
                    att_scrivi_tab_t_3(New Object() {"3", "18"}, {2, 3}, t8_t, True)


                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_tab_t_3(0, 0, 0, 0)

            End If
        End If
    End Sub
    Private Sub esercizio08()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                Dim stato As Object = Game.memorizza(, , , , , , , , , , , True)
                Game.memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then
                    Game.scarica_es()
                    Dim testo As Object = "Completa il diagramma."

                    prep_cons.p_cons8(testo, 130, 14, 12, 1, True, spieg_scrivi_tab_t_3, 2)

                    prep_imm.p_im3_6({90},
                   {405},
                   {426},
                   {1.4},
                     {0}, {True})

                    Dim immag94 As Object = 80
                    Dim immag2 As Object = 242
                    Dim immag1 As Object = 400
                    Dim posy As Object = 280
                    Dim y1 As Object = 195
                    Dim y2 As Object = 375


                    ' Start 9 and lower divisor 4 are shown, and the middle labels are blank.
                    prep_tx.p_t8({34}, {50}, New Object() {"9", "", "", "4"}, {immag94, immag2, immag1, immag2}, {posy, y1, posy, y2}, {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial", 14 * FontScale, FontStyle.Bold)})

                    For LoopIndex = 1 To 4
                        t8_t(LoopIndex).bringtofront()

                    Next

                    For LoopIndex = 1 To 4

                        t8_t(LoopIndex).textalign = 2

                    Next

                    ' 9 × 4 = 36 goes to label 3, and label 2 takes the 4 mirrored from the lower
                    ' divisor.
                    att_scrivi_tab_t_3(New Object() {"4", "36"}, {2, 3}, t8_t, True)

                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_tab_t_3(0, 0, 0, 0)

            End If
        End If
    End Sub
    Private Sub esercizio09()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                Dim stato As Object = Game.memorizza(, , , , , , , , , , , True)
                Game.memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then
                    Game.scarica_es()
                    Dim testo As Object = "Esegui sul quadrettato l'operazione che si deve fare per completare i cartellini del diagramma e poi completa i cartellini vuoti."

                    ' spieg_operaz pairs with the att_operaz_2 check armed at the end of this
                    ' branch, so this first step checks the grid operation rather than the labels.
                    prep_cons.p_cons8(testo, 130, 14, 12, 1, True, spieg_operaz, 2)
                    prep_imm.p_im3_6({90},
            {405},
            {426},
             {1.4},
             {0}, {True})

                    Dim immag94 As Object = 80
                    Dim immag2 As Object = 242
                    Dim immag1 As Object = 400
                    Dim posy As Object = 280

                    Dim y1 As Object = 195
                    Dim y2 As Object = 375

                    ' 123 and 7 are shown. Labels 3 and 4 stay blank here and are checked in this
                    ' exercise's second step.
                    prep_tx.p_t8({34}, {50}, New Object() {"123", "7", "", ""}, {immag94, immag2, immag1, immag2}, {posy, y1, posy, y2}, {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial", 14 * FontScale, FontStyle.Bold)})


                    For LoopIndex = 1 To 4
                        t8_t(LoopIndex).bringtofront()

                    Next

                    For LoopIndex = 1 To 4

                        t8_t(LoopIndex).textalign = 2

                    Next

                    ' Pre-filled grid tokens use paired coordinate arrays. "1", "2", "3" sit at
                    ' (2,2), (3,2), (4,2), "x" at (5,2), "7" at (4,3) under the 3, and "=" at
                    ' (5,3).
                    prep_operaz.p_operaz(20, 400, 30, 30, 6, 5, {"1", "2", "3", "x", "7", "="}, {2, 3, 4, 5, 4, 5}, {2, 2, 2, 2, 3, 3}, {2}, {4}, {3}, 18, 1)
                    ' Expected digits go to (4,4), (3,4) and (2,4). Read by first coordinate 2, 3,
                    ' 4 they give 8, 6, 1, which is 861 = 123 × 7. The trailing 6, 5 repeat the
                    ' pair given to p_operaz.
                    attiva.att_operaz_2({"1", "6", "8"}, {4, 3, 2}, {4, 4, 4}, {0}, {}, {}, 6, 5, 1)

                End If
            ElseIf sotto_es > 1 Then

                ' Later sub-steps call the grid checker with all-zero arguments instead of
                ' rebuilding the grid.
                attiva.att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)

            End If
        ElseIf CurrentExercise = 2 Then
            ' This is the second step, since prep_int sets eserc(9) = 2. Neither scarica_es nor
            ' p_t8 is called here, so t8_t is passed to the checker as the first step left it.
            If sotto_es = 1 Then
                Dim stato As Object = Game.memorizza(, , , , , , , , , , , True)
                Game.memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then

                    Dim testo As Object = "Completa il diagramma."

                    prep_cons.p_cons8(testo, 130, 14, 12, 1, True, spieg_scrivi_tab_t_3, 2)

                    Dim immag2 As Object = "861"
                    Dim immag1 As Object = "7"
                    ' The grid result 861 is expected in label 3 and the divisor 7 in label 4,
                    ' closing the loop 861 ÷ 7 = 123. The variable names are reused but hold
                    ' strings here.
                    att_scrivi_tab_t_3({immag2, immag1}, {3, 4}, t8_t, True)

                End If
            ElseIf sotto_es > 1 Then

                ' Later sub-steps of the second step re-invoke the label checker with zeros.
                att_scrivi_tab_t_3(0, 0, 0, 0)

            End If
        End If
    End Sub
    Private Sub esercizio10()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                Dim stato As Object = Game.memorizza(, , , , , , , , , , , True)
                Game.memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then
                    Game.scarica_es()
                    Dim testo As Object = "Esegui sul quadrettato l'operazione che si deve fare per completare i cartellini del diagramma e poi completa i cartellini vuoti."

                    prep_cons.p_cons8(testo, 130, 14, 12, 1, True, spieg_operaz, 2)

                    prep_imm.p_im3_6({90},
{405},
{426},
 {1.4},
     {0}, {True})


                    Dim immag94 As Object = 80
                    Dim immag2 As Object = 242
                    Dim immag1 As Object = 400
                    Dim posy As Object = 280
                    Dim y1 As Object = 195
                    Dim y2 As Object = 375

                    ' This is the only p_t8 call that passes 60 instead of 50 as its second
                    ' argument. These labels later receive the four-digit answer 2832.
                    prep_tx.p_t8({34}, {60}, New Object() {"236", "12", "", ""}, {immag94, immag2, immag1, immag2}, {posy, y1, posy, y2}, {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial", 14 * FontScale, FontStyle.Bold)})


                    For LoopIndex = 1 To 4
                        t8_t(LoopIndex).bringtofront()

                    Next

                    For LoopIndex = 1 To 4

                        t8_t(LoopIndex).textalign = 2

                    Next

                    ' 236 × 12 laid out with "2", "3", "6" at (3,2), (4,2), (5,2), "1" at (4,3)
                    ' under the 3, and "2" at (5,3) under the 6. The three small arrays hold two
                    ' entries each, where exercise 9 had one.
                    prep_operaz.p_operaz(20, 400, 30, 30, 7, 7, {"2", "3", "6", "x", "1", "2", "="}, {3, 4, 5, 6, 4, 5, 6}, {2, 2, 2, 2, 3, 3, 3}, {3, 2}, {4, 6}, {3, 4}, 18, 1)


                    ' Eleven expected entries in three rows. Row 4 holds 4, 7, 2 across 3 to 5
                    ' (236 × 2 = 472). Row 5 holds 2, 3, 6 across 2 to 4, with "-" at 5, where the
                    ' trailing zero of 236 × 10 = 2360 would go. Row 6 holds 2, 8, 3, 2, giving
                    ' 2832 = 472 + 2360.
                    attiva.att_operaz_2({"2", "7", "4", "-", "6", "3", "2", "2", "3", "8", "2"}, {5, 4, 3, 5, 4, 3, 2, 5, 4, 3, 2}, {4, 4, 4, 5, 5, 5, 5, 6, 6, 6, 6}, {7}, {}, {}, 7, 7, 1)
                End If
            ElseIf sotto_es > 1 Then

                attiva.att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)

            End If
        ElseIf CurrentExercise = 2 Then
            ' Second step of exercise 10, which again reuses t8_t from the first step without
            ' recreating it.
            If sotto_es = 1 Then
                Dim stato As Object = Game.memorizza(, , , , , , , , , , , True)
                Game.memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then

                    Dim testo As Object = "Completa il diagramma."

                    prep_cons.p_cons8(testo, 130, 14, 12, 1, True, spieg_scrivi_tab_t_3, 2)

                    Dim immag2 As Object = "2832"
                    Dim immag1 As Object = "12"
                    ' 2832 goes to label 3 and 12 to label 4, since 2832 ÷ 12 = 236 returns to the
                    ' start.
                    att_scrivi_tab_t_3({immag2, immag1}, {3, 4}, t8_t, True)

                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_tab_t_3(0, 0, 0, 0)

            End If
        End If
    End Sub
    Private Sub esercizio11()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                Dim stato As Object = Game.memorizza(, , , , , , , , , , , True)
                Game.memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then
                    Game.scarica_es()
                    Dim testo As Object = "Esegui sul quadrettato l'operazione che si deve fare per completare i cartellini del diagramma e poi completa i cartellini vuoti."

                    prep_cons.p_cons8(testo, 130, 14, 12, 1, True, spieg_operaz, 2)
                    prep_imm.p_im3_6({90},
        {405},
        {426},
         {1.4},
         {0}, {True})

                    Dim immag94 As Object = 80
                    Dim immag2 As Object = 242
                    Dim immag1 As Object = 400
                    Dim posy As Object = 280
                    Dim y1 As Object = 195
                    Dim y2 As Object = 375

                    ' The start and multiplier are blank, while 576 and the divisor 8 are shown,
                    ' so the diagram is solved by dividing.
                    prep_tx.p_t8({34}, {50}, New Object() {"", "", "576", "8"}, {immag94, immag2, immag1, immag2}, {posy, y1, posy, y2}, {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial", 14 * FontScale, FontStyle.Bold)})
                    For LoopIndex = 1 To 4
                        t8_t(LoopIndex).bringtofront()

                    Next

                    For LoopIndex = 1 To 4

                        t8_t(LoopIndex).textalign = 2

                    Next

                    ' Division layout: "5", "7", "6" at first coordinates 2 to 4, ":" at 5, "8" at
                    ' 6 and "=" at 7, all on second coordinate 2. The final argument is 0 here,
                    ' against 1 in the multiplication exercises.
                    prep_operaz.p_operaz(20, 400, 30, 30, 10, 5, {"5", "7", "6", ":", "8", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {3}, {4}, {3}, 18, 0)
                    ' Trace of 576 : 8: 57 ÷ 8 = 7 goes to (8,2), leaving remainder 1 at (3,3).
                    ' The 6 brought down to (4,3) forms 16, and 16 ÷ 8 = 2 goes to (9,2), leaving
                    ' remainder 0 at (4,4). The quotient is 72.
                    attiva.att_operaz_2({"7", "1", "6", "2", "0"}, {8, 3, 4, 9, 4}, {2, 3, 3, 2, 4}, {0}, {}, {}, 10, 5, 1)
                End If
            ElseIf sotto_es > 1 Then

                attiva.att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)

            End If
        ElseIf CurrentExercise = 2 Then
            If sotto_es = 1 Then
                Dim stato As Object = Game.memorizza(, , , , , , , , , , , True)
                Game.memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then

                    Dim testo As Object = "Completa il diagramma."

                    prep_cons.p_cons8(testo, 130, 14, 12, 1, True, spieg_scrivi_tab_t_3, 2)

                    Dim immag14 As Object = "72"
                    Dim immag13 As Object = "8"
                    ' This step fills labels 1 and 2 rather than 3 and 4, because 72 × 8 = 576 is
                    ' the forward path of the diagram.
                    att_scrivi_tab_t_3({immag14, immag13}, {1, 2}, t8_t, True)

                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_tab_t_3(0, 0, 0, 0)

            End If
        End If
    End Sub
    Private Sub esercizio12()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                Dim stato As Object = Game.memorizza(, , , , , , , , , , , True)
                Game.memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then
                    Game.scarica_es()
                    Dim testo As Object = "Esegui sul quadrettato l'operazione che si deve fare per completare i cartellini del diagramma e poi completa i cartellini vuoti."

                    prep_cons.p_cons8(testo, 130, 14, 12, 1, True, spieg_operaz, 2)
                    prep_imm.p_im3_6({90},
         {405},
         {426},
          {1.4},
     {0}, {True})
                    Dim immag94 As Object = 80
                    Dim immag2 As Object = 242
                    Dim immag1 As Object = 400
                    Dim posy As Object = 280
                    Dim y1 As Object = 195
                    Dim y2 As Object = 375
                    ' 744 and the divisor 6 are shown, and the start and multiplier are blank.
                    prep_tx.p_t8({34}, {50}, New Object() {"", "", "744", "6"}, {immag94, immag2, immag1, immag2}, {posy, y1, posy, y2}, {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial", 14 * FontScale, FontStyle.Bold)})

                    For LoopIndex = 1 To 4
                        t8_t(LoopIndex).bringtofront()

                    Next

                    For LoopIndex = 1 To 4

                        t8_t(LoopIndex).textalign = 2

                    Next

                    ' Same division layout as exercise 11, using 744 and 6. The 11, 6 pair is
                    ' repeated in the att_operaz_2 call.
                    prep_operaz.p_operaz(20, 400, 30, 30, 11, 6, {"7", "4", "4", ":", "6", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {3}, {4}, {3}, 18, 0)
                    ' Trace of 744 : 6: 7 ÷ 6 = 1 goes to (8,2), remainder 1 to (2,3), and the 4
                    ' brought down to (3,3) makes 14. Then 14 ÷ 6 = 2 goes to (9,2), remainder 2
                    ' to (3,4), and the 4 at (4,4) makes 24. Finally 24 ÷ 6 = 4 goes to (10,2) and
                    ' remainder 0 to (4,5), giving quotient 124.
                    attiva.att_operaz_2({"1", "1", "4", "2", "2", "4", "4", "0"}, {8, 2, 3, 9, 3, 4, 10, 4}, {2, 3, 3, 2, 4, 4, 2, 5}, {0}, {}, {}, 11, 6, 1)

                End If
            ElseIf sotto_es > 1 Then

                attiva.att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)

            End If
        ElseIf CurrentExercise = 2 Then
            If sotto_es = 1 Then
                Dim stato As Object = Game.memorizza(, , , , , , , , , , , True)
                Game.memorizza(, , , , , , , , , , , , , True)
                If stato = "inizio" Then

                    Dim testo As Object = "Completa il diagramma."

                    prep_cons.p_cons8(testo, 130, 14, 12, 1, True, spieg_scrivi_tab_t_3, 2)

                    Dim immag34 As Object = "124"
                    Dim immag32 As Object = "6"
                    ' 124 × 6 = 744, so labels 1 and 2 expect 124 and 6.
                    att_scrivi_tab_t_3({immag34, immag32}, {1, 2}, t8_t, True)

                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_tab_t_3(0, 0, 0, 0)

            End If
        End If
    End Sub
    ''' <summary>
    ''' With the result panel hidden, this only prepares the screen. With it visible, it resets
    ''' n_intervento, calls scarica_tutto, and then re-enters the current exercise through ritorno.
    ''' The two Visible tests cover both boolean values, so exactly one branch runs.
    ''' </summary>
    Sub inizio()
        If MainForm.ResultPanel.Visible = False Then
            ScreenPreparer.p_schermo()
        ElseIf MainForm.ResultPanel.Visible = True Then

            n_intervento = 0

            Game.scarica_tutto()

            ritorno()

        End If
    End Sub
    ''' <summary>
    ''' Sets progress state before the first dispatch. eserc is 1 for exercises 1 to 8 and 2 for 9
    ''' to 12, the same split as the CurrentExercise = 2 branches found in those procedures.
    ''' </summary>
    Sub prep_int()

        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 2
        eserc(10) = 2
        eserc(11) = 2
        eserc(12) = 2
        ' ult_eserc matches the last Case in ritorno, and the conta_es display is derived from it.
        ult_eserc = 12

        esercx = 1

        ' Every counter starts at 1 so the dispatched procedure enters its first-step setup
        ' branch.
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0

        ' Screen preparation runs only after all counters above are set.
        ScreenPreparer.prep_intervento()

    End Sub
    ''' <summary>
    ''' Public entry that forwards to the private ritorno dispatch.
    ''' </summary>
    Sub ritorno_int()

        ritorno()

    End Sub
    ''' <summary>
    ''' Shows how many exercises remain after the current one, then dispatches on esercx. For
    ''' example, esercx = 1 displays 11 and esercx = 12 displays 0. An esercx outside 1 to 12
    ''' matches no Case, so the display updates but no exercise runs.
    ''' </summary>
    Private Sub ritorno()

        ' The integer difference is assigned to text through late binding on the form's control.
        MainForm.conta_es.text = (ult_eserc - esercx)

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
