''' <summary>
''' Runs a ten-exercise lesson on sorting triangles by their sides and by their angles. prep_int
''' sets how many variants each exercise has and resets the position counters, and ritorno calls the
''' routine for the current esercx. Each routine acts only when CurrentExercise is one of its
''' variants, then branches on sotto_es: step 1 builds the screen when Game.memorizza returns
''' "inizio", and any later step calls the same checking routine with zero arguments. Exercises 1–3
''' and 6–8 are set-building tasks over fifteen images, 4 and 9 are multiple choice, and 5 and 10
''' ask for a typed word; inizio either prepares the screen or, when the result panel is showing,
''' clears everything and re-enters ritorno.
''' </summary>
Module ExerciseModule2

    ''' <summary>
    ''' Equilateral subset exercise, with a single variant, matching eserc(1) = 1 in prep_int.
    ''' </summary>
    Private Sub esercizio01()

        If CurrentExercise = 1 Then

            Select Case sotto_es

                Case 1

                    Dim btnok0 = Game.memorizza(, , , , , , , , , , , True)
                    Dim ins_posok1 = Game.memorizza(, , , , , , , , , , , , , True)

                    ' The screen is built only when this call returns "inizio"; any other result
                    ' leaves step 1 with nothing to do.
                    If btnok0 = "inizio" Then

                        Dim cons As String = "Da questo insieme di triangoli forma il sottoinsieme dei triangoli equilateri(ce ne sono 2). I triangoli equilateri hanno tutti i lati della stessa lunghezza. Per trasportare gli elementi dentro l'insieme vedi spiegazioni a fianco."
                        Dim sp_im = spieg_spost_im

                        p_cons8(cons, 100, 12, 12, 0, True, sp_im, 3)
                        p_elliss(10, 120, 200, 500, Color.Red, 3)



                        Dim r(0) As Integer
                        ' The last two arguments, 3 and 5, multiply to 15, the number of entries
                        ' in n_im2 below; posy uses the same pair.
                        Dim posx = Game.calc_posx(5, 118, 3, 5)
                        Dim posy = Game.calc_posy(400, 90, 3, 5)


                        Dim sca As Double() = {1.2}


                        Dim n_im2 As Integer() = {403, 404, 405, 406, 407, 408, 409, 410, 411, 412, 413, 414, 415, 416, 417}
                        'esercizio equilatero
                        p_im2(posx, posy, n_im2, sca, r)
                        ' Index 15 equals nst and the count of n_im2 entries, and no nome_st list
                        ' in this module contains 15.
                        pt(15).visible = False

                        Dim nst = 15
                        ' Two entries, as the prompt says ("ce ne sono 2"). The lists in exercises
                        ' 1, 2 and 3 have no value in common and together hold each of 1 to 14
                        ' exactly once, so changing one list normally means changing another.
                        Dim nome_st() = {7, 14}
                        att_spost_im_ins1_ok3(nome_st, nst)


                    End If

                ' Every later step calls the checker with zeros; the expected list and nst are
                ' passed only in step 1.
                Case Is > 1

                    att_spost_im_ins1_ok3(0, 0)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Isosceles subset exercise, laid out like esercizio01 but with its own prompt and expected
    ''' list.
    ''' </summary>
    Private Sub esercizio02()

        If CurrentExercise = 1 Then

            Select Case sotto_es

                Case 1


                    Dim btnok0 = Game.memorizza(, , , , , , , , , , , True)
                    Dim ins_posok1 = Game.memorizza(, , , , , , , , , , , , , True)

                    If btnok0 = "inizio" Then


                        Dim cons As String = "Da questo insieme di triangoli forma il sottoinsieme dei triangoli isosceli(ce ne sono 6). I triangoli isosceli hanno due lati della stessa lunghezza."
                        Dim sp_im = spieg_spost_im

                        p_cons8(cons, 100, 12, 12, 0, True, sp_im, 3)
                        p_elliss(10, 120, 200, 500, Color.Red, 3)

                        Dim r(0) As Integer
                        Dim posx = Game.calc_posx(5, 118, 3, 5)
                        Dim posy = Game.calc_posy(400, 90, 3, 5)

                        Dim sca As Double() = {1.2}

                        ' Unlike exercise 1, the fifteenth entry repeats 403 instead of 417.
                        Dim n_im2 As Integer() = {403, 404, 405, 406, 407, 408, 409, 410, 411, 412, 413, 414, 415, 416, 403}
                        'esercizio isoscele
                        p_im2(posx, posy, n_im2, sca, r)

                        pt(15).visible = False

                        Dim nst = 15
                        ' Six entries, matching "ce ne sono 6" in the prompt.
                        Dim nome_st() = {4, 5, 6, 11, 12, 13}
                        att_spost_im_ins1_ok3(nome_st, nst)


                    End If

                Case Is > 1

                    att_spost_im_ins1_ok3(0, 0)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Scalene subset exercise, with the same layout as the isosceles one.
    ''' </summary>
    Private Sub esercizio03()

        If CurrentExercise = 1 Then

            Select Case sotto_es

                Case 1

                    Dim btnok0 = Game.memorizza(, , , , , , , , , , , True)
                    Dim ins_posok1 = Game.memorizza(, , , , , , , , , , , , , True)

                    If btnok0 = "inizio" Then


                        Dim cons As String = "Da questo insieme di triangoli forma il sottoinsieme dei triangoli scaleni(ce ne sono 6). I triangoli scaleni hanno tutti i lati di lunghezza differente."
                        Dim sp_im = spieg_spost_im

                        p_cons8(cons, 100, 12, 12, 0, True, sp_im, 3)
                        p_elliss(10, 120, 200, 500, Color.Red, 3)

                        Dim r(0) As Integer
                        Dim posx = Game.calc_posx(5, 118, 3, 5)
                        Dim posy = Game.calc_posy(400, 90, 3, 5)

                        Dim sca As Double() = {1.2}

                        Dim n_im2 As Integer() = {403, 404, 405, 406, 407, 408, 409, 410, 411, 412, 413, 414, 415, 416, 403}
                        'esercizio scaleno
                        p_im2(posx, posy, n_im2, sca, r)


                        pt(15).visible = False

                        Dim nst = 15
                        ' Six entries, matching the prompt; these are the values 1 to 14 left over
                        ' by exercises 1 and 2.
                        Dim nome_st() = {1, 2, 3, 8, 9, 10}
                        att_spost_im_ins1_ok3(nome_st, nst)


                    End If

                Case Is > 1

                    att_spost_im_ins1_ok3(0, 0)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Multiple choice on side type, with six variants matching eserc(4) = 6. The guard admits only
    ''' CurrentExercise 1 to 6, which keeps every Choose call below in range, since Choose returns
    ''' Nothing for an index outside its list.
    ''' </summary>
    Private Sub esercizio04()

        If CurrentExercise = 1 OrElse CurrentExercise = 2 OrElse CurrentExercise = 3 OrElse CurrentExercise = 4 OrElse CurrentExercise = 5 OrElse CurrentExercise = 6 Then


            Select Case sotto_es

                Case 1

                    Dim btnok0 = Game.memorizza(, , , , , , , , , , , True)

                    If btnok0 = "inizio" Then

                        ' Called before anything is drawn; the single-variant set exercises don't
                        ' call it.
                        Game.scarica_es()

                        Dim cons As String = "Osserva la lunghezza dei lati di questo triangolo. Di quale tipo di triangolo si tratta? Scegli la giusta risposta."
                        Dim nt As String = ""

                        p_cons8(cons, 80, 14, 10, 2, True, nt, 2)

                        Dim r(0) As Integer
                        ' Example: CurrentExercise = 3 gives y = 170 and image 473.
                        Dim y = Choose(CurrentExercise, 210, 170, 170, 170, 170, 130)
                        Dim n_im2 As Object() = {y}
                        Dim posx As Integer() = {370}
                        Dim posy As Double() = {0.4}
                        Dim im2 As Object() = {Choose(CurrentExercise, 471, 472, 473, 474, 475, 476)}
                        p_im2(n_im2, posx, im2, posy, r)

                        Dim stsc = "Triangolo scaleno"
                        Dim stis = "Triangolo isoscele"
                        Dim stva = "Triangolo equilatero"
                        ' This order fixes the answer numbers used below: 1 scaleno, 2 isoscele, 3
                        ' equilatero.
                        Dim n_st As Object() = {stsc, stis, stva}

                        Dim lun As Integer() = {200}
                        Dim ri As Integer() = {30}
                        ' The last two arguments, 3 and 1, multiply to 3, the number of entries in
                        ' n_st.
                        Dim posx1 = Game.calc_posx(200, 180, 3, 1)
                        Dim posy1 = Game.calc_posy(400, 30, 3, 1)
                        Dim nst = 12
                        p_c_6(ri, lun, posx1, posy1, nst, n_st)
                        ' Trace: CurrentExercise = 3 shows image 473 and expects answer 2,
                        ' "Triangolo isoscele". So this code treats 471–472 as scalene, 473–474 as
                        ' isosceles and 475–476 as equilateral, and esercizio05 expects the same
                        ' words for the same images.
                        Dim pos_co1 = Choose(CurrentExercise, {1}, {1}, {2}, {2}, {3}, {3})
                        att_risp.att_risposte_c(pos_co1, False)


                    End If

                Case Is > 1

                    att_risp.att_risposte_c(0, 0)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Typed-answer version of esercizio04, using the same images and y values for each variant.
    ''' </summary>
    Private Sub esercizio05()
        If CurrentExercise = 1 OrElse CurrentExercise = 2 OrElse CurrentExercise = 3 OrElse CurrentExercise = 4 OrElse CurrentExercise = 5 OrElse CurrentExercise = 6 Then

            Select Case sotto_es

                Case 1

                    Dim btnok0 = Game.memorizza(, , , , , , , , , , , True)

                    If btnok0 = "inizio" Then

                        Game.scarica_es()

                        Dim cons As String = "Osserva la lunghezza dei lati di questo triangolo. Di quale tipo di triangolo si tratta? Completa il cartellino."
                        Dim nt As String = ""

                        p_cons8(cons, 80, 14, 10, 2, True, nt, 2)

                        Dim r(0) As Integer
                        Dim y = Choose(CurrentExercise, 210, 170, 170, 170, 170, 130)

                        Dim n_im2 As Object() = {y}
                        Dim posx As Integer() = {370}
                        Dim posy As Double() = {0.4}
                        Dim im2 As Object() = {Choose(CurrentExercise, 471, 472, 473, 474, 475, 476)}
                        p_im2(n_im2, posx, im2, posy, r)

                        Dim col As Color() = {Color.Black}
                        ' The size scales with FontScale, so 18 is the size when FontScale is 1.
                        Dim nt1 = New Font() {New Font("arial", 18 * FontScale, FontStyle.Bold)}
                        Dim x As Integer() = {300}
                        Dim y1 As Integer() = {40}
                        Dim r1 As Integer() = {130}
                        Dim c As Integer() = {400}
                        Dim c1 As Color() = {Color.Yellow}
                        ' Fixed text; the pupil's typed word is checked against n below.
                        Dim text As String() = {"Triangolo "}
                        p_t(y1, x, text, r1, c, c1, col, nt1)


                        Dim nst As Integer() = {1}
                        ' Example: CurrentExercise = 5 shows image 475 and expects "equilatero",
                        ' which agrees with answer 3 in esercizio04.
                        Dim n = Choose(CurrentExercise, "scaleno", "scaleno", "isoscele", "isoscele", "equilatero", "equilatero")
                        Dim nome As Object() = {n}
                        ' nome and nst hold one entry each.
                        attiva_scrivi.att_scrivi_tab_t_3(nome, nst, TableData, True)

                    End If

                Case Is > 1

                    ' Four zeros, matching the four arguments passed in step 1.
                    attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Obtuse subset exercise. The prompt gives no count, but the expected list has four entries.
    ''' </summary>
    Private Sub esercizio06()

        If CurrentExercise = 1 Then

            Select Case sotto_es

                Case 1

                    Dim btnok0 = Game.memorizza(, , , , , , , , , , , True)
                    Dim ins_posok1 = Game.memorizza(, , , , , , , , , , , , , True)

                    If btnok0 = "inizio" Then

                        Dim cons As String = "Da questo insieme di triangoli forma il sottoinsieme dei triangoli ottusangoli. I triangoli ottusangoli hanno un angolo ottuso cioè maggiore di 90 gradi. Per trasportare gli elementi dentro l'insieme vedi spiegazioni a fianco."
                        Dim sp_im = spieg_spost_im

                        p_cons8(cons, 100, 12, 12, 0, True, sp_im, 3)
                        p_elliss(10, 120, 200, 500, Color.Red, 3)

                        Dim r(0) As Integer
                        Dim posx = Game.calc_posx(5, 118, 3, 5)
                        Dim posy = Game.calc_posy(400, 90, 3, 5)

                        Dim sca As Double() = {1.2}

                        Dim n_im2 As Integer() = {403, 404, 405, 406, 407, 408, 409, 410, 411, 412, 413, 414, 415, 416, 417}
                        p_im2(posx, posy, n_im2, sca, r)


                        pt(15).visible = False

                        Dim nst = 15
                        ' The lists of exercises 6, 7 and 8 have no value in common and cover 1 to
                        ' 14 exactly once, as those of exercises 1 to 3 do.
                        Dim nome_st() = {2, 6, 9, 13}
                        att_spost_im_ins1_ok3(nome_st, nst)


                    End If

                Case Is > 1

                    att_spost_im_ins1_ok3(0, 0)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Right-angle subset exercise, with the same fifteen images and layout as the other set
    ''' exercises.
    ''' </summary>
    Private Sub esercizio07()

        If CurrentExercise = 1 Then

            Select Case sotto_es

                Case 1


                    Dim btnok0 = Game.memorizza(, , , , , , , , , , , True)
                    Dim ins_posok1 = Game.memorizza(, , , , , , , , , , , , , True)

                    If btnok0 = "inizio" Then


                        Dim cons As String = "Da questo insieme di triangoli forma il sottoinsieme dei triangoli rettangoli(ce ne sono 4). I triangoli rettangoli hanno un angolo retto cioè uguale a 90 gradi. Per trasportare gli elementi dentro l'insieme vedi spiegazioni a fianco."
                        Dim sp_im = spieg_spost_im

                        p_cons8(cons, 100, 12, 12, 0, True, sp_im, 3)
                        p_elliss(10, 120, 200, 500, Color.Red, 3)

                        Dim r(0) As Integer
                        Dim posx = Game.calc_posx(5, 118, 3, 5)
                        Dim posy = Game.calc_posy(400, 90, 3, 5)

                        Dim sca As Double() = {1.2}

                        Dim n_im2 As Integer() = {403, 404, 405, 406, 407, 408, 409, 410, 411, 412, 413, 414, 415, 416, 417}
                        p_im2(posx, posy, n_im2, sca, r)
                        pt(15).visible = False

                        Dim nst = 15
                        ' Four entries, matching "ce ne sono 4".
                        Dim nome_st() = {3, 5, 10, 12}
                        att_spost_im_ins1_ok3(nome_st, nst)


                    End If

                Case Is > 1

                    att_spost_im_ins1_ok3(0, 0)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Acute subset exercise; its list completes the angle split with exercises 6 and 7.
    ''' </summary>
    Private Sub esercizio08()

        If CurrentExercise = 1 Then

            Select Case sotto_es

                Case 1

                    Dim btnok0 = Game.memorizza(, , , , , , , , , , , True)
                    Dim ins_posok1 = Game.memorizza(, , , , , , , , , , , , , True)

                    If btnok0 = "inizio" Then


                        Dim cons As String = "Da questo insieme di triangoli forma il sottoinsieme dei triangoli acutangoli(ce ne sono 6). I triangoli acutangoli hanno tutti e 3 gli angoli acuti cioè minori di 90 gradi. Per trasportare gli elementi dentro l'insieme vedi spiegazioni a fianco."
                        Dim sp_im = spieg_spost_im

                        p_cons8(cons, 100, 12, 12, 0, True, sp_im, 3)
                        p_elliss(10, 120, 200, 500, Color.Red, 3)

                        Dim r(0) As Integer
                        Dim posx = Game.calc_posx(5, 118, 3, 5)
                        Dim posy = Game.calc_posy(400, 90, 3, 5)

                        Dim sca As Double() = {1.2}

                        Dim n_im2 As Integer() = {403, 404, 405, 406, 407, 408, 409, 410, 411, 412, 413, 414, 415, 416, 417}
                        p_im2(posx, posy, n_im2, sca, r)
                        pt(15).visible = False

                        Dim nst = 15
                        ' Six entries, matching "ce ne sono 6".
                        Dim nome_st() = {1, 4, 7, 8, 11, 14}
                        att_spost_im_ins1_ok3(nome_st, nst)


                    End If

                Case Is > 1

                    att_spost_im_ins1_ok3(0, 0)

            End Select

        End If

    End Sub

    'caso con 1 risposta
    Private Sub esercizio09()

        ' Multiple choice on angle type with six variants, matching eserc(9) = 6. Unlike
        ' esercizio04, the image no longer follows the variant number, while y still does.
        If CurrentExercise = 1 OrElse CurrentExercise = 2 OrElse CurrentExercise = 3 OrElse CurrentExercise = 4 OrElse CurrentExercise = 5 OrElse CurrentExercise = 6 Then


            Select Case sotto_es

                Case 1

                    Dim btnok0 = Game.memorizza(, , , , , , , , , , , True)

                    If btnok0 = "inizio" Then

                        Game.scarica_es()

                        Dim cons As String = "Osserva gli angoli di questo triangolo. Di quale tipo di triangolo si tratta? Scegli la giusta risposta."
                        Dim nt As String = ""

                        p_cons8(cons, 80, 14, 10, 2, True, nt, 2)

                        Dim r(0) As Integer
                        Dim y = Choose(CurrentExercise, 210, 170, 170, 170, 170, 130)
                        Dim n_im2 As Object() = {y}
                        Dim posx As Integer() = {370}
                        Dim posy As Double() = {0.4}
                        ' Example: CurrentExercise = 6 shows image 474 and, with pos_co {3},
                        ' expects "Triangolo ottusangolo".
                        Dim im2 As Object() = {Choose(CurrentExercise, 473, 475, 472, 476, 475, 474)}
                        p_im2(n_im2, posx, im2, posy, r)

                        Dim stsc = "Triangolo acutangolo"
                        Dim stis = "Triangolo rettangolo"
                        Dim stva = "Triangolo ottusangolo"
                        ' The variable names come from esercizio04, but this order gives 1
                        ' acutangolo, 2 rettangolo, 3 ottusangolo.
                        Dim n_st As Object() = {stsc, stis, stva}

                        Dim lun As Integer() = {200}
                        Dim ri As Integer() = {30}
                        Dim posx1 = Game.calc_posx(200, 180, 3, 1)
                        Dim posy1 = Game.calc_posy(400, 30, 3, 1)
                        Dim nst = 12
                        p_c_6(ri, lun, posx1, posy1, nst, n_st)
                        ' The image-to-answer pairs agree with esercizio10: 472 rettangolo, 473,
                        ' 475 and 476 acutangolo, 474 ottusangolo.
                        Dim pos_co = Choose(CurrentExercise, {1}, {1}, {2}, {1}, {1}, {3})
                        att_risp.att_risposte_c(pos_co, False)


                    End If

                Case Is > 1

                    att_risp.att_risposte_c(0, 0)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Typed-answer version for angle type, with the images in variant order 471 to 476.
    ''' </summary>
    Private Sub esercizio10()
        If CurrentExercise = 1 OrElse CurrentExercise = 2 OrElse CurrentExercise = 3 OrElse CurrentExercise = 4 OrElse CurrentExercise = 5 OrElse CurrentExercise = 6 Then

            Select Case sotto_es

                Case 1

                    Dim btnok0 = Game.memorizza(, , , , , , , , , , , True)

                    If btnok0 = "inizio" Then

                        Game.scarica_es()

                        Dim cons As String = "Osserva gli angoli di questo triangolo. Di quale tipo di triangolo si tratta (acutangolo, ottusangolo, rettangolo)? Completa il cartellino."
                        Dim nt As String = ""

                        p_cons8(cons, 80, 14, 10, 2, True, nt, 2)

                        Dim r(0) As Integer
                        Dim y = Choose(CurrentExercise, 210, 170, 170, 170, 170, 130)

                        Dim n_im2 As Object() = {y}
                        Dim posx As Integer() = {370}
                        Dim posy As Double() = {0.4}
                        Dim im2 As Object() = {Choose(CurrentExercise, 471, 472, 473, 474, 475, 476)}
                        p_im2(n_im2, posx, im2, posy, r)


                        Dim col As Color() = {Color.Black}
                        Dim nt1 = New Font() {New Font("arial", 18 * FontScale, FontStyle.Bold)}
                        Dim x As Integer() = {300}
                        Dim y1 As Integer() = {40}
                        Dim r1 As Integer() = {130}
                        Dim c As Integer() = {400}
                        Dim c1 As Color() = {Color.Yellow}
                        Dim text As String() = {"Triangolo "}
                        p_t(y1, x, text, r1, c, c1, col, nt1)

                        Dim nst As Integer() = {1}

                        ' Example: CurrentExercise = 4 shows image 474 and expects "ottusangolo".
                        Dim n = Choose(CurrentExercise, "rettangolo", "rettangolo", "acutangolo", "ottusangolo", "acutangolo", "acutangolo")
                        Dim nome As Object() = {n}
                        attiva_scrivi.att_scrivi_tab_t_3(nome, nst, TableData, True)

                    End If

                Case Is > 1

                    attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Entry point. The branch depends only on whether MainForm.ResultPanel is visible.
    ''' </summary>
    Public Sub inizio()

        If MainForm.ResultPanel.Visible = False Then

            ScreenPreparer.p_schermo()

        ElseIf MainForm.ResultPanel.Visible = True Then
            ' Reset in this order: zero n_intervento, clear through Game.scarica_tutto, then let
            ' ritorno call the exercise for the esercx value already set.
            n_intervento = 0


            Game.scarica_tutto()

            ritorno()


        End If


    End Sub

    ''' <summary>
    ''' Sets how many variants each exercise accepts: 6 for exercises 4, 5, 9 and 10, whose guards
    ''' admit CurrentExercise 1 to 6, and 1 for the others, whose guards admit only 1. A count
    ''' changed here without the matching guard leaves the two out of step.
    ''' </summary>
    Public Sub prep_int()

        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 6
        eserc(5) = 6
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 6
        eserc(10) = 6
        ' Equals the highest case in ritorno and feeds the remaining-count shown there.
        ult_eserc = 10
        ' Starts at the first exercise, first variant and first step, all set before
        ' ScreenPreparer.prep_intervento runs.
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0
        ScreenPreparer.prep_intervento()

    End Sub

    ''' <summary>
    ''' Public wrapper that lets outside code re-enter the private dispatcher.
    ''' </summary>
    Public Sub ritorno_int()

        ritorno()

    End Sub
    Private Sub ritorno()

        ' Shows how many exercises follow the current one: with ult_eserc = 10, esercx = 1 shows 9
        ' and esercx = 10 shows 0. The integer result is converted to text implicitly.
        MainForm.conta_es.text = ult_eserc - esercx

        ' An esercx value outside 1 to 10 matches no case, so nothing runs.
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

        End Select

    End Sub


End Module
