''' <summary>
''' Runs a short sequence of timed multiplication drills. prep_int resets the shared exercise
''' counters and hands off to prep_intervento, and ritorno dispatches on esercx to the matching
''' esercizioNN routine. When memorizza returns "inizio", each filled-in drill clears the exercise
''' area and posts instructions. It then shows ten prompt strings through p_calc_vel and passes a
''' time value and the ten expected answers to att_calc_vel. Drills 2 and 4 repeat the prompts of
''' drills 1 and 3 in a shuffled order with a smaller time value.
''' </summary>
Module MultiplicationDrills
    ''' <summary>
    ''' First drill: ten two-digit by one-digit products with a time value of 60. esercizio02 to
    ''' esercizio04 follow the same call sequence, so a change to that sequence here usually has to
    ''' be repeated in each of them.
    ''' </summary>
    Private Sub esercizio01()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Only the "inizio" result from memorizza builds the drill; any other
                        ' returned value matches no Case and the routine does nothing.
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                scarica_es()
                                Dim consegna As Object = "Metti il risultato a queste moltiplicazioni nel tempo stabilito (leggi le spiegazioni a fianco)."
                                Dim spiegazione As Object = spieg_cal_vel
                                p_cons8(consegna, 80, 18, 10, 1, True, spiegazione, 5)
                                Dim elenco As Object
                                ' Prompts are display strings ending in "=", not numbers the code
                                ' computes; the expected result for each is written out separately
                                ' below.
                                Dim voce1 As Object = "21x2="
                                Dim voce2 As Object = "32x3="
                                Dim voce3 As Object = "44x2="
                                Dim voce4 As Object = "22x3="
                                Dim voce5 As Object = "22x4="
                                Dim voce6 As Object = "33x3="
                                Dim voce7 As Object = "24x2="
                                Dim voce8 As Object = "11x5="
                                Dim voce9 As Object = "12x4="
                                Dim voce10 As Object = "43x2="
                                elenco = New Object() {voce1, voce2, voce3, voce4, voce5, voce6, voce7, voce8, voce9, voce10}
                                p_calc_vel(elenco, 140)
                                Dim tempo As Object = 60
                                ' The voce variables are reused for the expected answers, each the
                                ' product of the prompt in the same slot, e.g. voce1 "21x2=" gives
                                ' "42" and voce8 "11x5=" gives "55".
                                voce1 = "42"
                                voce2 = "96"
                                voce3 = "88"
                                voce4 = "66"
                                voce5 = "88"
                                voce6 = "99"
                                voce7 = "48"
                                voce8 = "55"
                                voce9 = "48"
                                voce10 = "86"
                                ' A fresh array is needed here because the earlier elenco holds
                                ' references to the prompt strings, and reassigning the voce
                                ' variables does not change that array's elements; the answers
                                ' must keep the prompts' order so index i of one matches index i
                                ' of the other.
                                elenco = New Object() {voce1, voce2, voce3, voce4, voce5, voce6, voce7, voce8, voce9, voce10}
                                att_calc_vel(tempo, elenco)
                        End Select
                    ' When sotto_es is past 1, att_calc_vel is called with zero for both the time
                    ' and the list instead of the drill being rebuilt.
                    Case Is > 1
                        att_calc_vel(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio02()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                scarica_es()
                                Dim consegna As Object = "Stesse operazioni di prima in minor tempo (leggi le spiegazioni a fianco)."
                                Dim spiegazione As Object = spieg_cal_vel
                                p_cons8(consegna, 80, 18, 10, 1, True, spiegazione, 5)
                                Dim elenco As Object
                                Dim voce1 As Object = "21x2="
                                Dim voce2 As Object = "32x3="
                                Dim voce3 As Object = "44x2="
                                Dim voce4 As Object = "22x3="
                                Dim voce5 As Object = "22x4="
                                Dim voce6 As Object = "33x3="
                                Dim voce7 As Object = "24x2="
                                Dim voce8 As Object = "11x5="
                                Dim voce9 As Object = "12x4="
                                Dim voce10 As Object = "43x2="
                                ' Same ten prompts as esercizio01, in the order 4, 2, 10, 1, 5, 9,
                                ' 7, 8, 6, 3.
                                elenco = New Object() {voce4, voce2, voce10, voce1, voce5, voce9, voce7, voce8, voce6, voce3}
                                p_calc_vel(elenco, 140)
                                ' Ten less than the 60 used by esercizio01.
                                Dim tempo As Object = 50
                                voce1 = "42"
                                voce2 = "96"
                                voce3 = "88"
                                voce4 = "66"
                                voce5 = "88"
                                voce6 = "99"
                                voce7 = "48"
                                voce8 = "55"
                                voce9 = "48"
                                voce10 = "86"
                                ' The answer array repeats the prompt array's order exactly; for
                                ' example, the first slot holds voce4 in both, so "22x3=" pairs
                                ' with "66". Reordering only one of the two arrays would misalign
                                ' every answer.
                                elenco = New Object() {voce4, voce2, voce10, voce1, voce5, voce9, voce7, voce8, voce6, voce3}
                                att_calc_vel(tempo, elenco)
                        End Select
                    Case Is > 1
                        att_calc_vel(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Harder set whose results run to three digits, from 122 up to 405.
    ''' </summary>
    Private Sub esercizio03()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                scarica_es()
                                Dim consegna As Object = "Metti il risultato a queste moltiplicazioni nel tempo stabilito (leggi le spiegazioni a fianco)."
                                Dim spiegazione As Object = spieg_cal_vel
                                p_cons8(consegna, 80, 18, 10, 1, True, spiegazione, 5)
                                Dim elenco As Object
                                Dim voce1 As Object = "61x2="
                                Dim voce2 As Object = "32x4="
                                Dim voce3 As Object = "43x3="
                                Dim voce4 As Object = "42x4="
                                Dim voce5 As Object = "72x3="
                                Dim voce6 As Object = "52x4="
                                Dim voce7 As Object = "92x3="
                                Dim voce8 As Object = "81x5="
                                Dim voce9 As Object = "42x3="
                                Dim voce10 As Object = "63x2="
                                elenco = New Object() {voce1, voce2, voce3, voce4, voce5, voce6, voce7, voce8, voce9, voce10}
                                p_calc_vel(elenco, 140)
                                ' Twice the time value of esercizio01, for the larger products.
                                Dim tempo As Object = 120
                                voce1 = "122"
                                voce2 = "128"
                                voce3 = "129"
                                voce4 = "168"
                                voce5 = "216"
                                voce6 = "208"
                                voce7 = "276"
                                voce8 = "405"
                                ' voce9 and voce10 both hold "126" because 42x3 and 63x2 both
                                ' equal 126, so the answer list may contain duplicates.
                                voce9 = "126"
                                voce10 = "126"
                                elenco = New Object() {voce1, voce2, voce3, voce4, voce5, voce6, voce7, voce8, voce9, voce10}
                                att_calc_vel(tempo, elenco)
                        End Select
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
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                scarica_es()
                                Dim consegna As Object = "Stesse operazioni in minor tempo (leggi le spiegazioni a fianco)."
                                Dim spiegazione As Object = spieg_cal_vel
                                p_cons8(consegna, 80, 18, 10, 1, True, spiegazione, 5)
                                Dim elenco As Object
                                Dim voce1 As Object = "61x2="
                                Dim voce2 As Object = "32x4="
                                Dim voce3 As Object = "43x3="
                                Dim voce4 As Object = "42x4="
                                Dim voce5 As Object = "72x3="
                                Dim voce6 As Object = "52x4="
                                Dim voce7 As Object = "92x3="
                                Dim voce8 As Object = "81x5="
                                Dim voce9 As Object = "42x3="
                                Dim voce10 As Object = "63x2="
                                ' Shuffled order 8, 7, 3, 10, 5, 6, 2, 1, 9, 4. The answer array
                                ' below repeats it, so "81x5=" in the first slot pairs with "405".
                                elenco = New Object() {voce8, voce7, voce3, voce10, voce5, voce6, voce2, voce1, voce9, voce4}
                                p_calc_vel(elenco, 140)
                                ' 100 here against 120 in esercizio03 for the same products.
                                Dim tempo As Object = 100
                                voce1 = "122"
                                voce2 = "128"
                                voce3 = "129"
                                voce4 = "168"
                                voce5 = "216"
                                voce6 = "208"
                                voce7 = "276"
                                voce8 = "405"
                                voce9 = "126"
                                voce10 = "126"
                                elenco = New Object() {voce8, voce7, voce3, voce10, voce5, voce6, voce2, voce1, voce9, voce4}
                                att_calc_vel(tempo, elenco)
                        End Select
                    Case Is > 1
                        att_calc_vel(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' esercizio05 to esercizio12 have empty bodies. prep_int sets their eserc flags to 0 and
    ''' ult_eserc to 4, and when ritorno reaches one of them it changes nothing but the counter.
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

    ''' <summary>
    ''' When ResultPanel is hidden it calls p_schermo. When the panel is shown it resets
    ''' n_intervento, calls scarica_tutto and re-enters the current drill through ritorno, leaving
    ''' esercx unchanged.
    ''' </summary>
    Sub inizio()
        Select Case MainForm.ResultPanel.Visible
            Case False
                p_schermo()
            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub

    ''' <summary>
    ''' Resets all drill state before prep_intervento runs, so a new session always starts at the
    ''' first drill.
    ''' </summary>
    Sub prep_int()
        ' Slots 1 to 4, the drills with bodies, get eserc 1 and slots 5 to 12 get 0.
        eserc(1) = 1 : eserc(2) = 1 : eserc(3) = 1 : eserc(4) = 1 : eserc(5) = 0 : eserc(6) = 0
        eserc(7) = 0 : eserc(8) = 0 : eserc(9) = 0 : eserc(10) = 0 : eserc(11) = 0 : eserc(12) = 0
        ' ult_eserc 4 matches the last drill with a body, and esercx, CurrentExercise, sotto_es
        ' and sotto_sotto_es all start at 1, the values each drill's Select branches require
        ' before setup runs.
        ult_eserc = 4 : esercx = 1 : CurrentExercise = 1 : sotto_es = 1 : sotto_sotto_es = 1 : NumberCount = 0
        prep_intervento()
    End Sub

    ''' <summary>
    ''' Public wrapper around the private ritorno, letting code outside the module redisplay the
    ''' current drill.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many drills remain after the current one: with ult_eserc 4, esercx 1 shows 3
        ' and esercx 4 shows 0. The Integer difference is assigned to text by implicit conversion.
        MainForm.conta_es.text = ult_eserc - esercx
        ' A value of esercx outside 1 to 12 matches no Case, so only the counter above is updated.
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
