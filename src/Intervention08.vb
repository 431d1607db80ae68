''' <summary>
''' Runs four timed multiplication-table drills: the table of 8 in order and shuffled, then the
''' table of 9 in order and shuffled. prep_int marks exercises 1 to 4 as present, resets the
''' position to exercise 1, sub-step 1, and shows the lesson's opening screen. When the inizio
''' button is pressed, inizio finds the result panel hidden and has ScreenPreparer.p_schermo prepare
''' the working screen. ritorno then sends each event to the exercise numbered by esercx. Each drill
''' builds its screen on the inizio event of sub-step 1 and passes every later event to
''' att_calc_vel.
''' </summary>
Module Intervention08
    Private Sub esercizio01()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Only the inizio press builds the drill; any other event while sotto_es
                        ' is 1 leaves the screen as it is.
                        If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Game.scarica_es()
                            prep_cons.p_cons8("Esegui la tabellina dell' 8 (in ordine) entro 30 secondi (leggi le spiegazioni a fianco).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            ' The prompt list here and the answer list given to att_calc_vel pair
                            ' up by index, so both must keep the same length and order; 130 is the
                            ' card width, which puts each answer box at (50 + 130) * Scale.
                            ScreenPreparer.p_calc_vel({"8x1=", "8x2=", "8x3=", "8x4=", "8x5=", "8x6=", "8x7=", "8x8=", "8x9=", "8x10="}, 130)
                            ' 30 is the number of seconds the instructions promise; the answers
                            ' are given as strings.
                            attiva.att_calc_vel(30, {"8", "16", "24", "32", "40", "48", "56", "64", "72", "80"})
                        End If
                    ' Once the drill is under way, with sotto_es above 1, each event goes to
                    ' att_calc_vel with zeros in place of a time and an answer list.
                    Case Is > 1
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
                            prep_cons.p_cons8("Esegui la tabellina dell' 8 (saltata) entro 30 secondi.", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            ' Shuffled order: the first card asks 8x3= and is checked against 24,
                            ' the second asks 8x7= and is checked against 56.
                            ScreenPreparer.p_calc_vel({"8x3=", "8x7=", "8x1=", "8x9=", "8x5=", "8x10=", "8x2=", "8x6=", "8x4=", "8x8="}, 130)
                            attiva.att_calc_vel(30, {"24", "56", "8", "72", "40", "80", "16", "48", "32", "64"})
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
                            prep_cons.p_cons8("Esegui la tabellina del 9 (in ordine) entro 30 secondi.", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            ScreenPreparer.p_calc_vel({"9x1=", "9x2=", "9x3=", "9x4=", "9x5=", "9x6=", "9x7=", "9x8=", "9x9=", "9x10="}, 130)
                            attiva.att_calc_vel(30, {"9", "18", "27", "36", "45", "54", "63", "72", "81", "90"})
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
                            prep_cons.p_cons8("Esegui la tabellina del 9 (saltata) entro 30 secondi.", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            ScreenPreparer.p_calc_vel({"9x6=", "9x3=", "9x8=", "9x1=", "9x10=", "9x4=", "9x7=", "9x2=", "9x9=", "9x5="}, 130)
                            attiva.att_calc_vel(30, {"54", "27", "72", "9", "90", "36", "63", "18", "81", "45"})
                        End If
                    Case Is > 1
                        attiva.att_calc_vel(0, 0)
                End Select
        End Select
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
        ' A hidden result panel means the lesson has not started, so the working screen is
        ' prepared; if it is already visible, n_intervento is set to 0, everything is unloaded and
        ' ritorno is called.
        Select Case MainForm.ResultPanel.Visible
            Case False
                ScreenPreparer.p_schermo()
            Case True
                n_intervento = 0
                Game.scarica_tutto()
                ritorno()
        End Select
    End Sub

    Public Sub prep_int()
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
        ' Only exercises 1 to 4 have a drill, so the counter starts at 4 - 1 = 3 and reaches 0 on
        ' the fourth.
        ult_eserc = 4

        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0

        ScreenPreparer.prep_intervento()
    End Sub

    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        MainForm.conta_es.text = ult_eserc - esercx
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
