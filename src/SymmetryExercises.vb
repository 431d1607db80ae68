''' <summary>
''' Presents a sequence of click-to-select image exercises on symmetry. prep_int marks exercises 1
''' to 9 as active in eserc, sets ult_eserc to 9 and resets esercx, CurrentExercise, sotto_es,
''' sotto_sotto_es and NumberCount before calling ScreenPreparer.prep_intervento. inizio and
''' ritorno_int then reach ritorno, which picks one exercise routine by esercx. Each filled routine
''' shows an Italian prompt on its first sub-step, lays out images by numeric id and registers the
''' clickable positions together with the correct ones. Later sub-steps only pass zeros to
''' att_risposte_im. The module has no fields of its own and works entirely through shared variables
''' such as esercx, CurrentExercise and sotto_es.
''' </summary>
Module SymmetryExercises

    ''' <summary>
    ''' Setup needs both guards to hold, CurrentExercise = 1 and sotto_es = 1; with sotto_es above 1
    ''' the routine only passes zeros, and with sotto_es of 0 or less it does nothing.
    ''' </summary>
    Private Sub esercizio01()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                ' memorizza gets Nothing for every argument except the twelfth, True; the screen
                ' is built only when it answers "inizio", so any other reply leaves this routine
                ' without effect.
                If Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("Quali di queste coppie di figure sono simmetriche? Indicale con un clic. Per sapere se due figure sono simmetriche dobbiamo immaginare di piegare il foglio lungo l'asse di simmetria e vedere se le due immagini si sovrappongono perfettamente.", 110, 12, 10, 8, True, "", 2)
                    ' Images 441 to 444 fill four positions at scale 0.8; the trailing 2, 2 in
                    ' both position calls match these four images, just as 4, 4 later match
                    ' sixteen.
                    prep_imm.p_im3_6(Game.calc_posx(40, 260, 2, 2), Game.calc_posy(320, 200, 2, 2), New Integer() {441, 442, 443, 444}, New Double() {0.8}, New Integer(0) {}, New Boolean() {True})
                    ' The first array lists clickable positions 1 to 4, the second the correct
                    ' ones; counted in the order the ids were passed, positions 2 and 4 are images
                    ' 442 and 444.
                    att_risp.att_risposte_im(New Integer() {1, 2, 3, 4}, New Integer() {2, 4}, True, True)
                End If
            ElseIf sotto_es > 1 Then
                ' On any later sub-step the same answer routine receives four zeros, and no new
                ' prompt or images are drawn.
                att_risp.att_risposte_im(0, 0, 0, 0)
            End If
        End If
    End Sub
    Private Sub esercizio02()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                If Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("Quali di queste coppie di figure sono simmetriche? Indicale con un clic.", 110, 12, 10, 8, True, "", 2)
                    ' Same layout as the first exercise with the next four ids and the same
                    ' correct positions 2 and 4; only the prompt is shorter.
                    prep_imm.p_im3_6(Game.calc_posx(40, 260, 2, 2), Game.calc_posy(320, 200, 2, 2), New Integer() {445, 446, 447, 448}, New Double() {0.8}, New Integer(0) {}, New Boolean() {True})
                    att_risp.att_risposte_im(New Integer() {1, 2, 3, 4}, New Integer() {2, 4}, True, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risp.att_risposte_im(0, 0, 0, 0)
            End If
        End If
    End Sub
    Private Sub esercizio03()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                If Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("Quali di queste coppie di figure sono simmetriche? Indicale con un clic.", 110, 12, 10, 8, True, "", 2)
                    ' Ids 450 and 449 are passed swapped, so position 1 shows 450; the correct
                    ' positions 1 and 4 therefore mean images 450 and 452.
                    prep_imm.p_im3_6(Game.calc_posx(50, 260, 2, 2), Game.calc_posy(320, 200, 2, 2), New Integer() {450, 449, 451, 452}, New Double() {0.8}, New Integer(0) {}, New Boolean() {True})
                    att_risp.att_risposte_im(New Integer() {1, 2, 3, 4}, New Integer() {1, 4}, True, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risp.att_risposte_im(0, 0, 0, 0)
            End If
        End If
    End Sub

    Private Sub esercizio04()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                If Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    ' The prompt switches to a horizontal axis, and the position arguments change
                    ' to 80, 330 and 240 for this and the next two exercises.
                    prep_cons.p_cons8("Ora l'asse di simmetria è orizzontale quindi bisogna immaginare di piegare il foglio dall'alto in basso per verificare se le immagini si sovrappongono. Quali, di queste coppie di figure, sono simmetriche?", 110, 12, 10, 8, True, "", 2)
                    prep_imm.p_im3_6(Game.calc_posx(80, 260, 2, 2), Game.calc_posy(330, 240, 2, 2), New Integer() {453, 454, 455, 456}, New Double() {0.8}, New Integer(0) {}, New Boolean() {True})
                    att_risp.att_risposte_im(New Integer() {1, 2, 3, 4}, New Integer() {2, 4}, True, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risp.att_risposte_im(0, 0, 0, 0)
            End If
        End If
    End Sub
    Private Sub esercizio05()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                If Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("Quali, di queste coppie di figure, sono simmetriche?", 110, 12, 10, 8, True, "", 2)
                    ' Ids are again out of order: position 1 is 458 and position 3 is 460, which
                    ' are the two correct answers {1, 3}.
                    prep_imm.p_im3_6(Game.calc_posx(80, 260, 2, 2), Game.calc_posy(330, 240, 2, 2), New Integer() {458, 457, 460, 459}, New Double() {0.8}, New Integer(0) {}, New Boolean() {True})
                    att_risp.att_risposte_im(New Integer() {1, 2, 3, 4}, New Integer() {1, 3}, True, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risp.att_risposte_im(0, 0, 0, 0)
            End If
        End If
    End Sub
    Private Sub esercizio06()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                If Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("Quali, di queste coppie di figure, sono simmetriche?", 110, 12, 10, 8, True, "", 2)
                    prep_imm.p_im3_6(Game.calc_posx(80, 260, 2, 2), Game.calc_posy(330, 240, 2, 2), New Integer() {461, 462, 463, 464}, New Double() {0.8}, New Integer(0) {}, New Boolean() {True})
                    ' Correct positions 2 and 4 map to images 462 and 464.
                    att_risp.att_risposte_im(New Integer() {1, 2, 3, 4}, New Integer() {2, 4}, True, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risp.att_risposte_im(0, 0, 0, 0)
            End If
        End If
    End Sub
    Private Sub esercizio07()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                If Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("La linea blu taglia queste immagini in due parti. Indica le figure che sono state tagliate in due parti SIMMETRICHE tra di loro.", 110, 12, 10, 2, True, "", 2)
                    ' s holds the sixteen image ids; they are not contiguous, jumping from 470 to
                    ' 481.
                    Dim s As Integer() = New Integer() {465, 466, 467, 468, 469, 470, 481, 482, 483, 484, 485, 486, 487, 488, 489, 490}
                    ' Display order is chosen by index into s, so position 1 shows s(3) = 468 and
                    ' position 2 shows s(12) = 487; the Object array carries the boxed ids in that
                    ' order.
                    prep_imm.p_im3_6(Game.calc_posx(60, 130, 4, 4), Game.calc_posy(200, 110, 4, 4), New Object() {s(3), s(12), s(6), s(14), s(4), s(5), s(15), s(7), s(10), s(9), s(8), s(11), s(1), s(13), s(0), s(2)}, New Double() {0.5}, New Integer(0) {}, New Boolean() {True})
                    ' Correct answers are display positions, not indices into s: position 1 is
                    ' s(3) = 468 and position 3 is s(6) = 481; nine of the sixteen positions are
                    ' correct.
                    att_risp.att_risposte_im(New Integer() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16}, New Integer() {1, 3, 5, 6, 8, 11, 13, 15, 16}, True, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risp.att_risposte_im(0, 0, 0, 0)
            End If
        End If
    End Sub
    Private Sub esercizio08()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                If Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("Quando una figura può essere tagliata in due parti simmetriche da una linea retta allora si dice che la figura possiede un asse di simmetria interno. Quali di queste figure possiede un asse di simmetria interno? Ce ne sono 12(attenzione: l'asse in queste figure può essere verticale oppure orizzontale).", 110, 12, 10, 2, True, "", 2)
                    prep_imm.p_im3_6(Game.calc_posx(60, 130, 4, 4), Game.calc_posy(200, 110, 4, 4), New Integer() {491, 492, 493, 494, 495, 496, 497, 498, 499, 500, 501, 502, 503, 504, 505, 506}, New Double() {0.5}, New Integer(0) {}, New Boolean() {True})
                    ' The twelve correct positions match the count stated in the prompt; since
                    ' images 491 to 506 are passed in order, position n shows image 490 + n.
                    att_risp.att_risposte_im(New Integer() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16}, New Integer() {2, 3, 4, 5, 6, 8, 9, 12, 13, 14, 15, 16}, True, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risp.att_risposte_im(0, 0, 0, 0)
            End If
        End If
    End Sub
    Private Sub esercizio09()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                If Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("Tra queste figure ce ne sono 3 che hanno 2 assi di simmetria interni cioè sono divise in 2 parti simmetriche da un asse verticale e anche da un asse orizzontale. Quali sono?", 110, 12, 10, 2, True, "", 2)
                    ' Reuses the same sixteen images as the previous exercise with a narrower
                    ' question.
                    prep_imm.p_im3_6(Game.calc_posx(60, 130, 4, 4), Game.calc_posy(200, 110, 4, 4), New Integer() {491, 492, 493, 494, 495, 496, 497, 498, 499, 500, 501, 502, 503, 504, 505, 506}, New Double() {0.5}, New Integer(0) {}, New Boolean() {True})
                    ' Positions 2, 9 and 16 (images 492, 499 and 506) are the three named in the
                    ' prompt, and each is also among the previous exercise's twelve answers.
                    att_risp.att_risposte_im(New Integer() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16}, New Integer() {2, 9, 16}, True, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risp.att_risposte_im(0, 0, 0, 0)
            End If
        End If
    End Sub
    Private Sub esercizio10()

    End Sub
    Private Sub esercizio11()

    End Sub
    Private Sub esercizio12()

    End Sub
    Private Sub esercizio13()

    End Sub
    '---------------- PROCEDURE PUBBLICHE ------------------------------------
    Public Sub inizio()
        ' With the result panel hidden the screen is prepared again; when it is shown,
        ' n_intervento goes back to 0 and Game.scarica_tutto runs before ritorno redraws the
        ' exercise for the current esercx.
        If MainForm.ResultPanel.Visible = False Then
            ScreenPreparer.p_schermo()
        ElseIf MainForm.ResultPanel.Visible = True Then
            n_intervento = 0
            Game.scarica_tutto()
            ritorno()
        End If
    End Sub
    ''' <summary>
    ''' Sets the values ritorno reads: esercx decides which routine runs, and ult_eserc is the base
    ''' of the remaining-count label.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 1
        ' Exercises 10 to 13 get 0 in eserc while 1 to 9 get 1, consistent with ult_eserc being 9.
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        eserc(13) = 0
        ult_eserc = 9
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1 ' variabile che mi individua i sottoesercizi
        sotto_sotto_es = 1 ' variabile che mi individua eventuali sotto_sottoesercizi interni
        NumberCount = 0
        ' prep_intervento is called last, after every counter above has been set.
        ScreenPreparer.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point that only forwards to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()

        ' Shows how many exercises remain after the current one: with ult_eserc 9 and esercx 1 the
        ' label reads 8, and at esercx 9 it reads 0; the integer is converted to text implicitly.
        MainForm.conta_es.Text = ult_eserc - esercx
        ' An esercx outside 1 to 13 matches no case, so nothing is set up; values 10 to 13 reach
        ' routines with empty bodies.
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
        End Select
    End Sub
End Module
