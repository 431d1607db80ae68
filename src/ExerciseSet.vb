''' <summary>
''' Builds a fixed series of timed division drills and dispatches to them. prep_int flags exercises
''' 1 to 4 as active in eserc, sets ult_eserc to 4, resets the counters and then calls
''' prep_intervento. ritorno reads esercx to pick which esercizioNN routine runs. Each filled
''' routine builds its drill only when CurrentExercise and sotto_es are both 1 and memorizza returns
''' "inizio": it shows the instruction, passes ten prompt strings to p_calc_vel, then hands the
''' expected quotients and a time value to att_calc_vel.
''' </summary>
Module ExerciseSet

    Private Sub esercizio01()

        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The twelfth argument is True and the rest are Nothing; nothing below
                        ' runs unless the call returns "inizio".
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim testo = "Esegui queste divisioni nel tempo stabilito, mettendo solo il risultato senza resto."
                            Dim calcolo = spieg_cal_vel
                            p_cons8(testo, 80, 18, 10, 1, True, calcolo, 5)
                            ' mult holds the dividends as numbers and div holds the same values as
                            ' text, in the same order; they must stay index-aligned because each
                            ' answer is computed from mult at its prompt's index.
                            Dim mult() = {86, 105, 34, 24, 48, 56, 72, 80, 89, 115}
                            Dim mult1 = 12
                            Dim div() = {"86", "105", "34", "24", "48", "56", "72", "80", "89", "115"}
                            For LoopIndex = 0 To UBound(div)
                                ' Turns each entry into a prompt such as "86:12=" using the shared
                                ' divisor mult1.
                                div(LoopIndex) = div(LoopIndex) & ":" & mult1 & "="
                            Next

                            ' The prompts are passed before the loop below refills div with
                            ' answers, so this call must stay ahead of that loop.
                            p_calc_vel(div, 160)
                            Dim tempo = 120
                            For LoopIndex = 0 To UBound(div)
                                ' Int drops the remainder: 86 / 12 = 7.17 becomes 7 and 115 / 12 =
                                ' 9.58 becomes 9. The result is stored back as text because div is
                                ' a String array.
                                div(LoopIndex) = Int(mult(LoopIndex) / mult1)
                            Next

                            ' Receives the time value of 120 and the ten expected answers in
                            ' prompt order.
                            att_calc_vel(tempo, div)

                        End If
                    Case Is > 1
                        ' For any sotto_es above 1, att_calc_vel is called with zeros and the
                        ' prompts are not rebuilt.
                        att_calc_vel(0, 0)

                End Select

        End Select

    End Sub

    Private Sub esercizio02()

        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim testo = "Esegui le stesse divisioni di prima in minor tempo."
                            Dim calcolo = spieg_cal_vel
                            p_cons8(testo, 80, 18, 10, 1, True, calcolo, 5)
                            ' Uses the same dividends as esercizio01 in a different order, with
                            ' tempo lowered to 100.
                            Dim mult() = {48, 89, 34, 80, 86, 115, 72, 24, 105, 56}
                            Dim mult1 = 12
                            Dim div() = {"48", "89", "34", "80", "86", "115", "72", "24", "105", "56"}
                            For LoopIndex = 0 To UBound(div)
                                div(LoopIndex) = div(LoopIndex) & ":" & mult1 & "="
                            Next

                            p_calc_vel(div, 160)
                            Dim tempo = 100
                            For LoopIndex = 0 To UBound(div)
                                div(LoopIndex) = Int(mult(LoopIndex) / mult1)
                            Next

                            att_calc_vel(tempo, div)

                        End If
                    Case Is > 1
                        att_calc_vel(0, 0)

                End Select

        End Select

    End Sub

    Private Sub esercizio03()

        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim testo = "Esegui queste divisioni nel tempo stabilito, mettendo solo il risultato senza resto."
                            Dim calcolo = spieg_cal_vel
                            p_cons8(testo, 80, 18, 10, 1, True, calcolo, 5)
                            ' The divisor is 15 here, so 149 / 15 = 9.93 is stored as 9 and 48 /
                            ' 15 = 3.2 as 3.
                            Dim mult() = {80, 90, 60, 72, 48, 78, 132, 105, 125, 149}
                            Dim mult1 = 15
                            Dim div() = {"80", "90", "60", "72", "48", "78", "132", "105", "125", "149"}
                            For LoopIndex = 0 To UBound(div)
                                div(LoopIndex) = div(LoopIndex) & ":" & mult1 & "="
                            Next

                            p_calc_vel(div, 160)
                            Dim tempo = 120
                            For LoopIndex = 0 To UBound(div)
                                div(LoopIndex) = Int(mult(LoopIndex) / mult1)
                            Next

                            att_calc_vel(tempo, div)

                        End If
                    Case Is > 1
                        att_calc_vel(0, 0)

                End Select

        End Select

    End Sub

    Private Sub esercizio04()

        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            scarica_es()
                            Dim testo = "Esegui le stesse divisioni di prima in minor tempo."
                            Dim calcolo = spieg_cal_vel
                            p_cons8(testo, 80, 18, 10, 1, True, calcolo, 5)
                            ' Reorders the esercizio03 dividends and lowers tempo to 100.
                            Dim mult() = {78, 149, 105, 132, 48, 80, 72, 60, 125, 90}
                            Dim mult1 = 15
                            Dim div() = {"78", "149", "105", "132", "48", "80", "72", "60", "125", "90"}
                            For LoopIndex = 0 To UBound(div)
                                div(LoopIndex) = div(LoopIndex) & ":" & mult1 & "="
                            Next

                            p_calc_vel(div, 160)
                            Dim tempo = 100
                            For LoopIndex = 0 To UBound(div)
                                div(LoopIndex) = Int(mult(LoopIndex) / mult1)
                            Next

                            att_calc_vel(tempo, div)

                        End If
                    Case Is > 1
                        att_calc_vel(0, 0)

                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Routines 05 to 12 have empty bodies, and prep_int sets their eserc entries to 0.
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

        ' When ResultPanel is hidden, only p_schermo runs. When it is visible, n_intervento is
        ' reset to 0, scarica_tutto runs, and ritorno re-enters the exercise selected by esercx.
        Select Case MainForm.ResultPanel.Visible
            Case False
                p_schermo()
            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select

    End Sub

    Public Sub prep_int()

        ' Flags exercises 1 to 4 with 1 and 5 to 12 with 0; ult_eserc = 4 matches the last flagged
        ' exercise.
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
        ' The counters start at the first exercise and first sub-step before prep_intervento is
        ' called.
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0
        prep_intervento()

    End Sub

    Public Sub ritorno_int()

        ' Gives other code a public way into the private ritorno dispatcher.
        ritorno()

    End Sub

    Private Sub ritorno()

        ' Shows how many exercises follow the current one: with ult_eserc 4 and esercx 1 the field
        ' reads 3, and at esercx 4 it reads 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx value outside 1 to 12 matches no case, so no exercise routine is called.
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
