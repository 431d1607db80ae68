''' <summary>
''' Runs a short series of timed multiplication-table drills on MainForm, one per exercise slot.
''' prep_int marks slots 1 to 4 as active, sets ult_eserc to 4 and resets the shared counters
''' esercx, CurrentExercise, sotto_es, sotto_sotto_es and NumberCount before calling
''' prep_intervento. ritorno shows how many slots remain and dispatches on esercx to the matching
''' esercizio routine, and inizio re-enters that dispatch when the result panel is showing.
''' esercizio01 to esercizio04 act only when CurrentExercise is 1: on the first sub-step they load a
''' prompt list and a parallel answer list, and on later sub-steps they call att_calc_vel(0, 0).
''' </summary>
Module ExerciseRunner5

    Private Sub esercizio01()
        '  tabellina del sei saltata
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        ' memorizza is called with only its twelfth argument set to True; the
                        ' setup below runs only when it returns "inizio", and any other result
                        ' leaves this sub-step doing nothing.
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                scarica_es()
                                Call p_cons8("Esegui la tabellina del 6 (saltata) entro 30 secondi (leggi le spiegazioni a fianco).", 80, 18, 10, 1, True, spieg_cal_vel, 5)

                                ' The prompts are not in table order, and the answer list in the
                                ' next call is matched to them by position, so reordering one
                                ' array means reordering the other.
                                Call p_calc_vel(New String() {"6x4=", "6x2=", "6x5=", "6x9=", "6x8=", "6x6=", "6x7=", "6x3=", "6x1=", "6x10="}, 130)

                                ' The 30 matches the time limit in the message; each answer is the
                                ' product from the prompt at the same index, e.g. index 0 "6x4="
                                ' pairs with "24" and index 8 "6x1=" pairs with "6".
                                Call att_calc_vel(30, New String() {"24", "12", "30", "54", "48", "36", "42", "18", "6", "60"})

                        End Select
                    Case Is > 1
                        ' Any sub-step after the first skips the setup and calls att_calc_vel with
                        ' zeros instead of new arrays.
                        Call att_calc_vel(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio02()
        '  tabellina del sette saltata
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                scarica_es()
                                Call p_cons8("Esegui la tabellina del 7 (saltata) entro 30 secondi (leggi le spiegazioni a fianco).", 80, 18, 10, 1, True, spieg_cal_vel, 5)

                                Call p_calc_vel(New String() {"7x4=", "7x2=", "7x5=", "7x9=", "7x8=", "7x6=", "7x7=", "7x3=", "7x1=", "7x10="}, 130)

                                Call att_calc_vel(30, New String() {"28", "14", "35", "63", "56", "42", "49", "21", "7", "70"})

                        End Select
                    Case Is > 1
                        Call att_calc_vel(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio03()
        ' tabellina dell'otto saltata
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                scarica_es()
                                Call p_cons8("Esegui la tabellina del 8 (saltata) entro 30 secondi (leggi le spiegazioni a fianco).", 80, 18, 10, 1, True, spieg_cal_vel, 5)

                                ' The eight-table has its own prompt order, unlike the order
                                ' shared by the six, seven and nine tables, so its answers in the
                                ' next call follow that order too (the first pair is "8x8=" with
                                ' "64").
                                Call p_calc_vel(New String() {"8x8=", "8x4=", "8x5=", "8x1=", "8x3=", "8x6=", "8x2=", "8x10=", "8x7=", "8x9="}, 130)

                                Call att_calc_vel(30, New String() {"64", "32", "40", "8", "24", "48", "16", "80", "56", "72"})

                        End Select
                    Case Is > 1
                        Call att_calc_vel(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio04()
        '  tabellina del nove saltata
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                scarica_es()
                                Call p_cons8("Esegui la tabellina del 9 (saltata) entro 30 secondi (leggi le spiegazioni a fianco).", 80, 18, 10, 1, True, spieg_cal_vel, 5)

                                Call p_calc_vel(New String() {"9x4=", "9x2=", "9x5=", "9x9=", "9x8=", "9x6=", "9x7=", "9x3=", "9x1=", "9x10="}, 130)

                                Call att_calc_vel(30, New String() {"36", "18", "45", "81", "72", "54", "63", "27", "9", "90"})

                        End Select
                    Case Is > 1
                        Call att_calc_vel(0, 0)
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

    Sub inizio()
        ' When the result panel is showing, the intervention count is reset, everything is
        ' unloaded and the current exercise is dispatched again; otherwise only p_schermo runs.
        With MainForm.ResultPanel
            Select Case .Visible
                Case True
                    n_intervento = 0
                    scarica_tutto()
                    Call ritorno()
                Case False
                    Call p_schermo()
            End Select
        End With
    End Sub

    Sub prep_int()
        ' Slots 1 to 4 are flagged 1 and the rest 0, which matches ult_eserc = 4 and the four
        ' routines that set up drills.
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

        ' The counters start at 1 so that a later ritorno reaches esercizio01 and runs its
        ' CurrentExercise = 1 and sotto_es = 1 branches.
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0
        Call prep_intervento()


    End Sub
    Sub ritorno_int()

        Call ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many slots come after the current one: with ult_eserc 4 and esercx 1 the label
        ' reads 3, and it reads 0 on the last drill.
        MainForm.conta_es.text = ult_eserc - esercx

        ' A value of esercx outside 1 to 12 matches no case, so nothing runs.
        Select Case esercx

            Case 1
                Call esercizio01()
            Case 2
                Call esercizio02()
            Case 3
                Call esercizio03()
            Case 4
                Call esercizio04()
            Case 5
                Call esercizio05()
            Case 6
                Call esercizio06()
            Case 7
                Call esercizio07()
            Case 8
                Call esercizio08()
            Case 9
                Call esercizio09()
            Case 10
                Call esercizio10()
            Case 11
                Call esercizio11()
            Case 12
                Call esercizio12()
        End Select

    End Sub
End Module
