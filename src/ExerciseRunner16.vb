''' <summary>
''' Runs a two-exercise lesson on sets built from the natural numbers 1 to 30. prep_int seeds the
''' shared counters: esercx, CurrentExercise, sotto_es and the per-exercise step counts in eserc.
''' inizio either draws the base screen or, when the result panel is visible, clears it and calls
''' ritorno, which dispatches to the esercizioNN routine chosen by esercx. Each routine branches on
''' CurrentExercise (the step) and sotto_es (the sub-step). On the first sub-step it builds the
''' screen only when memorizza returns "inizio", then hands control to an activation routine that
''' waits for input; later sub-steps call that same routine with zero arguments.
''' </summary>
Module ExerciseRunner16

#Region "Programma"

    ''' <summary>
    ''' Two-set exercise with A = multiples of 2 and B = multiples of 3: step 1 shows the numbers,
    ''' step 2 has them dragged into the sets, and step 3 asks for the sizes of the resulting
    ''' regions.
    ''' </summary>
    Private Sub esercizio01()

        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The two memorizza calls differ only in which flag is set, the 12th
                        ' argument here and the 14th on the next line; only the first call's
                        ' result decides whether the screen is built, so it must run before the
                        ' If.
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then
                            Dim a As String = "In questo esercizio costruiremo degli insiemi usando i numeri naturali dall' uno fino al trenta, cioè quelli che vedi scritti sulla destra. Premi 'Invio' prima di incominciare."
                            Dim b As String = ""
                            p_cons8(a, 90, 12, 12, 2, True, b, 2)
                            p_2elliss(10, 130, 110, 110, 240, 240, 220, 220, Color.Red, Color.DeepSkyBlue, 4)
                            LineLabels(1).visible = False
                            LineLabels(2).visible = False

                            p_p1_t_2(New Integer() {240}, New Integer() {350}, New Integer() {10}, New Integer() {110}, New PictureBoxSizeMode() {PictureBoxSizeMode.StretchImage}, New Integer(0) {}, New Color() {Color.Transparent}, {94})

                            ' ba holds the 30 values 1..30, each index 0..29 plus one, one per
                            ' number label; calc_posx and calc_posy are given 6 and 5, whose
                            ' product matches those 30 labels.
                            Dim ba(29) As Object
                            For LoopIndex = LBound(ba) To UBound(ba)
                                ba(LoopIndex) = LoopIndex + 1
                            Next LoopIndex

                            Dim bf = calc_posx(360, 40, 6, 5)
                            Dim bo = calc_posy(110, 40, 6, 5)
                            p_l1_11({25}, {35}, ba, bf, bo, New Font() {New Font("arial", 14 * FontScale, FontStyle.Bold)}, {2}, {1}, New Color() {Color.Red}, New Color() {Color.Transparent})

                            ' No answer is expected on this screen, so att_niente is the
                            ' activation and the student simply moves on with Enter, as the text
                            ' asks.
                            att_niente()
                        End If
                    ' Any sub-step after the first goes straight back to the same idle activation
                    ' without drawing anything again.
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then

                            Dim a As String = "Trascina con il mouse i multipli di due nell'insieme A e i multipli di tre nell'insieme B. Attenzione che alcuni numeri vanno messi in tutti e due gli insiemi. Quando hai finito, schiaccia il 'Invio'."
                            Dim b = spieg_spost_im_ins1_ok
                            p_cons8(a, 90, 12, 12, 2, True, b, 2)

                            ' The two arrays are the expected contents of A and B; 6, 12, 18, 24
                            ' and 30 appear in both, matching the text's warning that some numbers
                            ' belong in both sets.
                            att_spost_cart_ins1_ins2_ok({2, 4, 6, 8, 10, 12, 14, 16, 18, 20, 22, 24, 26, 28, 30}, {3, 6, 9, 12, 15, 18, 21, 24, 27, 30}, True)

                        End If
                    Case Is > 1
                        ' The expected sets are passed only on the first sub-step; later sub-steps
                        ' call the same routine with zeros instead.
                        att_spost_cart_ins1_ins2_ok(0, 0, 0)
                End Select

            Case 3
                Select Case sotto_es
                    Case 1
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then
                            Dim a As String = "Ora rispondi alle domande dei cartellini gialli."
                            Dim b = spieg_scrivi_tab_t_3

                            p_cons8(a, 90, 12, 12, 2, True, b, 2)

                            Dim a1 As String = "Quanti sono gli elementi dell'insieme A?   "
                            Dim b1 As String = "Quanti sono gli elementi dell'insieme B?   "
                            Dim c1 As String = "Quanti sono gli elementi dell'intersezione di A e B?  "
                            Dim d1 As String = "Quanti sono gli elementi che non appertengono né ad A né a B?  "
                            ' calc_posx and calc_posy are asked for 4 rows in 1 column, one
                            ' position per yellow card a1..d1; the card order fixes the order of
                            ' the answers passed below.
                            p_t_7({30}, {550}, calc_posx(5, 68, 4, 1), calc_posy(400, 40, 4, 1), New Object() {a1, b1, c1, d1}, 12, New Color() {Color.Yellow})
                            ' Answers for 1..30: A has 15 multiples of 2, B has 10 multiples of 3,
                            ' and A∩B holds the multiples of 6, which number 5. The union
                            ' therefore has 15 + 10 - 5 = 20 numbers, leaving 30 - 20 = 10 outside
                            ' both; the second array pairs each answer with card 1..4.
                            attiva_scrivi.att_scrivi_tab_t_3(New String() {"15", "10", "5", "10"}, {1, 2, 3, 4}, TableData, True)
                        End If
                    Case Is > 1

                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select


    End Sub

    ''' <summary>
    ''' Three-set version with A = multiples of 2, B = multiples of 3 and C = multiples of 5, using
    ''' the same three steps as esercizio01.
    ''' </summary>
    Private Sub esercizio02()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then
                            Dim a As String = "In questo esercizio costruiremo tre insiemi usando i primi 30 numeri naturali. Premi 'Invio' prima di incominciare."
                            Dim b As String = ""
                            p_cons8(a, 90, 12, 12, 2, True, b, 2)

                            ' Three images are drawn: the first and third from
                            ' mag_imm_picturebox(86), the second from mag_imm_picturebox(87),
                            ' placed index by index from the parallel coordinate and size arrays.
                            p_sh(New Integer() {150, 150, 150}, New Integer() {210, 210, 210}, New Integer() {10, 120, 55}, New Integer() {120, 120, 193}, New Object() {mag_imm_picturebox(86).Image, mag_imm_picturebox(87).Image, mag_imm_picturebox(86).Image}, New PictureBoxSizeMode() {PictureBoxSizeMode.StretchImage}, New Integer(0) {})
                            LineLabels(1).backcolor = Color.Transparent
                            LineLabels(2).backcolor = Color.Transparent
                            LineLabels(3).backcolor = Color.Transparent
                            LineLabels(3).bringtofront()
                            LineLabels(1).visible = False
                            LineLabels(2).visible = False
                            LineLabels(3).visible = False
                            p_p1_t_2(New Integer() {240}, New Integer() {320}, New Integer() {10}, New Integer() {110}, New PictureBoxSizeMode() {PictureBoxSizeMode.StretchImage}, New Integer(0) {}, New Color() {Color.Transparent}, {95})

                            Dim ea(39) As Object
                            ' The set names A, B and C are separate labels; they are brought to
                            ' the front just below so they stay above the images drawn earlier.
                            p_l2({30, 30, 30}, {30, 30, 30}, New Object() {"A", "B", "C"}, {30, 270, 50}, {105, 105, 290}, New Font() {New Font("arial", 12 * FontScale, FontStyle.Bold)}, {2}, {1}, New Color() {Color.Cyan}, New Color() {Color.Black})
                            SetTwoLabels(1).bringtofront()
                            SetTwoLabels(2).bringtofront()
                            SetTwoLabels(3).bringtofront()


                            Dim fb(29) As Object
                            For LoopIndex = LBound(fb) To UBound(fb)
                                fb(LoopIndex) = LoopIndex + 1
                            Next
                            Dim im_3 = calc_posx(360, 40, 6, 5)
                            Dim ri_3 = calc_posy(110, 40, 6, 5)

                            ' Same 1..30 grid as esercizio01, but with smaller labels (20 by 30
                            ' instead of 25 by 35) and a size-10 font instead of 14.
                            p_l1_11({20}, {30}, fb, im_3, ri_3, New Font() {New Font("arial", 10 * FontScale, FontStyle.Bold)}, {2}, {0}, New Color() {Color.Red}, New Color() {Color.Transparent})

                            att_niente()

                        End If
                    Case Is > 1
                        att_niente()


                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then

                            Dim a As String = "Metti i multipli di 2 nell'insieme A, i multipli di 3 nell'insieme B e i multipli di 5 nell'insieme C. Attenzione che alcuni numeri vanno messi in  due insiemi o anche in tutti e tre. Quando hai finito, schiaccia  'Invio'."
                            Dim b = spieg_spost_im_ins1_ok
                            p_cons8(a, 90, 12, 12, 2, True, b, 2)

                            ' Expected contents of A, B and C. 30 is in all three lists; for
                            ' example, 6 is in A and B, 10 in A and C, and 15 in B and C.
                            att_spost_cart_ins1_ins2_ins3_ok({2, 4, 6, 8, 10, 12, 14, 16, 18, 20, 22, 24, 26, 28, 30}, {3, 6, 9, 12, 15, 18, 21, 24, 27, 30}, {5, 10, 15, 20, 25, 30}, True)

                        End If
                    Case Is > 1
                        att_spost_cart_ins1_ins2_ins3_ok(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then
                            Dim a As String = "Ora rispondi alle domande dei cartellini gialli."
                            Dim b = spieg_scrivi_tab_t_3

                            p_cons8(a, 90, 12, 12, 2, True, b, 2)

                            Dim a1 As String = "Quanti sono gli elementi dell'insieme A?   "
                            Dim b1 As String = "Quanti sono gli elementi dell'insieme B?   "
                            Dim c1 As String = "Quanti sono gli elementi dell'dell'insieme C?  "

                            Dim d1 As String = "Quanti sono gli elementi che  appertengono all'intersezione di A e B?  "
                            Dim e1 As String = "Quanti sono gli elementi che  appertengono all'intersezione di A e C?  "
                            Dim f1 As String = "Quanti sono gli elementi che  appertengono all'intersezione di B e C?  "
                            Dim g1 As String = "Quanti sono gli elementi che  appertengono all'intersezione di A,B e C?  "
                            Dim h1 As String = "Quanti sono gli elementi che non appertengono né ad A né a B né a C?  "

                            ' Eight cards a1..h1 are stacked in a single column 32 apart starting
                            ' at 340, with font size 10 so all of them fit.
                            p_t_7({27}, {550}, calc_posx(5, 68, 8, 1), calc_posy(340, 32, 8, 1), New Object() {a1, b1, c1, d1, e1, f1, g1, h1}, 10, New Color() {Color.Yellow})
                            ' Answers by inclusion-exclusion on 1..30: |A| = 15, |B| = 10, |C| =
                            ' 6; A∩B (multiples of 6) = 5, A∩C (multiples of 10) = 3, B∩C
                            ' (multiples of 15) = 2, and A∩B∩C = {30} = 1. The union is
                            ' 15+10+6-5-3-2+1 = 22, so 30 - 22 = 8 lie outside all three.
                            attiva_scrivi.att_scrivi_tab_t_3(New String() {"15", "10", "6", "5", "3", "2", "1", "8"}, {1, 2, 3, 4, 5, 6, 7, 8}, TableData, True)
                        End If
                    Case Is > 1

                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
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

#End Region '###########################################

#Region "Generali"

    ''' <summary>
    ''' While the result panel is hidden this only draws the base screen. Once it is visible, it
    ''' resets n_intervento, unloads the current controls with scarica_tutto and redraws the current
    ''' step through ritorno.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.ResultPanel.Visible
            Case False
                p_schermo()
            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select

    End Sub

    ''' <summary>
    ''' Exercises 1 and 2 each get three steps (CurrentExercise 1..3) and the rest get none, with
    ''' ult_eserc = 2 marking the last exercise. All position counters restart at 1 before
    ''' prep_intervento runs.
    ''' </summary>
    Public Sub prep_int()

        eserc(1) = 3
        eserc(2) = 3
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
        NumberCount = 0

        prep_intervento()
    End Sub

    ''' <summary>
    ''' Public wrapper so other code can redraw the current step without reaching the private
    ''' ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many exercises remain after this one: with ult_eserc = 2, esercx 1 shows 1 and
        ' esercx 2 shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' esercx only picks the exercise; each esercizioNN reads CurrentExercise and sotto_es
        ' itself, so those must already be set before this dispatch.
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

#End Region 'generali

End Module
