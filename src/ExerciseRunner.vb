' Runs a sequence of tenths exercises in which the pupil colours circles to match a fraction, a
' mixed number or a decimal, or writes the mixed number or decimal for circles that are already
' coloured. prep_int sets how many variants each exercise has and resets the counters. inizio and
' ritorno_int both lead to ritorno, which picks an esercizioNN routine from esercx. Each routine
' uses CurrentExercise (1 to 8) to choose its data with Choose. When sotto_es is 1 and the stored
' state is "inizio", it clears the screen, writes the instruction, and draws the sheet, the four
' circles and the labels in that order. It then passes the target values to att_cerchi_sett or
' att_scrivi_tab_t_3b.
Imports MathExercises.variabili_public
Module ExerciseRunner

    ''' <summary>
    ''' Colouring exercise. Odd variants give the target as an improper fraction such as 12/10, and
    ''' the next even variant gives the same amount as a mixed number, 1 e 2/10.
    ''' </summary>
    Private Sub esercizio01()
        ' The Or chain accepts only CurrentExercise 1 to 8. Every Choose below is 1-based and
        ' needs exactly eight entries in this order. Any other value skips the whole routine.
        If CurrentExercise = 1 Or CurrentExercise = 2 Or CurrentExercise = 3 Or CurrentExercise = 4 Or CurrentExercise = 5 Or CurrentExercise = 6 Or CurrentExercise = 7 Or CurrentExercise = 8 Then



            If sotto_es = 1 Then
                Dim n
                ' The screen is built only when the state is "inizio". Later sub-steps take the
                ' Else branch instead. A sotto_es of 0 or less does nothing.
                Dim stato = Game.memorizza(, , , , , , , , , , , True)
                Dim stato2 = Game.memorizza(, , , , , , , , , , , , , True)

                If stato = "inizio" Then
                    ' The previous exercise is cleared before anything new is drawn.
                    Game.scarica_es()

                    If CurrentExercise = 1 Then n = "Colora 12/10 di cerchio e poi premi 'Invio'. "

                    If CurrentExercise = 2 Then n = "Colora 1 e 2/10 di cerchio, cioè un cerchio intero e due decimi. "
                    If CurrentExercise = 3 Then n = "Colora 15/10 di cerchio e poi premi 'Invio'. "

                    If CurrentExercise = 4 Then n = "Colora 1 e 5/10 di cerchio, cioè un cerchio intero e 5 decimi. "
                    If CurrentExercise = 5 Then n = "Colora 23/10 di cerchio e poi premi 'Invio'. "

                    If CurrentExercise = 6 Then n = "Colora 2 e 3/10 di cerchio, cioè due cerchi e 3 decimi. "
                    If CurrentExercise = 7 Then n = "Colora 39/10 di cerchio e poi premi 'Invio'. "
                    If CurrentExercise = 8 Then n = "Colora 3 e 9/10 di cerchio, cioè 3 cechi e 9 decimi. "

                    Dim gen_spieg = spieg_cerchi_sett
                    ' The instruction text goes to p_cons8 together with spieg_cerchi_sett, the
                    ' explanation used by the circle-colouring exercises.
                    p_cons8(n, 90, 14, 12, 9, True, gen_spieg, 1)
                    Dim p1, p2, col_foglio, drg
                    p1 = 410
                    p2 = 560
                    drg = 0
                    col_foglio = 90
                    ' The sheet is drawn first. Refresh then forces the control to repaint at
                    ' once, before the circles are drawn over it.
                    p_foglio_dis_6(p1, p2, drg, col_foglio, Color.White, True)
                    MainForm.SourceControl.Refresh()

                    Dim cera, cerb, coll, angi, angf
                    cera = 140
                    cerb = 100
                    coll = 50
                    angi = 0
                    angf = 10
                    ' Each of the four circles gets angi = 0. In esercizio03 and esercizio05,
                    ' nonzero angi values add up to the expected answer, so here all four circles
                    ' start uncoloured.
                    p_cerchio_sett_2(cera, cerb, coll, angf, angi)
                    cera = 420
                    cerb = 100
                    coll = 50
                    angi = 0
                    angf = 10
                    p_cerchio_sett_2(cera, cerb, coll, angf, angi)
                    cera = 140
                    cerb = 280
                    coll = 50
                    angi = 0
                    angf = 10
                    p_cerchio_sett_2(cera, cerb, coll, angf, angi)
                    cera = 420
                    cerb = 280
                    coll = 50
                    angi = 0
                    angf = 10
                    p_cerchio_sett_2(cera, cerb, coll, angf, angi)

                    Dim cxc, cyc, n2

                    ' These centres must match the four circles drawn above, in the same order.
                    cxc = {140, 420, 140, 420}
                    cyc = {100, 100, 280, 280}
                    coll = 50
                    angf = Choose(CurrentExercise, 10, 10, 10, 10, 10, 10, 10, 10)
                    ' The target is a count of tenths. Variant 1 "12/10" and variant 2 "1 e 2/10"
                    ' both give 12, and variant 8 "3 e 9/10" gives 39. Four circles of 10 tenths
                    ' hold at most 40, so every target fits.
                    angi = Choose(CurrentExercise, 12, 12, 15, 15, 23, 23, 39, 39)
                    ' The untyped variables are Objects, so cerb, which was a y coordinate, is
                    ' reused here as a Boolean flag.
                    n2 = 0 : cerb = True
                    att_cerchi_sett(cxc, cyc, coll, angf, angi, n2, cerb)
                End If

            Else
                ' Any sub-step after the first calls att_cerchi_sett with all-zero arguments
                ' instead of rebuilding the screen.
                If sotto_es > 1 Then att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same colouring task as esercizio01. Here the target appears on a yellow tag as a whole part
    ''' plus a fraction over 10, and only variant 1 explains what a mixed number is.
    ''' </summary>
    Private Sub esercizio02()
        '   SCRIVERE MISCE

        If CurrentExercise = 1 Or CurrentExercise = 2 Or CurrentExercise = 3 Or CurrentExercise = 4 Or CurrentExercise = 5 Or CurrentExercise = 6 Or CurrentExercise = 7 Or CurrentExercise = 8 Then
            If sotto_es = 1 Then
                Dim n
                Dim stato = Game.memorizza(, , , , , , , , , , , True)
                Dim stato2 = Game.memorizza(, , , , , , , , , , , , , True)

                If stato = "inizio" Then
                    Game.scarica_es()

                    If CurrentExercise = 1 Then n = "Il numero che vedi scritto nel cartellino è un numero misto perché è formato da un " _
                            & "numero intero e da un numero frazionario. Colora la quantità indicata e poi premi " _
                            & "'Invio'."
                    If CurrentExercise > 1 Then n = "Colora la quantità indicata dal numero misto "


                    Dim gen_spieg = spieg_cerchi_sett
                    p_cons8(n, 90, 14, 12, 9, True, gen_spieg, 1)
                    Dim p1, p2, col_foglio, drg
                    p1 = 410
                    p2 = 560
                    drg = 0
                    col_foglio = 90
                    p_foglio_dis_6(p1, p2, drg, col_foglio, Color.White, True)
                    MainForm.SourceControl.Refresh()

                    Dim cera, cerb, coll, angi, angf
                    cera = 140
                    cerb = 100
                    coll = 50
                    angi = 0
                    angf = 10
                    p_cerchio_sett_2(cera, cerb, coll, angf, angi)
                    cera = 420
                    cerb = 100
                    coll = 50
                    angi = 0
                    angf = 10
                    p_cerchio_sett_2(cera, cerb, coll, angf, angi)
                    cera = 140
                    cerb = 280
                    coll = 50
                    angi = 0
                    angf = 10
                    p_cerchio_sett_2(cera, cerb, coll, angf, angi)
                    cera = 420
                    cerb = 280
                    coll = 50
                    angi = 0
                    angf = 10
                    p_cerchio_sett_2(cera, cerb, coll, angf, angi)


                    ' n is reused as the numerator shown on the tag, with angf = 10 as its
                    ' denominator. This list has to stay aligned with the whole parts on the next
                    ' lines and with the targets below.
                    coll = 40 : angi = 302 : cera = 514 : cerb = 30 : n = Choose(CurrentExercise, 2, 5, 3, 9, 5, 1, 7, 9) : angf = 10
                    p_fraz_t7_2(angi, cera, coll, cerb, n, angf, Color.Yellow, New Font("arial", 18 * FontScale, FontStyle.Bold), Color.Black)

                    angi = 250 : cera = 510 : cerb = 70 : coll = 110
                    ' These strings are the whole part of the tag. The spacing inside them is kept
                    ' exactly as written.
                    n = Choose(CurrentExercise, " 1  e", " 1  e", " 2  e", " 2  e", " 0  e", " 3  e", " 1  e", " 3  e")
                    p_misto_l2(angi, cera, cerb, coll, n, Color.Yellow, Color.Yellow, 16, Color.Black)

                    Dim cxc, cyc, n2
                    cxc = {140, 420, 140, 420}
                    cyc = {100, 100, 280, 280}
                    coll = 50
                    angf = Choose(CurrentExercise, 10, 10, 10, 10, 10, 10, 10, 10)
                    ' Target = whole part × 10 + numerator. For example, variant 4 is " 2  e" with
                    ' 9, giving 29, and variant 5 is " 0  e" with 5, giving 5.
                    angi = Choose(CurrentExercise, 12, 15, 23, 29, 5, 31, 17, 39)
                    n2 = 0 : cerb = True
                    att_cerchi_sett(cxc, cyc, coll, angf, angi, n2, cerb)
                End If

            Else
                If sotto_es > 1 Then att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Reverse of esercizio02. The circles are coloured in advance, the whole part is printed, and
    ''' the pupil types the numerator and then the denominator.
    ''' </summary>
    Private Sub esercizio03()
        If CurrentExercise = 1 Or CurrentExercise = 2 Or CurrentExercise = 3 Or CurrentExercise = 4 Or CurrentExercise = 5 Or CurrentExercise = 6 Or CurrentExercise = 7 Or CurrentExercise = 8 Then
            If sotto_es = 1 Then
                Dim n
                Dim stato = Game.memorizza(, , , , , , , , , , , True)
                Dim stato2 = Game.memorizza(, , , , , , , , , , , , , True)

                If stato = "inizio" Then
                    Game.scarica_es()

                    If CurrentExercise = 1 Then n = "Completa il cartellino giallo indicando con un numero misto la quantità rappresentata " _
                                        & "dal disegno. Dopo aver scritto il numeratore premere 'Invio' per passare al " _
                            & "denominatore."
                    If CurrentExercise > 1 Then n = "Completa il cartellino giallo."



                    Dim gen_spieg = spieg_scrivi_tab_t_3
                    p_cons8(n, 90, 14, 12, 9, True, gen_spieg, 1)
                    Dim p1, p2, col_foglio, drg
                    p1 = 410
                    p2 = 560
                    drg = 0
                    col_foglio = 90
                    p_foglio_dis_6(p1, p2, drg, col_foglio, Color.White, True)
                    MainForm.SourceControl.Refresh()

                    Dim cera, cerb, coll, angi, angf
                    cera = 140
                    cerb = 100
                    coll = 50
                    ' The four angi lists give the coloured tenths in each circle. Variant 1 is 10
                    ' + 2 + 0 + 0 = 12, which is 1 e 2/10. Variant 6 is 10 + 10 + 10 + 9 = 39,
                    ' which is 3 e 9/10.
                    angi = Choose(CurrentExercise, 10, 10, 7, 10, 10, 10, 10, 10)
                    angf = 10
                    p_cerchio_sett_2(cera, cerb, coll, angf, angi)
                    cera = 420
                    cerb = 100
                    coll = 50
                    angi = Choose(CurrentExercise, 2, 5, 0, 10, 10, 10, 1, 10)
                    angf = 10
                    p_cerchio_sett_2(cera, cerb, coll, angf, angi)
                    cera = 140
                    cerb = 280
                    coll = 50
                    angi = Choose(CurrentExercise, 0, 0, 0, 9, 7, 10, 0, 6)
                    angf = 10
                    p_cerchio_sett_2(cera, cerb, coll, angf, angi)
                    cera = 420
                    cerb = 280
                    coll = 50
                    angi = Choose(CurrentExercise, 0, 0, 0, 0, 0, 9, 0, 0)
                    angf = 10
                    p_cerchio_sett_2(cera, cerb, coll, angf, angi)

                    Dim n1, n2, n3, c, d, cxc, cyc, intero, opzioni

                    'input da disegno
                    p1 = 266
                    p2 = 504
                    angi = 40
                    cerb = 24
                    ' The empty numerator and denominator strings leave the fraction tag blank for
                    ' input. This call passes its arguments in a different order than the
                    ' p_fraz_t7_2 call in esercizio02.
                    n1 = ""
                    n2 = ""
                    coll = Color.Yellow
                    n = New Font("arial", 14 * FontScale, FontStyle.Bold)
                    n3 = Color.Black

                    p_fraz_t7_2(p1, p2, angi, cerb, n1, n2, coll, n, n3)


                    ' These are parallel two-entry arrays. Entry one carries the printed whole
                    ' part, and entry two carries an empty string.
                    p1 = {40, 60}
                    p2 = {160, 162}
                    angi = {190, 189}
                    cerb = {510, 500}
                    ' The whole part must equal the number of full circles above. Variant 3 has 7
                    ' tenths in total, so it shows " 0  e".
                    intero = Choose(CurrentExercise, " 1  e", " 1  e", " 0  e", " 2  e", " 2  e", " 3  e", " 1   e", " 2  e")
                    n = {intero, ""}
                    cxc = {New Font("Arial", 24 * FontScale, FontStyle.Bold)}
                    cyc = {1}
                    opzioni = {0, 1}
                    c = {Color.Yellow, Color.Yellow}
                    d = {Color.Black}
                    p_l2(p1, p2, n, angi, cerb, cxc, cyc, opzioni, c, d)

                    ' LoopIndex is not declared in this routine. These loops raise the text boxes
                    ' and labels above the drawn sheet so they stay visible.
                    For LoopIndex = 1 To 4
                        t7_t(LoopIndex).bringtofront()
                    Next LoopIndex


                    For LoopIndex = 1 To 2
                        LineLabels(LoopIndex).bringtofront()
                    Next LoopIndex


                    For LoopIndex = 1 To 4
                        t7_t(LoopIndex).borderstyle = 0
                    Next

                    Dim n5, q1, q2
                    ' n5 is the numerator that matches the coloured tenths: variant 4 is 10 + 10 +
                    ' 9 = 29, so it is "9". It is paired with "10" in q2 and with q1 = {1, 2}, in
                    ' line with the instruction to enter the numerator and then the denominator.
                    n5 = Choose(CurrentExercise, "2", "5", "7", "9", "7", "9", "1", "6")
                    q1 = {1, 2}
                    q2 = {n5, "10"}


                    attiva_scrivi_tab.att_scrivi_tab_t_3b(q2, q1, t7_t, True)
                End If


            Else
                ' As in the other exercises, later sub-steps call the activator with zeros only.
                If sotto_es > 1 Then attiva_scrivi_tab.att_scrivi_tab_t_3b(0, 0, 0, 0)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Colouring task in which the target is a decimal with one digit after the comma, shown on a
    ''' single yellow tag.
    ''' </summary>
    Private Sub esercizio04()
        '   tavolino DECIMALIO
        If CurrentExercise = 1 Or CurrentExercise = 2 Or CurrentExercise = 3 Or CurrentExercise = 4 Or CurrentExercise = 5 Or CurrentExercise = 6 Or CurrentExercise = 7 Or CurrentExercise = 8 Then
            If sotto_es = 1 Then
                Dim n
                Dim stato = Game.memorizza(, , , , , , , , , , , True)
                Dim stato2 = Game.memorizza(, , , , , , , , , , , , , True)

                If stato = "inizio" Then
                    Game.scarica_es()

                    If CurrentExercise = 1 Then n = "Anche i numeri decimali sono costituiti da una parte intera e una frazionaria. " _
                            & "Colora la quantità indicata dal numero decimale che vedi nel cartellino. Ti ricordo " _
                            & "che la prima cifra dopo la virgola rappresenta i decimi cioè devi colorare un " _
                            & "intero e 7 decimi."
                    If CurrentExercise > 1 Then n = "Colora la quantità indicata. "


                    Dim gen_spieg = spieg_cerchi_sett
                    p_cons8(n, 90, 14, 12, 9, True, gen_spieg, 1)
                    Dim p1, p2, col_foglio, drg
                    p1 = 400
                    p2 = 560
                    drg = 0
                    col_foglio = 90
                    p_foglio_dis_6(p1, p2, drg, col_foglio, Color.White, True)
                    MainForm.SourceControl.Refresh()

                    Dim cera, cerb, coll, angi, angf
                    cera = 140
                    cerb = 100
                    coll = 50
                    angi = 0
                    angf = 10
                    p_cerchio_sett_2(cera, cerb, coll, angf, angi)
                    cera = 420
                    cerb = 100
                    coll = 50
                    angi = 0
                    angf = 10
                    p_cerchio_sett_2(cera, cerb, coll, angf, angi)
                    cera = 140
                    cerb = 280
                    coll = 50
                    angi = 0
                    angf = 10
                    p_cerchio_sett_2(cera, cerb, coll, angf, angi)
                    cera = 420
                    cerb = 280
                    coll = 50
                    angi = 0
                    angf = 10
                    p_cerchio_sett_2(cera, cerb, coll, angf, angi)


                    Dim tx, ty, bx, by, c1, c, d1, d, d2

                    tx = {46}
                    ty = {120}
                    bx = {190}
                    by = {510}
                    ' The decimals use a comma separator. Both digits together give the count of
                    ' tenths: "2,9" means 29 and "0,5" means 5. The targets below must match this
                    ' list.
                    Dim Values = Choose(CurrentExercise, "1,7", "0,5", "1,3", "2,9", "3,3", "0,3", "1,1", "3,9")
                    n = {Values}
                    c1 = {New Font("Arial", 24 * FontScale, FontStyle.Bold)}
                    c = {1}
                    d1 = {1}
                    d = {Color.Yellow, Color.Yellow}
                    d2 = {Color.Black}
                    ' This is the one-entry form of the p_l2 call used in esercizio03, with the
                    ' same argument order.
                    p_l2(tx, ty, n, bx, by, c1, c, d1, d, d2)


                    Dim cxc, cyc, n1, plimpred
                    cxc = {140, 420, 140, 420}
                    cyc = {100, 100, 280, 280}
                    coll = 50
                    angf = Choose(CurrentExercise, 10, 10, 10, 10, 10, 10, 10, 10)
                    ' Each target is the tag value × 10, from "1,7" → 17 to "3,9" → 39.
                    angi = Choose(CurrentExercise, 17, 5, 13, 29, 33, 3, 11, 39)
                    n1 = 0 : plimpred = True
                    att_cerchi_sett(cxc, cyc, coll, angf, angi, n1, plimpred)
                End If

            Else
                If sotto_es > 1 Then att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
            End If
        End If

    End Sub
    ''' <summary>
    ''' The circles are coloured in advance, and the pupil types the matching decimal into one input
    ''' box.
    ''' </summary>
    Private Sub esercizio05()
        If CurrentExercise = 1 Or CurrentExercise = 2 Or CurrentExercise = 3 Or CurrentExercise = 4 Or CurrentExercise = 5 Or CurrentExercise = 6 Or CurrentExercise = 7 Or CurrentExercise = 8 Then
            If sotto_es = 1 Then
                Dim n
                Dim stato = Game.memorizza(, , , , , , , , , , , True)
                Dim stato2 = Game.memorizza(, , , , , , , , , , , , , True)

                If stato = "inizio" Then
                    Game.scarica_es()

                    If CurrentExercise = 1 Then n = "Scrivi con un numero decimale la quantità rappresentata con il disegno."
                    If CurrentExercise > 1 Then n = "Completa il cartellino giallo."



                    Dim gen_spieg = spieg_scrivi_tab_t_3
                    p_cons8(n, 90, 14, 12, 9, True, gen_spieg, 1)
                    Dim p1, p2, col_foglio, drg
                    p1 = 400
                    p2 = 560
                    drg = 0
                    col_foglio = 90
                    p_foglio_dis_6(p1, p2, drg, col_foglio, Color.White, True)
                    MainForm.SourceControl.Refresh()

                    Dim cera, cerb, coll, angi, angf
                    cera = 140
                    cerb = 100
                    coll = 50
                    ' Summed over the four lists, variant 4 gives 10 + 10 + 10 + 8 = 38 tenths,
                    ' which is "3,8". Variant 2 gives 6, which is "0,6".
                    angi = Choose(CurrentExercise, 10, 6, 10, 10, 3, 7, 10, 10)
                    angf = 10
                    p_cerchio_sett_2(cera, cerb, coll, angf, angi)
                    cera = 420
                    cerb = 100
                    coll = 50
                    angi = Choose(CurrentExercise, 5, 0, 5, 10, 0, 0, 10, 10)
                    angf = 10
                    p_cerchio_sett_2(cera, cerb, coll, angf, angi)
                    cera = 140
                    cerb = 280
                    coll = 50
                    angi = Choose(CurrentExercise, 0, 0, 0, 10, 0, 0, 10, 10)
                    angf = 10
                    p_cerchio_sett_2(cera, cerb, coll, angf, angi)
                    cera = 420
                    cerb = 280
                    coll = 50
                    angi = Choose(CurrentExercise, 0, 0, 0, 8, 0, 0, 1, 2)
                    angf = 10
                    p_cerchio_sett_2(cera, cerb, coll, angf, angi)

                    cerb = {100}
                    coll = {50}
                    ' The box position comes from Game.calc_posx and Game.calc_posy rather than
                    ' fixed coordinates.
                    cera = Game.calc_posx(250, 68, 1, 1)
                    angi = Game.calc_posy(520, 38, 1, 1)
                    n =
                    {""}
                    ' This creates one yellow box with empty text, stored as t8_t(1).
                    p_t8(coll, cerb, n, cera, angi, {Color.Yellow}, {Color.Black}, {New Font("arial", 24 * FontScale, FontStyle.Bold)})

                    For LoopIndex = 1 To 1
                        t8_t(LoopIndex).BringToFront()
                    Next LoopIndex

                    Dim n1, xc
                    ' n is reused as the decimal string that matches the drawn tenths. It keeps
                    ' the comma, for example "3,1" for 31 tenths.
                    n = Choose(CurrentExercise, "1,5", "0,6", "1,5", "3,8", "0,3", "0,7", "3,1", "3,2")

                    xc = {1}
                    n1 = {n}
                    ' The single expected string is paired with xc = {1} and handed to
                    ' att_scrivi_tab_t_3b along with the t8_t boxes.
                    attiva_scrivi_tab.att_scrivi_tab_t_3b(n1, xc, t8_t, True)
                End If


            Else
                If sotto_es > 1 Then attiva_scrivi_tab.att_scrivi_tab_t_3b(0, 0, 0, 0)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Exercises 6 to 12 have empty bodies, and prep_int gives them 0 variants.
    ''' </summary>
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
    ''' When ResultPanel is hidden, the screen is prepared. When it is showing, n_intervento is
    ''' reset, everything is cleared, and the current exercise is rebuilt through ritorno.
    ''' </summary>
    Public Sub inizio()
        With MainForm
            If .ResultPanel.Visible = False Then
                ScreenPreparer.p_schermo()
            ElseIf .ResultPanel.Visible = True Then
                n_intervento = 0 : Game.scarica_tutto() : ritorno()
            End If
        End With

    End Sub

    ''' <summary>
    ''' A count of 8 matches the eight CurrentExercise values that each of esercizio01 to
    ''' esercizio05 handles. ult_eserc = 5 marks the last exercise that has content.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 8
        eserc(2) = 8
        eserc(3) = 8
        eserc(4) = 8
        eserc(5) = 8
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 5
        ' All position counters restart at 1 before prep_intervento runs, so each session starts
        ' at variant 1 of exercise 1.
        esercx = 1 : CurrentExercise = 1 : sotto_es = 1 : sotto_sotto_es = 1 : NumberCount = 0
        ScreenPreparer.prep_intervento()
    End Sub

    Public Sub ritorno_int()
        ritorno()
    End Sub


    Private Sub ritorno()
        ' The counter shows how many exercises remain after the current one. With ult_eserc = 5
        ' and esercx = 2 it shows 3.
        MainForm.conta_es.text = ult_eserc - esercx
        ' A value of esercx outside 1 to 12 matches no Case, so nothing is built.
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
