''' <summary>
''' Runs a set of worked decimal-division exercises: ritorno picks an esercizioNN routine from
''' esercx, and each routine branches on CurrentExercise and then on sotto_es. On step 1 a routine
''' calls memorizza twice. Only when the first call returns "inizio" does it send the instruction
''' text to p_cons8 and the division's tokens, with their column and row arrays, to p_operaz,
''' att_operaz_virgola or both. Later steps call att_niente or pass zeros to att_operaz_virgola.
''' prep_int fills eserc and ult_eserc, which ritorno reads, and resets the shared indices before
''' calling ScreenPreparer.prep_intervento. inizio either prepares the screen or, when the result
''' panel is visible, clears n_intervento, calls Game.scarica_tutto and redraws through ritorno.
''' </summary>
Module DivisionExerciseRunner
    ''' <summary>
    ''' Exercise 1 spans two CurrentExercise values. Value 1 presents the rule and the original
    ''' division 76,35 : 1,2. Value 2 walks through it after both numbers are multiplied by 10,
    ''' giving 763,5 : 12. eserc(1) = 2 in prep_int must match these two cases.
    ''' </summary>
    Private Sub esercizio01()
        Select Case CurrentExercise
            Case 1
                ' sotto_es values below 1 match neither Case 1 nor Case Is > 1, so a step of 0 or
                ' less runs nothing in this exercise.
                Select Case sotto_es
                    Case 1
                        ' The two memorizza calls differ only in which of the nineteen arguments
                        ' is True: the twelfth here and the fourteenth in the next call. All other
                        ' arguments are Nothing, and only this first result is tested.
                        Dim ris1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim ris2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        ' The layout is built only when memorizza returns "inizio"; any other
                        ' result leaves the screen unchanged.
                        If ris1 = "inizio" Then
                            'testo consegna, presentazione
                            Dim t1 As Object = "Le divisioni con la virgola nel divisore non possono essere risolte direttamente ma si deve applicare ad esse la proprietà invariantiva della divisione per eliminare la virgola dal divisore. Premi 'Avanti' prima di cominciare e segui le istruzioni che appariranno su questo pannello."
                            Dim t2 As Object = ""
                            ' This is the only p_cons8 call in the module whose second argument is
                            ' 130; every other call passes 110 with the same remaining numbers.
                            p_cons8(t1, 130, 14, 12, 2, True, t2, 1)
                            'prepara operazione
                            Dim t3 As Object = {"7", "6,", "3", "5", ":", "1,", "2", "="}
                            Dim t4 As Object = {2, 3, 4, 5, 6, 7, 8, 9}
                            Dim t5 As Object = {2, 2, 2, 2, 2, 2, 2, 2}
                            ' t6, t7 and t8 are read in parallel and must have the same length.
                            Dim t6 As Object = {2, 3, 4}
                            Dim t7 As Object = {5, 7, 9}
                            Dim t8 As Object = {2, 2, 2}
                            Dim t9 As Object = 0
                            Dim t10, t11, t12, t13, t14 As Object
                            t10 = 20
                            t11 = 13
                            t12 = 10
                            ' t11 and t12 (13 and 10) are passed again as the seventh and eighth
                            ' arguments of att_operaz_virgola in case 2. In exercises 2 to 5 the
                            ' same pair also goes to both calls, so a change to one should be
                            ' matched in the other.
                            p_operaz(20, 160, 40, 40, t11, t12, t3, t4, t5, t6, t7, t8, t10, t9)
                            ' Step 1 of this case ends with the same att_niente call that later
                            ' steps make, so this case never reaches att_operaz_virgola.
                            att_niente()
                        End If
                    Case Is > 1
                        ' This step only presents the division, so later steps call att_niente
                        ' instead of att_operaz_virgola.
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim ris1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim ris2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        ' Unlike case 1, this case calls neither p_operaz nor att_niente. The
                        ' rewritten division and all its working go to att_operaz_virgola in a
                        ' single call.
                        If ris1 = "inizio" Then
                            Dim t1, t2, t3, t4, t5 As Object
                            t1 = "Se si moltiplica per 10 il dividendo e anche il divisore il risultato della divisione non cambia. Effettua questa operazione riscrivendo la divisione con i numeri moltiplicati per 10."
                            ' This is the only p_cons8 call here whose seventh argument is not an
                            ' empty string literal; it comes from prep_testo.spieg_operaz.
                            t2 = prep_testo.spieg_operaz
                            p_cons8(t1, 110, 14, 12, 2, True, t2, 1)
                            Dim t6, t7, t8 As Object
                            t6 = "Ora, che non c,è più la virgola nel divisore esegui la divisione normalmente (ricordati di mettere la virgola quando abbassi il 5)."
                            t7 = "Ora devi mettere la virgola nel risultato perchè hai abbassato una cifra decimale. Poi la divisione prosegue normalmente."
                            t8 = "Abbassa il 3 vicino al resto."
                            ' After multiplying by 10 the comma becomes its own token but reuses
                            ' the column of the digit before it. "3" and "," both sit at column 4,
                            ' so 763,5 still spans four columns, 2 to 5.
                            Dim t9 As Object = {"7", "6", "3", ",", "5", ":", "1", "2", "=", "6", "2", "7", "4", "-", "3", "3", "6", "3", "7", "-", "5", ",", "6", "2", "7", "3", "-"}
                            ' t10 (columns) and t11 (rows) need one entry per token of t9: 27
                            ' each.
                            Dim t10 As Object = {2, 3, 4, 4, 5, 6, 7, 8, 9, 10, 3, 2, 3, 2, 4, 11, 4, 3, 4, 3, 5, 11, 12, 5, 4, 5, 4}
                            ' Worked layout: row 3 from column 10 reads 6, 3, comma, 6, with the
                            ' comma sharing column 11, giving the quotient 63,6. Row 4 has "7" at
                            ' column 2 and "2" at column 3, which is 72 = 6 × 12 under 76. Rows 5
                            ' to 9 continue with 43, 36, 75, 72 and the final remainder 3.
                            Dim t11 As Object = {3, 3, 3, 3, 3, 3, 3, 3, 3, 3, 4, 4, 5, 5, 5, 3, 6, 6, 7, 7, 7, 3, 3, 8, 8, 9, 9}
                            ' Each entry is a zero-based index into t9: 12, 18 and 25 point to
                            ' "4", "7" and "3", the last digits of the remainders 4, 7 and 3 in
                            ' the working above.
                            Dim t12 = {12, 18, 25}
                            ' t13 and t14 are parallel: one message paired with one value.
                            Dim t13 = {t6}
                            Dim t14 = {9}
                            ' t15 and t16 repeat the 13 and 10 that case 1 passed to p_operaz.
                            Dim t15 As Object = 13
                            Dim t16 As Object = 10
                            Dim t17 As Object = 1
                            att_operaz_virgola(t9, t10, t11, t12, t13, t14, t15, t16, t17)
                        End If
                    Case Is > 1
                        ' Later steps pass all zeros; layout data are sent only on step 1.
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Divides 7,34 by 0,3 within one CurrentExercise case. Step 1 draws the original division
    ''' through p_operaz and, in the same pass, the rewritten 73,4 : 3 through att_operaz_virgola,
    ''' whereas exercise 1 spreads these over two cases.
    ''' </summary>
    Private Sub esercizio02()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim ris1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim ris2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If ris1 = "inizio" Then
                            'testo consegna, presentazione
                            Dim t1 As Object = "Esegui questa divisione con la virgola nel divisore. Elimina prima la virgola moltiplicando per 10 i due numeri e poi prosegui normalmente."
                            Dim t2 As Object = ""
                            p_cons8(t1, 110, 14, 12, 2, True, t2, 1)
                            'prepara operazione
                            Dim t3 As Object = {"7,", "3", "4", ":", "0,", "3", "="}
                            Dim t4 As Object = {2, 3, 4, 5, 6, 7, 8}
                            Dim t5 As Object = {2, 2, 2, 2, 2, 2, 2}
                            ' t6, t7 and t8 hold one entry each here, against three in exercise 1;
                            ' their length is independent of the token count.
                            Dim t6 As Object = {2}
                            Dim t7 As Object = {5}
                            Dim t8 As Object = {2}
                            Dim t9 As Object = 0
                            Dim t10, t11, t12, t13, t14 As Object
                            t10 = 20
                            t11 = 11
                            t12 = 7
                            p_operaz(20, 160, 40, 40, t11, t12, t3, t4, t5, t6, t7, t8, t10, t9)
                            'operazione virgola
                            Dim t16, t17, t18 As Object
                            ' "3" is the digit brought down next to the first remainder: 7 - 6
                            ' leaves 1, giving 13.
                            Dim t19 As Object = "Abbassa il 3 vicino al resto."
                            ' t3, t4 and t5 are reused for the rewritten division after p_operaz
                            ' has already received the original arrays. All three must keep the
                            ' same length, 16 here.
                            t3 = {"7", "3", ",", "4", ":", "3", "=", "2", "1", "3", "4", "1", "4", ",", "4", "2"}
                            ' Row 3 from column 8 reads 2, 4, comma, 4, giving the quotient 24,4,
                            ' with the comma sharing column 9. Rows 4 to 6 hold 13, 14 and the
                            ' remainder 2. This layout has no "-" tokens, unlike exercises 1, 3, 4
                            ' and 5.
                            t4 = {2, 3, 3, 4, 5, 6, 7, 8, 2, 3, 9, 3, 4, 9, 10, 4}
                            t5 = {3, 3, 3, 3, 3, 3, 3, 3, 4, 4, 3, 5, 5, 3, 3, 6}
                            ' New Integer(0) {} is a one-element array holding 0, not an empty
                            ' array.
                            t16 = New Integer(0) {}
                            t17 = {t19}
                            t18 = New Integer(0) {}
                            t11 = 11
                            t12 = 7
                            ' This exercise passes 0 in the last position of att_operaz_virgola,
                            ' while exercises 3 to 5 pass 1.
                            t9 = 0
                            att_operaz_virgola(t3, t4, t5, t16, t17, t18, t11, t12, t9)
                        End If
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Divides 3,25 by 0,15. Because the factor is 100, the rewritten 325 : 15 has no comma token
    ''' at all, so the tokens fill columns 2 to 8 without any shared column.
    ''' </summary>
    Private Sub esercizio03()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim ris1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim ris2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If ris1 = "inizio" Then
                            'testo consegna, presentazione
                            Dim t1 As Object = "Esegui questa divisione con la virgola nel divisore. Attenzione: per eliminare la virgola dal divisore questa volta bisogna moltiplicare per 100 i due numeri."
                            Dim t2 As Object = ""
                            p_cons8(t1, 110, 14, 12, 2, True, t2, 1)
                            'prepara operazione
                            Dim t3 As Object = {"3,", "2", "5", ":", "0,", "1", "5", "="}
                            Dim t4 As Object = {2, 3, 4, 5, 6, 7, 8, 9}
                            Dim t5 As Object = {2, 2, 2, 2, 2, 2, 2, 2}
                            Dim t6 As Object = {2, 3}
                            Dim t7 As Object = {5, 7}
                            Dim t8 As Object = {2, 2}
                            Dim t9 As Object = 0
                            Dim t10, t11, t12, t13, t14 As Object
                            t10 = 20
                            t11 = 11
                            t12 = 8
                            p_operaz(20, 160, 40, 40, t11, t12, t3, t4, t5, t6, t7, t8, t10, t9)
                            'operazione virgola
                            Dim t16, t17, t18 As Object
                            ' 32 - 30 leaves 2, and the 5 brought down beside it makes 25.
                            Dim t19 As Object = "Abbassa il 5 vicino al resto."
                            ' 18 tokens, matched by 18 columns in t4 and 18 rows in t5.
                            t3 = {"3", "2", "5", ":", "1", "5", "=", "2", "0", "3", "2", "-", "5", "1", "5", "1", "0", "1"}
                            ' The quotient 21 sits at columns 9 and 10 of row 3. Rows 4 to 7 hold
                            ' 30, the 25 formed after the minus sign at column 2, 15, and the
                            ' remainder 10, so 21 × 15 + 10 = 325.
                            t4 = {2, 3, 4, 5, 6, 7, 8, 9, 3, 2, 3, 2, 4, 10, 4, 3, 4, 3}
                            t5 = {3, 3, 3, 3, 3, 3, 3, 3, 4, 4, 5, 5, 5, 3, 6, 6, 7, 7}
                            ' Indices 10 and 16 point to "2" and "0" in t3, the last digits of the
                            ' remainders 2 and 10.
                            t16 = {10, 16}
                            t17 = {t19}
                            t18 = New Integer(0) {}
                            t11 = 11
                            t12 = 8
                            t9 = 1
                            att_operaz_virgola(t3, t4, t5, t16, t17, t18, t11, t12, t9)
                        End If
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Divides 8,27 by 2,5. Multiplying by 10 gives 82,7 : 25, whose quotient 3,3 leaves the
    ''' remainder 2.
    ''' </summary>
    Private Sub esercizio04()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim ris1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim ris2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If ris1 = "inizio" Then
                            'testo consegna, presentazione
                            Dim t1 As Object = "Esegui questa divisione con la virgola nel divisore."
                            Dim t2 As Object = ""
                            p_cons8(t1, 110, 14, 12, 2, True, t2, 1)
                            'prepara operazione
                            Dim t3 As Object = {"8,", "2", "7", ":", "2,", "5", "="}
                            Dim t4 As Object = {2, 3, 4, 5, 6, 7, 8}
                            Dim t5 As Object = {2, 2, 2, 2, 2, 2, 2}
                            Dim t6 As Object = {2, 3}
                            Dim t7 As Object = {5, 7}
                            Dim t8 As Object = {2, 2}
                            Dim t9 As Object = 0
                            Dim t10, t11, t12, t13, t14 As Object
                            t10 = 20
                            t11 = 11
                            t12 = 8
                            p_operaz(20, 160, 40, 40, t11, t12, t3, t4, t5, t6, t7, t8, t10, t9)
                            'operazione virgola
                            Dim t16, t17, t18 As Object
                            ' 82 - 75 leaves 7, and the 7 brought down beside it makes 77.
                            Dim t19 As Object = "Abbassa il 7 vicino al resto."
                            ' 20 tokens; the comma shares column 3 with the "2" before it, as in
                            ' exercise 1.
                            t3 = {"8", "2", ",", "7", ":", "2", "5", "=", "3", "5", "7", "7", "-", "7", ",", "3", "5", "7", "2", "-"}
                            ' Row 3 reads 3, comma, 3 at columns 9, 9 and 10. Rows 4 to 7 hold 75,
                            ' 77, 75 and the remainder 2, which checks as 3,3 × 25 = 82,5 with 0,2
                            ' left.
                            t4 = {2, 3, 3, 4, 5, 6, 7, 8, 9, 3, 2, 3, 2, 4, 9, 10, 4, 3, 4, 3}
                            t5 = {3, 3, 3, 3, 3, 3, 3, 3, 3, 4, 4, 5, 5, 5, 3, 3, 6, 6, 7, 7}
                            ' Indices 11 and 18 point to "7" and "2" in t3, the remainders after
                            ' each subtraction.
                            t16 = {11, 18}
                            t17 = {t19}
                            t18 = New Integer(0) {}
                            t11 = 11
                            t12 = 8
                            t9 = 1
                            att_operaz_virgola(t3, t4, t5, t16, t17, t18, t11, t12, t9)
                        End If
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Divides 8,27 by 0,22. Multiplying by 100 gives 827 : 22 = 37, remainder 13, so no comma
    ''' token appears in the rewritten layout.
    ''' </summary>
    Private Sub esercizio05()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim ris1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        Dim ris2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If ris1 = "inizio" Then
                            'testo consegna, presentazione
                            Dim t1 As Object = "Esegui questa divisione con la virgola nel divisore."
                            Dim t2 As Object = ""
                            p_cons8(t1, 110, 14, 12, 2, True, t2, 1)
                            'prepara operazione
                            Dim t3 As Object = {"8,", "2", "7", ":", "0,", "2", "2", "="}
                            Dim t4 As Object = {2, 3, 4, 5, 6, 7, 8, 9}
                            Dim t5 As Object = {2, 2, 2, 2, 2, 2, 2, 2}
                            Dim t6 As Object = {2, 2}
                            Dim t7 As Object = {5, 7}
                            ' Here t6 repeats the value 2, and t8 differs between entries (2 and
                            ' 3), unlike exercises 1, 3 and 4.
                            Dim t8 As Object = {2, 3}
                            Dim t9 As Object = 0
                            Dim t10, t11, t12, t13, t14 As Object
                            t10 = 20
                            t11 = 11
                            t12 = 8
                            p_operaz(20, 160, 40, 40, t11, t12, t3, t4, t5, t6, t7, t8, t10, t9)
                            'operazione virgola
                            Dim t16, t17, t18 As Object
                            ' 82 - 66 leaves 16, and the 7 brought down beside it makes 167.
                            Dim t19 As Object = "Abbassa il 7 vicino al resto."
                            ' 20 tokens, matched by 20 columns in t4 and 20 rows in t5.
                            t3 = {"8", "2", "7", ":", "2", "2", "=", "3", "6", "6", "6", "1", "7", "7", "4", "5", "1", "3", "1", "-"}
                            ' The working uses three-digit rows: row 5 reads 1, 6, 7 at columns 2
                            ' to 4 and row 6 reads 1, 5, 4 (154 = 7 × 22). Row 7 ends with the
                            ' remainder 13, so 37 × 22 + 13 = 827.
                            t4 = {2, 3, 4, 5, 6, 7, 8, 9, 3, 2, 3, 2, 4, 10, 4, 3, 2, 4, 3, 2}
                            t5 = {3, 3, 3, 3, 3, 3, 3, 3, 4, 4, 5, 5, 5, 3, 6, 6, 6, 7, 7, 7}
                            ' Indices 10 and 17 point to "6" and "3" in t3, the last digits of the
                            ' remainders 16 and 13.
                            t16 = {10, 17}
                            t17 = {t19}
                            t18 = New Integer(0) {}
                            t11 = 11
                            t12 = 8
                            t9 = 1
                            att_operaz_virgola(t3, t4, t5, t16, t17, t18, t11, t12, t9)
                        End If
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercises 6 to 14 have no content, matching eserc(6) to eserc(14) = 0 and ult_eserc = 5 in
    ''' prep_int.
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
    Private Sub esercizio13()

    End Sub
    Private Sub esercizio14()

    End Sub
    ''' <summary>
    ''' Public entry point; the ElseIf tests the opposite value of the same Boolean, so exactly one
    ''' branch runs on each call.
    ''' </summary>
    Public Sub inizio()
        ' With the result panel hidden only the screen is prepared. With it visible, n_intervento
        ' is cleared and Game.scarica_tutto runs before ritorno redraws the current exercise.
        If MainForm.ResultPanel.Visible = False Then
            ScreenPreparer.p_schermo()
        ElseIf MainForm.ResultPanel.Visible = True Then
            ' Neither branch changes esercx or the step indices, so ritorno redraws whichever
            ' exercise they already select, unlike prep_int, which resets them.
            n_intervento = 0
            Game.scarica_tutto()
            ritorno()
        End If
    End Sub
    Public Sub prep_int()
        ' eserc(n) equals the number of CurrentExercise cases esercizioNN handles: 2 for exercise
        ' 1, 1 for exercises 2 to 5, 0 for the empty ones.
        eserc(1) = 2
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        eserc(13) = 0
        eserc(14) = 0

        ' ult_eserc is the last exercise with content. conta_es shows ult_eserc - esercx, e.g. 3
        ' at exercise 2 and 0 at exercise 5.
        ult_eserc = 5

        ' Every index restarts at 1, the first Case of each Select, so the next ritorno draws step
        ' 1 of exercise 1.
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        ' sotto_sotto_es and NumberCount are reset here but not read anywhere else in this module.
        NumberCount = 0
        ' Called only after every index is back at 1 and NumberCount at 0.
        ScreenPreparer.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public wrapper that lets callers outside the module reach ritorno without the result-panel
    ''' test in inizio.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Set before dispatch, so the counter updates even when the selected exercise draws
        ' nothing.
        MainForm.conta_es.text = ult_eserc - esercx
        ' With no Case Else, an esercx outside 1 to 14 runs no exercise.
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
            ' Exercises 6 to 14 dispatch to empty routines, so for them only the counter changes.
            ' It can go negative, e.g. esercx = 6 shows 5 - 6 = -1.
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
            Case 14
                esercizio14()
        End Select
    End Sub
End Module
