''' <summary>
''' Builds and checks a series of triangle exercises chosen by the shared counters esercx,
''' CurrentExercise and sotto_es. prep_int fills the per-exercise table eserc, sets ult_eserc to 8
''' and resets the counters to 1 before the screen is prepared, and ritorno then dispatches to the
''' matching esercizioNN routine. Each routine reads memorizza, and only when it returns "inizio" on
''' the first sub-step does it clear the area, draw the prompt and figures and arm an answer
''' checker. Later sub-steps only call that checker again. Exercises 1 and 2 have six variants
''' picked by CurrentExercise, and exercises 3 to 8 have one.
''' </summary>
Module ExerciseController3
    Private Sub esercizio01()
        Dim t = CurrentExercise
        ' Choose is 1-based and returns Nothing outside 1 to 6, so this guard keeps every Choose
        ' below within range.
        If Not ((t = 1 OrElse t = 2 OrElse t = 3 OrElse t = 4 OrElse t = 5) OrElse t = 6) Then
            Exit Sub
        End If
        Dim ss = sotto_es
        Select Case ss
            Case 1
                ' The returned state decides whether to build the screen; any value other than
                ' "inizio" leaves the screen unchanged on this sub-step.
                Dim st3 = memorizza(, , , , , , , , , , , True)
                Select Case st3
                    Case "inizio"
                        scarica_es()
                        Dim testo = "A quali insiemi appartiene questa figura geometrica? (Ogni figura appartiene a due insiemi) Scegli le giuste risposte."
                        Dim f_g = ""
                        p_cons8(testo, 80, 14, 10, 2, True, f_g, 2)
                        Dim colori(0) As Integer
                        ' Picks the image's x position for the current variant, e.g.
                        ' CurrentExercise = 3 gives 170 here, image 472 on the next line and
                        ' answers {1, 5}.
                        Dim cc1 = Choose(CurrentExercise, 210, 170, 170, 170, 170, 130)
                        p_im2({cc1}, {370}, {Choose(CurrentExercise, 473, 475, 472, 476, 471, 474)}, {0.4}, colori)
                        Dim v7 = "Triangolo scaleno" : Dim v8 = "Triangolo isoscele" : Dim v9 = "Triangolo equilatero"
                        Dim vr2 = {v7, v8, v9}
                        ' The first group of three labels names triangles by their sides.
                        p_c_6({30}, {200}, calc_posx(50, 180, 3, 1), calc_posy(400, 30, 3, 1), 12, vr2)
                        v7 = "Triangolo acutangolo" : v8 = "Triangolo rettangolo" : v9 = "Triangolo ottusangolo"
                        vr2 = {v7, v8, v9}
                        ' The second group of three labels names triangles by their angles and is
                        ' drawn in orange.
                        p_c({30}, {250}, vr2, calc_posx(300, 180, 3, 1), calc_posy(400, 30, 3, 1), {Color.Orange}, {New Font("arial", 12 * FontScale, FontStyle.Bold)})
                        ' Each pair holds one index from 1 to 3 and one from 4 to 6, one per group
                        ' of three labels, which matches the prompt's statement that each figure
                        ' belongs to two sets.
                        Dim rc = Choose(CurrentExercise, {2, 4}, {3, 4}, {1, 5}, {3, 4}, {1, 5}, {2, 6})
                        att_risposte_c(rc, False)
                End Select
            Case Is > 1
                ' Sub-steps after the first rerun the checker with zero arguments instead of
                ' rebuilding the screen.
                att_risposte_c(0, 0)
        End Select
    End Sub
    Private Sub esercizio02()
        Dim t = CurrentExercise
        ' Without this guard ist and r1 below would stay unset for any other CurrentExercise.
        If Not ((t = 1 OrElse t = 2 OrElse t = 3 OrElse t = 4 OrElse t = 5) OrElse t = 6) Then
            Exit Sub
        End If
        Dim ss = sotto_es
        Select Case ss
            Case 1
                Dim st3 = memorizza(, , , , , , , , , , , True)
                Dim s_sottoes = memorizza(, , , , , , , , , , , , , True)
                Select Case st3
                    Case "inizio"
                        Dim ist As String
                        If CurrentExercise = 1 Then ist = "Indica con un clic il triangolo isoscele e acutangolo."
                        If CurrentExercise = 2 Then ist = "Indica con un clic il triangolo isoscele e rettangolo."
                        If CurrentExercise = 3 Then ist = "Indica con un clic il triangolo isoscele e ottusangolo."
                        If CurrentExercise = 4 Then ist = "Indica con un clic il triangolo scaleno e acutangolo."
                        If CurrentExercise = 5 Then ist = "Indica con un clic il triangolo scaleno e rettangolo."
                        If CurrentExercise = 6 Then ist = "Indica con un clic il triangolo scaleno e ottusangolo."
                        Dim f_g = ""
                        p_cons8(ist, 100, 14, 12, 2, True, f_g, 3)
                        ' Hides pt(1) to pt(6) before the six images are placed, so none stays
                        ' visible from earlier.
                        For LoopIndex = 1 To 6
                            pt(LoopIndex).visible = False
                        Next
                        Dim colori(0) As Integer
                        ' The same six images appear in every variant; only the instruction and
                        ' the expected answer change.
                        p_im2(calc_posx(100, 250, 3, 2), calc_posy(210, 150, 3, 2), {403, 406, 407, 408, 411, 412}, {1.4}, colori)
                        ' Maps the variant to the one correct image index among the six, e.g.
                        ' CurrentExercise = 4 expects image 1 and CurrentExercise = 6 expects
                        ' image 5.
                        Dim r1 : If CurrentExercise = 1 Then r1 = {2}
                        If CurrentExercise = 2 Then r1 = {3}
                        If CurrentExercise = 3 Then r1 = {4}
                        If CurrentExercise = 4 Then r1 = {1}
                        If CurrentExercise = 5 Then r1 = {6}
                        If CurrentExercise = 6 Then r1 = {5}
                        ' All six images are passed as clickable, and r1 holds the single right
                        ' one.
                        att_risposte_im({1, 2, 3, 4, 5, 6}, r1, True, True)
                End Select
            Case Is > 1
                ' Later sub-steps rerun the image checker with zero arguments.
                att_risposte_im(0, 0, 0, 0)
        End Select
    End Sub
    Private Sub esercizio03()
        Dim t = CurrentExercise
        ' Only variant 1 exists; prep_int sets eserc(3) to 1.
        If t = 1 Then
            Dim ss = sotto_es
            Select Case ss
                Case 1
                    Dim st3 = memorizza(, , , , , , , , , , , True)
                    Select Case st3
                        Case "inizio"
                            scarica_es()
                            Dim t2 = "Modifica questo triangolo in un triangolo isoscele acutangolo. Per modificarlo vedi spiegazioni a fianco. Ti ricordo che i triangoli isosceli hanno 2 angoli uguali. "
                            Dim sp = spieg_mod_triangolo_ok
                            p_cons8(t2, 90, 14, 10, 1, True, sp, 2)
                            ' Draws the sheet the triangle is drawn on, and sp supplies the
                            ' explanation shown beside the instruction.
                            p_foglio_dis_6(480, 540, 10, 110, Color.LightSeaGreen, True)
                            ' Refreshes the control so the sheet is repainted before the starting
                            ' triangle is drawn onto it.
                            MainForm.SourceControl.Refresh()
                            ' The starting vertices are (400,320), (100,320) and (100,150): one
                            ' side is horizontal and one vertical, so the triangle starts with a
                            ' right angle at (100,320). They are kept in CLICCX and CLICCY for the
                            ' checker.
                            CLICCX(0) = 400 : CLICCX(1) = 100 : CLICCX(2) = 100
                            CLICCY(0) = 320 : CLICCY(1) = 320 : CLICCY(2) = 150
                            DrawPolylineWithRpv({CLICCX(0), CLICCX(1), CLICCX(2)}, {CLICCY(0), CLICCY(1), CLICCY(2)}, Color.Red, 3)
                            ' The checker is armed right after drawing, and the Case below calls
                            ' it again on later sub-steps.
                            att_modifica_triangolo_ok_iso_acut()
                    End Select
                Case Is > 1
                    att_modifica_triangolo_ok_iso_acut()
            End Select
        End If
    End Sub
    Private Sub esercizio04()
        Dim t = CurrentExercise
        If t = 1 Then
            Dim ss = sotto_es
            Select Case ss
                Case 1
                    Dim st3 = memorizza(, , , , , , , , , , , True)
                    Select Case st3
                        Case "inizio"
                            scarica_es()
                            Dim t2 = "Modifica questo triangolo in un triangolo isoscele rettangolo. Per modificarlo vedi spiegazioni a fianco."
                            Dim sp = spieg_mod_triangolo_ok
                            p_cons8(t2, 90, 14, 10, 1, True, sp, 2)
                            p_foglio_dis_6(480, 540, 10, 110, Color.LightSeaGreen, True)
                            MainForm.SourceControl.Refresh()
                            ' The starting vertices are (350,320), (100,320) and (180,150), which
                            ' differ from the target shape the instruction asks for.
                            CLICCX(0) = 350 : CLICCX(1) = 100 : CLICCX(2) = 180
                            CLICCY(0) = 320 : CLICCY(1) = 320 : CLICCY(2) = 150
                            DrawPolylineWithRpv({CLICCX(0), CLICCX(1), CLICCX(2)}, {CLICCY(0), CLICCY(1), CLICCY(2)}, Color.Red, 3)
                            att_modifica_triangolo_ok_iso_rett()
                    End Select
                Case Is > 1
                    att_modifica_triangolo_ok_iso_rett()
            End Select
        End If
    End Sub
    Private Sub esercizio05()
        Dim t = CurrentExercise
        If t = 1 Then
            Dim ss = sotto_es
            Select Case ss
                Case 1
                    Dim st3 = memorizza(, , , , , , , , , , , True)
                    Select Case st3
                        Case "inizio"
                            scarica_es()
                            Dim t2 = "Modifica questo triangolo in un triangolo isoscele ottusangolo. Per modificarlo vedi spiegazioni a fianco. Ti ricordo che i triangoli isosceli hanno 2 angoli uguali. "
                            Dim sp = spieg_mod_triangolo_ok
                            p_cons8(t2, 90, 14, 10, 1, True, sp, 2)
                            p_foglio_dis_6(480, 540, 10, 110, Color.LightSeaGreen, True)
                            MainForm.SourceControl.Refresh()
                            ' These vertices are the same as in esercizio03, so the right-angled
                            ' start has to be reshaped into an obtuse isosceles triangle.
                            CLICCX(0) = 400 : CLICCX(1) = 100 : CLICCX(2) = 100
                            CLICCY(0) = 320 : CLICCY(1) = 320 : CLICCY(2) = 150
                            DrawPolylineWithRpv({CLICCX(0), CLICCX(1), CLICCX(2)}, {CLICCY(0), CLICCY(1), CLICCY(2)}, Color.Red, 3)
                            att_modifica_triangolo_ok_iso_ott()
                    End Select
                Case Is > 1
                    att_modifica_triangolo_ok_iso_ott()
            End Select
        End If
    End Sub
    Private Sub esercizio06()
        Dim t = CurrentExercise
        If t = 1 Then
            Dim ss = sotto_es
            Select Case ss
                Case 1
                    Dim st3 = memorizza(, , , , , , , , , , , True)
                    Select Case st3
                        Case "inizio"
                            scarica_es()
                            Dim t2 = "Modifica questo triangolo in un triangolo scaleno acutangolo. Per modificarlo vedi spiegazioni a fianco. Ti ricordo che i triangoli scaleni hanno 3 angoli diversi tra loro. "
                            Dim sp = spieg_mod_triangolo_ok
                            p_cons8(t2, 90, 14, 10, 1, True, sp, 2)
                            p_foglio_dis_6(480, 540, 10, 110, Color.LightSeaGreen, True)
                            MainForm.SourceControl.Refresh()
                            ' The third vertex is at x = 10, close to the left edge of the sheet,
                            ' which sits at x 10.
                            CLICCX(0) = 400 : CLICCX(1) = 100 : CLICCX(2) = 10
                            CLICCY(0) = 320 : CLICCY(1) = 320 : CLICCY(2) = 150
                            DrawPolylineWithRpv({CLICCX(0), CLICCX(1), CLICCX(2)}, {CLICCY(0), CLICCY(1), CLICCY(2)}, Color.Red, 3)
                            att_modifica_triangolo_ok_sca_acut()
                    End Select
                Case Is > 1
                    att_modifica_triangolo_ok_sca_acut()
            End Select
        End If
    End Sub
    Private Sub esercizio07()
        Dim t = CurrentExercise
        If t = 1 Then
            Dim ss = sotto_es
            Select Case ss
                Case 1
                    Dim st3 = memorizza(, , , , , , , , , , , True)
                    Select Case st3
                        Case "inizio"
                            scarica_es()
                            Dim t2 = "Modifica questo triangolo in un triangolo scaleno ottusangolo. Per modificarlo vedi spiegazioni a fianco."
                            Dim sp = spieg_mod_triangolo_ok
                            p_cons8(t2, 90, 14, 10, 1, True, sp, 2)
                            p_foglio_dis_6(480, 540, 10, 110, Color.LightSeaGreen, True)
                            MainForm.SourceControl.Refresh()
                            ' This is the same starting triangle as esercizio04 and esercizio08;
                            ' only the instruction and the checker differ.
                            CLICCX(0) = 350 : CLICCX(1) = 100 : CLICCX(2) = 180
                            CLICCY(0) = 320 : CLICCY(1) = 320 : CLICCY(2) = 150
                            DrawPolylineWithRpv({CLICCX(0), CLICCX(1), CLICCX(2)}, {CLICCY(0), CLICCY(1), CLICCY(2)}, Color.Red, 3)
                            att_modifica_triangolo_ok_sca_ott()
                    End Select
                Case Is > 1
                    att_modifica_triangolo_ok_sca_ott()
            End Select
        End If
    End Sub
    Private Sub esercizio08()
        Dim t = CurrentExercise
        If t = 1 Then
            Dim ss = sotto_es
            Select Case ss
                Case 1
                    Dim st3 = memorizza(, , , , , , , , , , , True)
                    Select Case st3
                        Case "inizio"
                            scarica_es()
                            Dim t2 = "Modifica questo triangolo in un triangolo scaleno rettangolo. Per modificarlo vedi spiegazioni a fianco."
                            Dim sp = spieg_mod_triangolo_ok
                            p_cons8(t2, 90, 14, 10, 1, True, sp, 2)
                            p_foglio_dis_6(480, 540, 10, 110, Color.LightSeaGreen, True)
                            MainForm.SourceControl.Refresh()
                            ' This is the same starting triangle as esercizio04 and esercizio07,
                            ' checked here for a scalene right triangle.
                            CLICCX(0) = 350 : CLICCX(1) = 100 : CLICCX(2) = 180
                            CLICCY(0) = 320 : CLICCY(1) = 320 : CLICCY(2) = 150
                            DrawPolylineWithRpv({CLICCX(0), CLICCX(1), CLICCX(2)}, {CLICCY(0), CLICCY(1), CLICCY(2)}, Color.Red, 3)
                            att_modifica_triangolo_ok_sca_rett()
                    End Select
                Case Is > 1
                    att_modifica_triangolo_ok_sca_rett()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Exercises 9 to 12 stay empty; prep_int gives them an eserc value of 0 and sets ult_eserc to
    ''' 8.
    ''' </summary>
    Private Sub esercizio09()

    End Sub
    Private Sub esercizio10()

    End Sub
    Private Sub esercizio11()

    End Sub
    Private Sub esercizio12()

    End Sub
    Public Sub inizio()
        ' If the result panel is hidden, the screen is prepared from scratch. If it is showing,
        ' n_intervento is reset, everything is cleared, and the current esercx is dispatched
        ' again.
        Select Case MainForm.ResultPanel.Visible
            Case False
                ScreenPreparer.p_schermo()
            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub
    Public Sub prep_int()
        ' Exercises 1 and 2 get 6, matching their six variants chosen through CurrentExercise, and
        ' 3 to 8 get 1, matching their CurrentExercise = 1 check.
        eserc(1) = 6
        eserc(2) = 6
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc is the last exercise number; ritorno uses it to compute how many exercises
        ' remain.
        ult_eserc = 8
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        ' All counters are reset before ScreenPreparer.prep_intervento runs, so screen preparation
        ' starts from exercise 1, variant 1, sub-step 1.
        NumberCount = 0
        ScreenPreparer.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point that other modules can call to redisplay or continue the current
    ''' exercise.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many exercises remain after the current one, e.g. ult_eserc 8 and esercx 3
        ' show 5. The number is converted implicitly into the label's text.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Any esercx outside 1 to 12 matches no Case, so nothing is built.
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
