''' <summary>
''' Runs timed multiplication-table drills, one per exercise slot. prep_int turns on the first four
''' of twelve slots and resets the counters before preparing the screen. inizio either prepares the
''' screen or, when the result panel is visible, clears the game state and calls ritorno. ritorno
''' updates the remaining-exercise label and dispatches on esercx to the matching routine. Each of
''' the first four routines acts only when CurrentExercise is 1: its first sub-step sets up
''' instructions, ten prompts and ten answers, and later sub-steps call att_calc_vel with zeros.
''' </summary>
Module ExerciseRunner22
    Private Sub esercizio01()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Setup runs only when Game.memorizza, called with just its twelfth
                        ' argument set to True, returns "inizio"; prompts and answers are matched
                        ' by index, so prompt 6x4= at index 0 pairs with answer 24.
                        If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Game.scarica_es()
                            prep_cons.p_cons8("Esegui la tabellina del 6 (saltata) entro il tempo stabilito (leggi le spiegazioni a fianco).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            ScreenPreparer.p_calc_vel({"6x4=", "6x2=", "6x5=", "6x9=", "6x8=", "6x6=", "6x7=", "6x3=", "6x1=", "6x10="}, 130)
                            attiva.att_calc_vel(30, {"24", "12", "30", "54", "48", "36", "42", "18", "6", "60"})
                        End If
                    Case Is > 1
                        ' Any sub-step above 1 passes 0 for both arguments instead of a time and
                        ' an answer array.
                        attiva.att_calc_vel(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio02()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Game.scarica_es()
                            prep_cons.p_cons8("Esegui la tabellina del 7 (saltata) entro il tempo stabilito.", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            ScreenPreparer.p_calc_vel({"7x4=", "7x2=", "7x5=", "7x9=", "7x8=", "7x6=", "7x7=", "7x3=", "7x1=", "7x10="}, 130)
                            ' Answers follow the prompt order above, so 7x9= at index 3 pairs with
                            ' 63.
                            attiva.att_calc_vel(30, {"28", "14", "35", "63", "56", "42", "49", "21", "7", "70"})

                        End If
                    Case Is > 1
                        attiva.att_calc_vel(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio03()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Game.scarica_es()
                            prep_cons.p_cons8("Esegui la tabellina dell' 8 (saltata) entro il tempo stabilito.", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            ' This table uses a different order from the others, so the answer
                            ' array is reordered to match: 8x8= first pairs with 64 and 8x10= at
                            ' index 7 pairs with 80.
                            ScreenPreparer.p_calc_vel({"8x8=", "8x4=", "8x5=", "8x1=", "8x3=", "8x6=", "8x2=", "8x10=", "8x7=", "8x9="}, 130)
                            attiva.att_calc_vel(30, {"64", "32", "40", "8", "24", "48", "16", "80", "56", "72"})

                        End If
                    Case Is > 1
                        attiva.att_calc_vel(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio04()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Game.scarica_es()
                            prep_cons.p_cons8("Esegui la tabellina del 9 (saltata) entro il tempo stabilito.", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            ScreenPreparer.p_calc_vel({"9x4=", "9x2=", "9x5=", "9x9=", "9x8=", "9x6=", "9x7=", "9x3=", "9x1=", "9x10="}, 130)
                            attiva.att_calc_vel(30, {"36", "18", "45", "81", "72", "54", "63", "27", "9", "90"})

                        End If
                    Case Is > 1
                        attiva.att_calc_vel(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Slots 5 to 12 have empty bodies, so dispatching to them only updates the counter label in
    ''' ritorno.
    ''' </summary>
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
        Select Case MainForm.ResultPanel.Visible
            Case False
                ScreenPreparer.p_schermo()
            Case True
                ' When the result panel is showing, n_intervento is reset and Game.scarica_tutto
                ' runs before ritorno re-enters the exercise selected by esercx.
                n_intervento = 0
                Game.scarica_tutto()
                ritorno()
        End Select
    End Sub

    Public Sub prep_int()
        ' Slots 1 to 4 are set to 1 and slots 5 to 12 to 0, and ult_eserc is 4 to match the last
        ' slot set to 1.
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
        ult_eserc = 4

        ' esercx starts at 1, so the first call to ritorno dispatches to esercizio01.
        esercx = 1

        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1

        ' All progress counters are reset here before ScreenPreparer.prep_intervento builds the
        ' screen.
        NumberCount = 0

        ScreenPreparer.prep_intervento()

    End Sub

    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' The label shows exercises left after the current one: with ult_eserc 4 and esercx 1 it
        ' shows 3, and on slot 4 it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' A value of esercx outside 1 to 12 matches no case, so no exercise runs.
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
