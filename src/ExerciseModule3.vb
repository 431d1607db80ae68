''' <summary>
''' Builds the screens of a four-step sequence of Italian-language exercises on sets. The first
''' shows a cat-and-dog diagram with a five-question answer table, and the next three share a
''' two-ellipse layout with eight pupil names to be moved into place. prep_int seeds the shared
''' flags and counters, then ritorno dispatches on esercx to the matching esercizioNN routine.
''' inizio either rebuilds the current exercise through ritorno, when the result panel is visible,
''' or calls p_schermo. Each exercise routine acts only when CurrentExercise is 1: it builds its
''' layout on sotto_es 1 and calls its att_ helper with no arguments on any later sotto_es.
''' </summary>
Module ExerciseModule3

    Private Sub esercizio01()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    ' The value returned by this call decides whether the layout is built. The
                    ' second memorizza call runs whatever it returned, so it happens on every
                    ' entry to sub-step 1.
                    Dim stato_inizio = memorizza(,,,,,,,,,,, True)
                    memorizza(,,,,,,,,,,,,, True)
                    If stato_inizio = "inizio" Then
                        '====================

                        '  testo
                        '  testoint

                        p_cons8("Elisabetta ha fatto un'indagine tra i suoi compagni di classe per sapere chi possiede un cane o un gatto ed ha rappresentato la situazione con questo diagramma." & Chr(13) & "Osserva questo diagramma e rispondi alle domande scritte sotto.", 100, 12, 12, 8, True, spieg_scrivi_tab_t_3, 3)

                        LineLabels(1).visible = False
                        LineLabels(2).visible = False

                        ' Comes after the two LineLabels are hidden and before p_l1_11, so l1_t(1)
                        ' and l1_t(2) below refer to the two captions created right after it.
                        p_p1_t_2({230}, {550}, {10}, {100}, {PictureBoxSizeMode.StretchImage}, {0}, {Color.Transparent}, {94})
                        p_nome_ins(,,,, Color.Cyan)
                        p_l1_11({20}, {70}, {"Possiedono un cane", "possiedono un gatto"}, calc_posx(10, 470, 1, 2), calc_posy(120, 60, 1, 2), {New Font("arial", 8 * FontScale, FontStyle.Bold)}, {1}, {1}, {Color.Red}, {Color.Transparent})

                        ' With AutoSize on and a maximum width of 150, the captions wrap onto more
                        ' lines instead of growing wider.
                        l1_t(1).AutoSize = True
                        l1_t(1).MaximumSize = New Size(150, 0)
                        l1_t(2).AutoSize = True
                        l1_t(2).MaximumSize = New Size(150, 0)
                        l1_t(1).bringtofront
                        l1_t(2).bringtofront

                        l1_t(2).textalign = 1

                        ' Fifteen entries, two of them empty, which the loop below treats as label
                        ' indices 3 to 17, after the two captions at 1 and 2.
                        p_l1_11({20}, {70}, {"Luisa", "", "Walter", "Luca", "Sara", "Mara", "Giovanni", "Elisabetta", "Giorgia", "Paolo", "Mauro", "Lisa", "Franca", "", "Manuel"}, calc_posx(85, 150, 5, 3), calc_posy(133, 40, 5, 3), {New Font("arial", 14 * FontScale, FontStyle.Bold)}, {1}, {0}, {Color.Black}, {Color.Transparent})

                        '  aggiornamento automatico
                        For LoopIndex = 3 To 17
                            l1_t(LoopIndex).AutoSize = True
                        Next
                        '  spostamento
                        For LoopIndex = 15 To 17
                            ' Only the last three entries, indices 15 to 17, drop by 50 pixels
                            ' scaled by FontScale; the other twelve keep the positions from
                            ' calc_posy.
                            l1_t(LoopIndex).top += 50 * FontScale
                        Next

                        '  p_t_7
                        p_t_7({30}, {558}, calc_posx(5, 68, 5, 1), calc_posy(400, 35, 5, 1), New Object() {"Quanti bambini possiedono un cane?                  ", "Quanti bambini possiedono un gatto?                 ", "Quanti bambini possiedono un cane e un gatto?       ", "Quanti bamb. non possiedono né un cane né un gatto?   ", "Quanti sono tutti i bambini della classe?           "}, 12, {Color.Yellow})

                        '  scrittura valori tabella
                        att_scrivi_tab_t_3({"7", "7", "3", "2", "13"}, {1, 2, 3, 4, 5}, TableData, True)

                        '====================
                    Else
                    End If
                ' On later sub-steps no layout is built again; only the table helper is called,
                ' with no arguments.
                Case > 1
                    att_scrivi_tab_t_3()
            End Select
        End If
    End Sub

    Private Sub esercizio02()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Dim stato_inizio = memorizza(,,,,,,,,,,, True)
                    memorizza(,,,,,,,,,,,,, True)
                    If stato_inizio = "inizio" Then
                        '====================

                        '  testo
                        '  testoint

                        p_cons8("Leggi il testo e poi metti i nomi degli alunni scritti in fondo nell'insieme appropriato. Per spostare i nomi leggi le spiegazioni a fianco.", 90, 12, 12, 2, True, spieg_spost_im_ins1_ok, 2)

                        ' The two string identifiers are the only layout argument that changes
                        ' between esercizio02, 03 and 04; everything else in the setup is the same
                        ' in all three.
                        p_rtb(120, 560,,, Color.Yellow, "probl_19", "f.i.n.e.19")

                        p_2elliss(10, 190, 220, 220, 220, 220, 350, 350, Color.Red, Color.DeepSkyBlue, 4)

                        LineLabels(1).visible = False
                        LineLabels(2).visible = False

                        p_p1_t_2({230}, {550}, {10}, {220}, {PictureBoxSizeMode.StretchImage}, {0}, {Color.Transparent}, {94})
                        p_nome_ins(,,,, Color.Cyan)

                        ' Places the same eight names in every one of the three exercises, laid
                        ' out by calc_posx and calc_posy starting at x 1 and y 450.
                        p_l1_11({35}, {90}, {"Paolo", "Walter", "Sara", "Luca", "Giovanni", "Vittoria", "Daniele", "Marina"}, calc_posx(1, 140, 2, 4), calc_posy(450, 35, 2, 4), {New Font("arial", 12 * FontScale, FontStyle.Bold)}, {2}, {0}, {Color.Black}, {Color.Transparent})

                        ' The entries of both arrays lie between 1 and 8, the same range as the
                        ' eight names just placed. The final True is passed only on this first
                        ' sub-step.
                        att_spost_cart_ins1_ins2_ok({4, 5, 3}, {3, 1, 2}, True)

                        '====================
                    Else
                    End If
                Case > 1
                    att_spost_cart_ins1_ins2_ok()
            End Select
        End If
    End Sub

    Private Sub esercizio03()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Dim stato_inizio = memorizza(,,,,,,,,,,, True)
                    memorizza(,,,,,,,,,,,,, True)
                    If stato_inizio = "inizio" Then
                        '====================

                        '  testo
                        '  testoint

                        p_cons8("Leggi il testo e poi metti i nomi degli alunni scritti in fondo nell'insieme appropriato. Per spostare i nomi leggi le spiegazioni a fianco.", 90, 12, 12, 2, True, spieg_spost_im_ins1_ok, 2)

                        p_rtb(120, 560,,, Color.Yellow, "probl_20", "f.i.n.e.20")

                        p_2elliss(10, 190, 220, 220, 220, 220, 350, 350, Color.Red, Color.DeepSkyBlue, 4)

                        LineLabels(1).visible = False
                        LineLabels(2).visible = False

                        p_p1_t_2({230}, {550}, {10}, {220}, {PictureBoxSizeMode.StretchImage}, {0}, {Color.Transparent}, {94})
                        p_nome_ins(,,,, Color.Cyan)

                        p_l1_11({35}, {90}, {"Paolo", "Walter", "Sara", "Luca", "Giovanni", "Vittoria", "Daniele", "Marina"}, calc_posx(1, 140, 2, 4), calc_posy(450, 35, 2, 4), {New Font("arial", 12 * FontScale, FontStyle.Bold)}, {2}, {0}, {Color.Black}, {Color.Transparent})

                        ' Unlike esercizio02, both arrays here have four entries.
                        att_spost_cart_ins1_ins2_ok({4, 5, 2, 6}, {7, 8, 4, 2}, True)

                        '====================
                    Else
                    End If
                Case > 1
                    att_spost_cart_ins1_ins2_ok()
            End Select
        End If
    End Sub

    Private Sub esercizio04()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Dim stato_inizio = memorizza(,,,,,,,,,,, True)
                    memorizza(,,,,,,,,,,,,, True)
                    If stato_inizio = "inizio" Then
                        '====================

                        '  testo
                        '  testoint

                        p_cons8("Leggi il testo e poi metti i nomi degli alunni scritti in fondo nell'insieme appropriato. Per spostare i nomi leggi le spiegazioni a fianco.", 90, 12, 12, 2, True, spieg_spost_im_ins1_ok, 2)

                        p_rtb(120, 560,,, Color.Yellow, "probl_21", "f.i.n.e.21")

                        p_2elliss(10, 190, 220, 220, 220, 220, 350, 350, Color.Red, Color.DeepSkyBlue, 4)

                        LineLabels(1).visible = False
                        LineLabels(2).visible = False

                        p_p1_t_2({230}, {550}, {10}, {220}, {PictureBoxSizeMode.StretchImage}, {0}, {Color.Transparent}, {94})
                        p_nome_ins(,,,, Color.Cyan)

                        p_l1_11({35}, {90}, {"Paolo", "Walter", "Sara", "Luca", "Giovanni", "Vittoria", "Daniele", "Marina"}, calc_posx(1, 140, 2, 4), calc_posy(450, 35, 2, 4), {New Font("arial", 12 * FontScale, FontStyle.Bold)}, {2}, {0}, {Color.Black}, {Color.Transparent})

                        ' The arrays differ in length (three and five entries), and 2, 4 and 7
                        ' appear in both.
                        att_spost_cart_ins1_ins2_ok({4, 2, 7}, {2, 4, 7, 5, 6}, True)

                        '====================
                    Else
                    End If
                Case > 1
                    att_spost_cart_ins1_ins2_ok()
            End Select
        End If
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
        ' When the result panel is showing, n_intervento is reset and scarica_tutto runs before
        ' ritorno, so the exercise at the current esercx is dispatched again.
        If MainForm.ResultPanel.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        Else
            p_schermo()
        End If
    End Sub

    Public Sub prep_int()
        ' Flags 1 to 4 are set to 1 and 5 to 12 to 0, which matches ult_eserc being 4.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' ult_eserc also feeds the counter shown in ritorno: with esercx at 1, conta_es reads 4 −
        ' 1 = 3.
        ult_eserc = 4
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0

        ' All the counters and indices are assigned before prep_intervento is called.
        prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry point to the private ritorno, so code outside the module can re-dispatch the
    ''' current exercise.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many exercises remain after the current one; at esercx 4 it reads 0.
        MainForm.conta_es.text = ult_eserc - esercx

        ' There is no Case Else, so an esercx outside 1 to 12 runs nothing after the counter is
        ' updated.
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
