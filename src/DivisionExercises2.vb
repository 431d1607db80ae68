''' <summary>
''' Runs a set of division exercises whose dividend contains a decimal comma: each exercise draws
''' the operation and then hands the full worked solution to an interactive routine. prep_int fills
''' the eserc table, sets ult_eserc to 6 and resets the exercise and sub-step counters before
''' preparing the screen. inizio and ritorno_int both lead to ritorno, which updates the
''' remaining-exercise label and dispatches on esercx to one esercizioNN routine. Each routine
''' branches on the shared CurrentExercise and sotto_es values. On the first sub-step, and only when
''' the first Game.memorizza result equals "inizio", it prints instructions with p_cons8 and lays
''' out the operation with p_operaz; solution arrays then go to attiva.att_operaz_virgola, while
''' later sub-steps call it with zeros or call att_niente.
''' </summary>
Module DivisionExercises2
    ''' <summary>
    ''' esercizio01 is the only routine with two stages. Under CurrentExercise 1 it only shows the
    ''' instructions and the operation 28,64 : 3, then calls att_niente. Under CurrentExercise 2 it
    ''' runs the step-by-step solution through att_operaz_virgola. Any other CurrentExercise value
    ''' falls into the empty Case Else and nothing happens.
    ''' </summary>
    Private Sub esercizio01()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim cc1, cc2
                        ' Both calls pass Nothing except for a single True, in the 12th argument
                        ' here and in the 14th in the next call; only the first result, cc1,
                        ' decides whether the setup below runs.
                        cc1 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        cc2 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If cc1 = "inizio" Then
                            Dim frase, font

                            frase = "Esegui quest'operazione con la virgola nel dividendo. Prima di cominciare premi 'Invio' e poi segui le istruzioni che appariranno su questo pannello."
                            font = ""
                            ' font is an empty string here, whereas the second stage passes
                            ' prep_testo.spieg_operaz in this same argument position.
                            Call p_cons8(frase, 110, 14, 12, 2, True, font, 1)

                            Dim v_numeri
                            Dim v_x_num
                            Dim v_y_num
                            Dim v_x_num_sign
                            Dim v_y_num_sign
                            Dim w, h
                            Dim ncifre1, ncifre2
                            Dim spost_sign

                            ' The seven strings, seven x values and seven y values are
                            ' index-aligned, so adding an entry to one array needs one in the
                            ' other two. All sit at y 2 on consecutive x values 2 to 8, so the
                            ' line reads 28,64 : 3 =. The comma is carried inside the "8," string
                            ' rather than given its own slot.
                            v_numeri = {"2", "8,", "6", "4", ":", "3", "="}
                            v_x_num = {2, 3, 4, 5, 6, 7, 8}
                            v_y_num = {2, 2, 2, 2, 2, 2, 2}
                            ' The sign arrays each hold one value (2, 4 and 2), and the same
                            ' triple is used by every exercise in this module.
                            v_x_num_sign = {2}
                            v_y_num_sign = {4}
                            spost_sign = {2}
                            w = 0 'Tolta Colonna

                            ' ncifre1 and ncifre2 are 12 and 6 here and in esercizio03, and 13 and
                            ' 7 in the other exercises; each exercise gives the same pair to both
                            ' p_operaz and att_operaz_virgola.
                            ncifre1 = 12
                            ncifre2 = 6
                            h = 20

                            Call p_operaz(80, 200, 40, 40, ncifre1, ncifre2, v_numeri, v_x_num, v_y_num, v_x_num_sign, v_y_num_sign, spost_sign, h, w)

                            ' att_niente is called right after drawing, so this first stage only
                            ' presents the operation; the interactive part is in the
                            ' CurrentExercise 2 branch.
                            Call attiva.att_niente()
                        End If
                    Case Is > 1
                        ' On any later sub-step of the first stage, att_niente is called again
                        ' without redrawing anything.
                        Call attiva.att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim cc1, cc2
                        cc1 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        cc2 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If cc1 = "inizio" Then
                            Dim frase

                            frase = "Esegui 28 :3 mettendo il quoziente e poi il resto."
                            Call p_cons8(frase, 110, 14, 12, 2, True, prep_testo.spieg_operaz, 1)

                            Dim v_numeri, separator
                            Dim v_x_num
                            Dim v_y_num
                            Dim frase_agg
                            Dim spost_sign1
                            Dim ncifre1, ncifre2
                            Dim w

                            ' frase and separator become the two entries of frase_agg, and
                            ' spost_sign1 holds two values, 2 and 3, one per message; in the other
                            ' exercises both arrays have a single entry.
                            frase = "Abbassa il 6 vicino al resto."
                            separator = "Ora devi mettere la virgola nel risultato perchè hai abbassato una cifra decimale. Poi la divisione prosegue normalmente."

                            ' Trace of 28,64 : 3. First, 28 : 3 gives quotient 9 at (9,2) and
                            ' remainder 1 at (3,3), and the 6 is lowered beside it at (4,3).
                            ' Because the 6 is decimal, the comma goes at x 9, the column of the
                            ' 9. Next, 16 : 3 gives 5 at (10,2) and remainder 1 at (4,4), with 4
                            ' lowered at (5,4). Finally, 14 : 3 gives 4 at (11,2) and final
                            ' remainder 2 at (5,5), for a result of 9,54 remainder 2.
                            v_numeri = {"9", "1", "6", ",", "5", "1", "4", "4", "2"}
                            v_x_num = {9, 3, 4, 9, 10, 4, 5, 11, 5}
                            v_y_num = {2, 3, 3, 2, 2, 4, 4, 2, 5}

                            frase_agg = {frase, separator}
                            spost_sign1 = {2, 3}

                            ncifre1 = 12
                            ncifre2 = 6

                            w = 0 'Tolta Colonna

                            'Abbassa una cifra
                            Dim v_abbassate(0) As Integer

                            ' The nine values go in fixed order. v_numeri, v_x_num and v_y_num
                            ' must keep nine entries each, and frase_agg and spost_sign1 two
                            ' entries each, for their indexes to line up.
                            Call attiva.att_operaz_virgola(v_numeri, v_x_num, v_y_num, v_abbassate, frase_agg, spost_sign1, ncifre1, ncifre2, w)

                        End If
                    Case Is > 1
                        ' On sub-steps after the first, nine zeros are passed in place of the
                        ' arrays, so none of the solution data above is rebuilt.
                        Call attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case Else

        End Select

    End Sub
    ''' <summary>
    ''' esercizio02 to esercizio06 share one shape: a single stage under CurrentExercise 1 that
    ''' draws the operation with p_operaz and then, in the same branch, hands the solution data to
    ''' att_operaz_virgola. Only the strings, positions, messages and counts differ.
    ''' </summary>
    Private Sub esercizio02()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim cc1, cc2
                        cc1 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        cc2 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If cc1 = "inizio" Then
                            Dim frase, font

                            frase = "Esegui quest'operazione con la virgola nel dividendo."
                            font = ""
                            Call p_cons8(frase, 110, 14, 12, 2, True, font, 1)

                            Dim v_numeri
                            Dim v_x_num
                            Dim v_y_num
                            Dim v_x_num_sign
                            Dim v_y_num_sign
                            Dim w, h
                            Dim ncifre1, ncifre2
                            Dim spost_sign

                            ' The dividend 862,5 carries its comma inside "2,", the third slot,
                            ' followed by ":" and the divisor 7.
                            v_numeri = {"8", "6", "2,", "5", ":", "7", "="}
                            v_x_num = {2, 3, 4, 5, 6, 7, 8}
                            v_y_num = {2, 2, 2, 2, 2, 2, 2}
                            v_x_num_sign = {2}
                            v_y_num_sign = {4}
                            spost_sign = {2}
                            w = 0 'Tolta Colonna

                            ncifre1 = 13
                            ncifre2 = 7
                            h = 20

                            ' v_numeri, v_x_num and v_y_num are reassigned to new arrays right
                            ' after this call, so this call has to stay before that reassignment.
                            Call p_operaz(80, 200, 40, 40, ncifre1, ncifre2, v_numeri, v_x_num, v_y_num, v_x_num_sign, v_y_num_sign, spost_sign, h, w)

                            Dim frase_agg
                            Dim spost_sign1
                            'Abbassa una cifra
                            Dim v_abbassate(0) As Integer

                            ' frase_agg starts as a String and is wrapped into a one-element array
                            ' a few lines below. spost_sign1 becomes a one-element Integer array
                            ' holding 0, matching the length of frase_agg.
                            frase_agg = "Abbassa il 6 vicino al resto."
                            ' Trace of 862,5 : 7. First, 8 : 7 gives 1 at (9,2) and remainder 1 at
                            ' (2,3), with 6 lowered at (3,3). Then 16 : 7 gives 2 at (10,2) and
                            ' remainder 2 at (3,4), with 2 lowered at (4,4). Then 22 : 7 gives 3
                            ' at (11,2) and remainder 1 at (4,5), with the decimal 5 lowered at
                            ' (5,5), so the comma goes at x 11. Finally, 15 : 7 gives 2 at (12,2)
                            ' and final remainder 1 at (5,6), for a result of 123,2 remainder 1.
                            v_numeri = {"1", "1", "6", "2", "2", "2", "3", "1", "5", ",", "2", "1"}
                            v_x_num = {9, 2, 3, 10, 3, 4, 11, 4, 5, 11, 12, 5}
                            v_y_num = {2, 3, 3, 2, 4, 4, 2, 5, 5, 2, 2, 6}

                            frase_agg = {frase_agg}
                            spost_sign1 = New Integer(0) {}

                            ' The counts are set again to the same values used for p_operaz above.
                            ncifre1 = 13
                            ncifre2 = 7
                            w = 0 'Tolta Colonna
                            Call attiva.att_operaz_virgola(v_numeri, v_x_num, v_y_num, v_abbassate, frase_agg, spost_sign1, ncifre1, ncifre2, w)
                        End If
                    Case Is > 1
                        ' As in esercizio01, later sub-steps pass zeros instead of rebuilding the
                        ' solution data.
                        Call attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case Else

        End Select

    End Sub
    Private Sub esercizio03()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim cc1, cc2
                        cc1 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        cc2 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If cc1 = "inizio" Then
                            Dim frase, font

                            frase = "Esegui quest'operazione con la virgola nel dividendo."
                            font = ""
                            Call p_cons8(frase, 110, 14, 12, 2, True, font, 1)

                            Dim v_numeri
                            Dim v_x_num
                            Dim v_y_num
                            Dim v_x_num_sign
                            Dim v_y_num_sign
                            Dim w, h
                            Dim ncifre1, ncifre2
                            Dim spost_sign

                            ' 135,4 : 4 uses the count pair 12 and 6, like esercizio01.
                            v_numeri = {"1", "3", "5,", "4", ":", "4", "="}
                            v_x_num = {2, 3, 4, 5, 6, 7, 8}
                            v_y_num = {2, 2, 2, 2, 2, 2, 2}
                            v_x_num_sign = {2}
                            v_y_num_sign = {4}
                            spost_sign = {2}
                            w = 0 'Tolta Colonna

                            ncifre1 = 12
                            ncifre2 = 6
                            h = 20

                            Call p_operaz(80, 200, 40, 40, ncifre1, ncifre2, v_numeri, v_x_num, v_y_num, v_x_num_sign, v_y_num_sign, spost_sign, h, w)

                            Dim frase_agg
                            Dim spost_sign1
                            'Abbassa una cifra
                            Dim v_abbassate(0) As Integer

                            frase_agg = "Abbassa il 5 vicino al resto."
                            ' Trace of 135,4 : 4. First, 13 : 4 gives 3 at (9,2) and remainder 1
                            ' at (3,3), with 5 lowered at (4,3). Then 15 : 4 gives 3 at (10,2) and
                            ' remainder 3 at (4,4), with the decimal 4 lowered at (5,4), so the
                            ' comma goes at x 10. Finally, 34 : 4 gives 8 at (11,2) and remainder
                            ' 2 at (5,5), for a result of 33,8 remainder 2.
                            v_numeri = {"3", "1", "5", "3", "3", "4", ",", "8", "2"}
                            v_x_num = {9, 3, 4, 10, 4, 5, 10, 11, 5}
                            v_y_num = {2, 3, 3, 2, 4, 4, 2, 2, 5}

                            frase_agg = {frase_agg}
                            spost_sign1 = New Integer(0) {}

                            ncifre1 = 12
                            ncifre2 = 6
                            w = 0 'Tolta Colonna

                            Call attiva.att_operaz_virgola(v_numeri, v_x_num, v_y_num, v_abbassate, frase_agg, spost_sign1, ncifre1, ncifre2, w)
                        End If
                    Case Is > 1
                        Call attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select
            Case Else

        End Select

    End Sub
    Private Sub esercizio04()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim cc1, cc2
                        cc1 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        cc2 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If cc1 = "inizio" Then
                            Dim frase, font

                            frase = "Esegui quest'operazione con la virgola nel dividendo."
                            font = ""
                            Call p_cons8(frase, 110, 14, 12, 2, True, font, 1)

                            Dim v_numeri
                            Dim v_x_num
                            Dim v_y_num
                            Dim v_x_num_sign
                            Dim v_y_num_sign
                            Dim w, h
                            Dim ncifre1, ncifre2
                            Dim spost_sign

                            ' Here the comma sits on the first digit, "2,", so the integer part 2
                            ' is smaller than the divisor 4 and the quotient starts with 0.
                            v_numeri = {"2,", "3", "4", "5", ":", "4", "="}
                            v_x_num = {2, 3, 4, 5, 6, 7, 8}
                            v_y_num = {2, 2, 2, 2, 2, 2, 2}
                            v_x_num_sign = {2}
                            v_y_num_sign = {4}
                            spost_sign = {2}
                            w = 0 'Tolta Colonna

                            ncifre1 = 13
                            ncifre2 = 7
                            h = 20

                            Call p_operaz(80, 200, 40, 40, ncifre1, ncifre2, v_numeri, v_x_num, v_y_num, v_x_num_sign, v_y_num_sign, spost_sign, h, w)

                            Dim frase_agg
                            Dim spost_sign1
                            'Abbassa una cifra
                            Dim v_abbassate(0) As Integer

                            frase_agg = "Abbassa il 3 vicino al resto."
                            ' Trace of 2,345 : 4. First, 2 : 4 gives 0 at (9,2) and remainder 2 at
                            ' (2,3); the 3 lowered at (3,3) is the first decimal, so the comma
                            ' follows the 0 at x 9. Then 23 : 4 gives 5 at (10,2) and remainder 3
                            ' at (3,4), with 4 lowered at (4,4). Next, 34 : 4 gives 8 at (11,2)
                            ' and remainder 2 at (4,5), with 5 lowered at (5,5). Finally, 25 : 4
                            ' gives 6 at (12,2) and final remainder 1 at (5,6), for a result of
                            ' 0,586 remainder 1.
                            v_numeri = {"0", "2", "3", ",", "5", "3", "4", "8", "2", "5", "6", "1"}
                            v_x_num = {9, 2, 3, 9, 10, 3, 4, 11, 4, 5, 12, 5}
                            v_y_num = {2, 3, 3, 2, 2, 4, 4, 2, 5, 5, 2, 6}

                            frase_agg = {frase_agg}
                            spost_sign1 = New Integer(0) {}

                            ncifre1 = 13
                            ncifre2 = 7
                            w = 0 'Tolta Colonna
                            Call attiva.att_operaz_virgola(v_numeri, v_x_num, v_y_num, v_abbassate, frase_agg, spost_sign1, ncifre1, ncifre2, w)
                        End If
                    Case Is > 1
                        Call attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select
            Case Else

        End Select

    End Sub
    Private Sub esercizio05()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim cc1, cc2
                        cc1 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        cc2 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If cc1 = "inizio" Then
                            Dim frase, font

                            frase = "Esegui quest'operazione con la virgola nel dividendo."
                            font = ""
                            Call p_cons8(frase, 110, 14, 12, 2, True, font, 1)

                            Dim v_numeri
                            Dim v_x_num
                            Dim v_y_num
                            Dim v_x_num_sign
                            Dim v_y_num_sign
                            Dim w, h
                            Dim ncifre1, ncifre2
                            Dim spost_sign

                            ' 3,243 : 5 keeps the leading-comma pattern of esercizio04, so the
                            ' solution below uses the same twelve positions.
                            v_numeri = {"3,", "2", "4", "3", ":", "5", "="}
                            v_x_num = {2, 3, 4, 5, 6, 7, 8}
                            v_y_num = {2, 2, 2, 2, 2, 2, 2}
                            v_x_num_sign = {2}
                            v_y_num_sign = {4}
                            spost_sign = {2}
                            w = 0 'Tolta Colonna

                            ncifre1 = 13
                            ncifre2 = 7
                            h = 20

                            Call p_operaz(80, 200, 40, 40, ncifre1, ncifre2, v_numeri, v_x_num, v_y_num, v_x_num_sign, v_y_num_sign, spost_sign, h, w)

                            Dim frase_agg
                            Dim spost_sign1
                            'Abbassa una cifra
                            Dim v_abbassate(0) As Integer

                            frase_agg = "Abbassa il 2 vicino al resto."
                            ' Trace of 3,243 : 5. First, 3 : 5 gives 0 at (9,2) and remainder 3 at
                            ' (2,3), with 2 lowered and the comma at x 9. Then 32 : 5 gives 6 and
                            ' remainder 2, with 4 lowered. Next, 24 : 5 gives 4 and remainder 4,
                            ' with 3 lowered. Finally, 43 : 5 gives 8 at (12,2) and final
                            ' remainder 3 at (5,6), for a result of 0,648 remainder 3.
                            v_numeri = {"0", "3", "2", ",", "6", "2", "4", "4", "4", "3", "8", "3"}
                            v_x_num = {9, 2, 3, 9, 10, 3, 4, 11, 4, 5, 12, 5}
                            v_y_num = {2, 3, 3, 2, 2, 4, 4, 2, 5, 5, 2, 6}

                            frase_agg = {frase_agg}
                            spost_sign1 = New Integer(0) {}

                            ncifre1 = 13
                            ncifre2 = 7
                            w = 0 'Tolta Colonna
                            Call attiva.att_operaz_virgola(v_numeri, v_x_num, v_y_num, v_abbassate, frase_agg, spost_sign1, ncifre1, ncifre2, w)
                        End If
                    Case Is > 1
                        Call attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case Else

        End Select

    End Sub
    Private Sub esercizio06()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim cc1, cc2
                        cc1 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        cc2 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If cc1 = "inizio" Then
                            Dim frase, font

                            frase = "Esegui quest'operazione con la virgola nel dividendo."
                            font = ""
                            Call p_cons8(frase, 110, 14, 12, 2, True, font, 1)

                            Dim v_numeri
                            Dim v_x_num
                            Dim v_y_num
                            Dim v_x_num_sign
                            Dim v_y_num_sign
                            Dim w, h
                            Dim ncifre1, ncifre2
                            Dim spost_sign

                            v_numeri = {"1,", "3", "4", "5", ":", "6", "="}
                            v_x_num = {2, 3, 4, 5, 6, 7, 8}
                            v_y_num = {2, 2, 2, 2, 2, 2, 2}
                            v_x_num_sign = {2}
                            v_y_num_sign = {4}
                            spost_sign = {2}
                            w = 0 'Tolta Colonna

                            ncifre1 = 13
                            ncifre2 = 7
                            h = 20

                            Call p_operaz(80, 200, 40, 40, ncifre1, ncifre2, v_numeri, v_x_num, v_y_num, v_x_num_sign, v_y_num_sign, spost_sign, h, w)

                            Dim frase_agg
                            Dim spost_sign1
                            'Abbassa una cifra
                            Dim v_abbassate(0) As Integer

                            frase_agg = "Abbassa il 3 vicino al resto."
                            ' Trace of 1,345 : 6. First, 1 : 6 gives 0 and remainder 1, with 3
                            ' lowered and the comma after the 0. Then 13 : 6 gives 2 and remainder
                            ' 1, with 4 lowered. Next, 14 : 6 gives 2 and remainder 2, with 5
                            ' lowered. Finally, 25 : 6 gives 4 and final remainder 1 at (5,6), for
                            ' a result of 0,224 remainder 1, on the same positions as esercizio04
                            ' and esercizio05.
                            v_numeri = {"0", "1", "3", ",", "2", "1", "4", "2", "2", "5", "4", "1"}
                            v_x_num = {9, 2, 3, 9, 10, 3, 4, 11, 4, 5, 12, 5}
                            v_y_num = {2, 3, 3, 2, 2, 4, 4, 2, 5, 5, 2, 6}

                            frase_agg = {frase_agg}
                            spost_sign1 = New Integer(0) {}

                            ncifre1 = 13
                            ncifre2 = 7
                            w = 0 'Tolta Colonna
                            Call attiva.att_operaz_virgola(v_numeri, v_x_num, v_y_num, v_abbassate, frase_agg, spost_sign1, ncifre1, ncifre2, w)
                        End If
                    Case Is > 1
                        Call attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case Else

        End Select

    End Sub
    ''' <summary>
    ''' esercizio07 through esercizio14 have empty bodies, so when ritorno dispatches to them
    ''' nothing is drawn and no attiva routine is called; prep_int sets their eserc entries to 0.
    ''' </summary>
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
    Private Sub esercizio13()

    End Sub
    Private Sub esercizio14()

    End Sub
    ''' <summary>
    ''' inizio branches on whether MainForm.ResultPanel is visible. When it is hidden, inizio only
    ''' prepares the screen with p_schermo. When it is shown, inizio clears n_intervento to 0 and
    ''' calls Game.scarica_tutto, and only then calls ritorno to run the current exercise.
    ''' </summary>
    Public Sub inizio()

        If MainForm.ResultPanel.Visible = False Then

            Call ScreenPreparer.p_schermo()

        ElseIf MainForm.ResultPanel.Visible = True Then

            n_intervento = 0

            Call Game.scarica_tutto()

            Call ritorno()

        End If

    End Sub
    ''' <summary>
    ''' prep_int sets the module's shared state before the first exercise. eserc(1) is 2 while
    ''' eserc(2) to eserc(6) are 1, matching that only esercizio01 has branches for two
    ''' CurrentExercise values; entries 7 to 14 are 0. ult_eserc 6 is the highest exercise whose
    ''' routine has a body.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 2
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        eserc(13) = 0
        eserc(14) = 0

        ult_eserc = 6

        ' All counters start at 1 except NumberCount, and they are set before prep_intervento is
        ' called.
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0

        Call ScreenPreparer.prep_intervento()

    End Sub
    ''' <summary>
    ''' This public entry lets other modules reach the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()

        Call ritorno()

    End Sub
    ''' <summary>
    ''' ritorno first writes how many exercises remain after the current one, then dispatches on
    ''' esercx. With ult_eserc 6, esercx 1 shows 5 and esercx 6 shows 0. An esercx outside 1 to 14
    ''' matches no Case, so nothing is called.
    ''' </summary>
    Private Sub ritorno()
        MainForm.conta_es.text = ult_eserc - esercx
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
            Case 13
                Call esercizio13()
            Case 14
                Call esercizio14()
        End Select

    End Sub
End Module
