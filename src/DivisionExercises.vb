''' <summary>
''' Runs a fixed series of division drills in which the student first clicks the multiplication that
''' undoes a shown division, then writes the quotient or works the written division step by step.
''' prep_int fills eserc with how many CurrentExercise values each drill uses, resets the shared
''' counters and calls prep_intervento. inizio and ritorno_int then reach ritorno, which picks the
''' drill from esercx. Each drill branches on the shared CurrentExercise and sotto_es: on sub-step 1
''' it lays out the screen and supplies the expected answers, and on later sub-steps it calls the
''' same checker with zeros. Where a drill has a choosing case and a writing case, the writing case
''' comes second and works on the division the choosing case laid out.
''' </summary>
Module DivisionExercises
    ''' <summary>
    ''' Handles CurrentExercise 1 to 4, one division each (24:3, 24:4, 30:6, 48:8); any other value
    ''' matches no case and does nothing. Only sub-step 1 builds a screen: the yellow card with the
    ''' division, eight multiplications of its divisor, and the position of the expected click.
    ''' </summary>
    Private Sub esercizio01()
        'Cartellino «Indicare l’operazione inversa
        Select Case CurrentExercise
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        Dim bb1, bb2
                        ' Both memorizza calls run on every entry to sub-step 1, with True as the
                        ' 12th and then the 14th argument. Only the first result is tested, and
                        ' the screen is built only when it equals "inizio"; any other result
                        ' leaves the sub-step without drawing or arming the answer. Every drill
                        ' below repeats this same gate.
                        bb1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        bb2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If bb1 = "inizio" Then
                            ' Choosing steps call scarica_es before drawing anything. The writing
                            ' steps of the same drill do not call it, and they work on what the
                            ' choosing step laid out.
                            scarica_es()
                            Dim bb3, bb4, bb5, bb6
                            ' The long explanation goes only with the first division;
                            ' CurrentExercise 2 to 4 get the short prompt instead. Both Ifs are
                            ' tested, and for values above 1 only the second one assigns.
                            If CurrentExercise = 1 Then bb3 = "La divisione che vedi nel cartellino giallo ha il divisore uguale a 3 e a fianco c'è la casellina di questo numero. Tra queste caselline indica con un clic l'operazione inversa della divisione, cioè quella che ha il risultato uguale al primo termine della divisione."
                            If CurrentExercise > 1 Then bb3 = "Continua: scegli l'operazione inversa."
                            bb4 = ""
                            ' The prompt is the first argument. Writing steps later in this module
                            ' pass spieg_scrivi_tab_t_3 or spieg_operaz as the seventh argument,
                            ' in the slot where choosing steps pass bb4.
                            p_cons8(bb3, 120, 12, 12, 1, True, bb4, 1)
                            If CurrentExercise = 1 Then bb5 = "24:3=8"
                            If CurrentExercise = 2 Then bb5 = "24:4=6"
                            If CurrentExercise = 3 Then bb5 = "30:6=5"
                            If CurrentExercise = 4 Then bb5 = "48:8=6"
                            ' Here the card shows the whole equation with its quotient, because
                            ' this drill only asks for the inverse operation, not the result.
                            p_t_7({40}, {109}, {20}, {150}, {bb5}, 18, {Color.Yellow})
                            ' Entry 1 of TableData is switched off while the student picks a
                            ' multiplication. Drills 10 and 11 switch their cards back on before
                            ' they ask for written quotients.
                            TableData(1).Enabled = False
                            If CurrentExercise = 1 Then bb6 = {"3x2=6", "3x3=9", "3x4=12", "3x5=15", "3x6=18", "3x7=21", "3x8=24", "3x9=27"}
                            If CurrentExercise = 2 Then bb6 = {"4x2=8", "4x3=12", "4x4=16", "4x5=20", "4x6=24", "4x7=28", "4x8=32", "4x9=36"}
                            If CurrentExercise = 3 Then bb6 = {"6x2=12", "6x3=18", "6x4=24", "6x5=30", "6x6=36", "6x7=42", "6x8=48", "6x9=54"}
                            If CurrentExercise = 4 Then bb6 = {"8x2=16", "8x3=24", "8x4=32", "8x5=40", "8x6=48", "8x7=56", "8x8=64", "8x9=72"}
                            ' The candidates run from divisor×2 to divisor×9 in order, so the k-th
                            ' string is divisor×(k+1). The 18-point Arial Bold size is multiplied
                            ' by FontScale.
                            p_c({35}, {120}, bb6, calc_posx(150, 70, 8, 1), calc_posy(150, 35, 8, 1), {Color.DarkGray}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
                            Dim bb7
                            ' The expected click is the 1-based position of the product equal to
                            ' the dividend, that is quotient minus 1. For 24:3=8 the product is
                            ' 3x8=24, at position 8−1 = 7. Likewise 24:4 gives 4x6 at 5, 30:6
                            ' gives 6x5 at 4, and 48:8 gives 8x6 at 5.
                            If CurrentExercise = 1 Then bb7 = {7}
                            If CurrentExercise = 2 Then bb7 = {5}
                            If CurrentExercise = 3 Then bb7 = {4}
                            If CurrentExercise = 4 Then bb7 = {5}
                            ' This is armed only after the candidates exist. The answer is wrapped
                            ' in an array even when there is one click; drills 10 and 11 pass five
                            ' positions.
                            att_risposte_c(bb7, True)
                        End If
                    ' The answer list is supplied only on sub-step 1. Each later sub-step of the
                    ' same CurrentExercise calls the checker again with zero for both arguments.
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Covers CurrentExercise 1 to 8 as four pairs. Each odd value shows a division without its
    ''' quotient and asks for the inverse multiplication; the even value that follows asks for the
    ''' quotient of that same division. prep_int gives this drill 8 in eserc, which matches these
    ''' eight values.
    ''' </summary>
    Private Sub esercizio02()
        'Cartellino « L’operazione inversa » intermedio
        Select Case CurrentExercise
            Case 1, 3, 5, 7
                Select Case sotto_es
                    Case 1
                        Dim bb1, bb2
                        bb1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        bb2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If bb1 = "inizio" Then
                            scarica_es()
                            Dim bb3, bb4, bb5
                            bb3 = "Scegli l'operazione inversa e poi metti il risultato all'operazione."
                            bb4 = ""
                            p_cons8(bb3, 120, 12, 12, 1, True, bb4, 1)
                            Dim bb9
                            ' The card now ends at "=", so the quotient is left for the even step
                            ' that follows. Each Case block lists only its own values, so an even
                            ' CurrentExercise never reaches these assignments.
                            If CurrentExercise = 1 Then bb9 = "21:3="
                            If CurrentExercise = 3 Then bb9 = "32:4="
                            If CurrentExercise = 5 Then bb9 = "42:6="
                            If CurrentExercise = 7 Then bb9 = "40:8="
                            p_t_7({40}, {100}, {20}, {150}, {bb9}, 18, {Color.Yellow})
                            ' The card stays switched off during the choice. The following even
                            ' step then writes its quotient into this same entry 1.
                            TableData(1).Enabled = False
                            Dim bb6
                            If CurrentExercise = 1 Then bb6 = {"3x2=6", "3x3=9", "3x4=12", "3x5=15", "3x6=18", "3x7=21", "3x8=24", "3x9=27"}
                            If CurrentExercise = 3 Then bb6 = {"4x2=8", "4x3=12", "4x4=16", "4x5=20", "4x6=24", "4x7=28", "4x8=32", "4x9=36"}
                            If CurrentExercise = 5 Then bb6 = {"6x2=12", "6x3=18", "6x4=24", "6x5=30", "6x6=36", "6x7=42", "6x8=48", "6x9=54"}
                            If CurrentExercise = 7 Then bb6 = {"8x2=16", "8x3=24", "8x4=32", "8x5=40", "8x6=48", "8x7=56", "8x8=64", "8x9=72"}
                            p_c({35}, {120}, bb6, calc_posx(150, 70, 8, 1), calc_posy(150, 35, 8, 1), {Color.DarkGray}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
                            Dim bb7
                            ' Positions again equal quotient minus 1. 21:3 gives 3x7 at 6, 32:4
                            ' gives 4x8 at 7, 42:6 gives 6x7 at 6, and 40:8 gives 8x5 at 4.
                            If CurrentExercise = 1 Then bb7 = {6}
                            If CurrentExercise = 3 Then bb7 = {7}
                            If CurrentExercise = 5 Then bb7 = {6}
                            If CurrentExercise = 7 Then bb7 = {4}
                            att_risposte_c(bb7, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            ' Unlike the odd cases there is no scarica_es call and no new card. The quotient goes
            ' into entry 1 of TableData, the card the preceding odd case placed, so each even
            ' value depends on its odd partner having run first.
            Case 2, 4, 6, 8
                Select Case sotto_es
                    Case 1
                        Dim bb1, bb2
                        bb1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        bb2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If bb1 = "inizio" Then
                            Dim bbA, bbB, bbC
                            bbA = "Metti il risultato alla divisione"
                            bbB = spieg_scrivi_tab_t_3
                            p_cons8(bbA, 120, 14, 12, 1, True, bbB, 1)
                            Dim bbD
                            ' Expected quotients are given as strings. They are 7, 8, 7 and 5,
                            ' from 21:3, 32:4, 42:6 and 40:8 in cases 1, 3, 5 and 7.
                            If CurrentExercise = 2 Then bbD = {"7"}
                            If CurrentExercise = 4 Then bbD = {"8"}
                            If CurrentExercise = 6 Then bbD = {"7"}
                            If CurrentExercise = 8 Then bbD = {"5"}
                            ' bbC names the TableData entry that receives the answer: entry 1, the
                            ' only card this drill draws.
                            bbC = {1}
                            att_scrivi_tab_t_3(bbD, bbC, TableData, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps of the writing case call att_scrivi_tab_t_3 with a zero
                        ' for each of its four arguments.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same odd/even pairing as esercizio02, but with the two-digit divisors 12, 11, 15 and 22. The
    ''' candidates and the cards are built the same way, only with larger layout numbers.
    ''' </summary>
    Private Sub esercizio03()
        'Cartellino « L’operazione inversa » intermedio
        Select Case CurrentExercise
            Case 1, 3, 5, 7
                Select Case sotto_es
                    Case 1
                        Dim bb1, bb2
                        bb1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        bb2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If bb1 = "inizio" Then
                            scarica_es()
                            Dim bb3, bb4, bb5
                            ' The sentence introducing two-digit divisors is shown only on
                            ' CurrentExercise 1. Cases 3, 5 and 7 get the short prompt.
                            If CurrentExercise = 1 Then bb3 = "Ora proviamo con divisioni a due cifre nel divisore. Scegli l'operazione inversa e poi metti il risultato all'operazione."
                            If CurrentExercise > 1 Then bb3 = "Scegli l'operazione."
                            bb4 = ""
                            p_cons8(bb3, 120, 14, 12, 1, True, bb4, 1)
                            Dim bb9
                            If CurrentExercise = 1 Then bb9 = "36:12="
                            If CurrentExercise = 3 Then bb9 = "33:11="
                            If CurrentExercise = 5 Then bb9 = "75:15="
                            If CurrentExercise = 7 Then bb9 = "88:22="
                            p_t_7({40}, {140}, {20}, {150}, {bb9}, 18, {Color.Yellow})
                            TableData(1).Enabled = False
                            Dim bb6
                            If CurrentExercise = 1 Then bb6 = {"12x2=24", "12x3=36", "12x4=48", "12x5=60", "12x6=72", "12x7=84", "12x8=96", "12x9=108"}
                            If CurrentExercise = 3 Then bb6 = {"11x2=22", "11x3=33", "11x4=44", "11x5=55", "11x6=66", "11x7=77", "11x8=88", "11x9=99"}
                            If CurrentExercise = 5 Then bb6 = {"15x2=30", "15x3=45", "15x4=60", "15x5=75", "15x6=90", "15x7=105", "15x8=120", "15x9=135"}
                            If CurrentExercise = 7 Then bb6 = {"22x2=44", "22x3=66", "22x4=88", "22x5=110", "22x6=132", "22x7=154", "22x8=176", "22x9=198"}
                            ' The k-th string is still divisor×(k+1). The largest product listed
                            ' here is 22x9=198.
                            p_c({35}, {140}, bb6, calc_posx(200, 70, 8, 1), calc_posy(150, 35, 8, 1), {Color.DarkGray}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
                            Dim bb7
                            ' 36:12 gives 12x3 at position 2, 33:11 gives 11x3 at 2, 75:15 gives
                            ' 15x5 at 4, and 88:22 gives 22x4 at 3.
                            If CurrentExercise = 1 Then bb7 = {2}
                            If CurrentExercise = 3 Then bb7 = {2}
                            If CurrentExercise = 5 Then bb7 = {4}
                            If CurrentExercise = 7 Then bb7 = {3}
                            att_risposte_c(bb7, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 2, 4, 6, 8
                Select Case sotto_es
                    Case 1
                        Dim bb1, bb2
                        bb1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        bb2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If bb1 = "inizio" Then
                            Dim bbA, bbB, bbC
                            bbA = "Metti il risultato."
                            bbB = spieg_scrivi_tab_t_3
                            p_cons8(bbA, 120, 14, 12, 1, True, bbB, 1)
                            Dim bbD
                            ' The quotients 3, 3, 5 and 4 belong to 36:12, 33:11, 75:15 and 88:22,
                            ' written into entry 1 as in esercizio02.
                            If CurrentExercise = 2 Then bbD = {"3"}
                            If CurrentExercise = 4 Then bbD = {"3"}
                            If CurrentExercise = 6 Then bbD = {"5"}
                            If CurrentExercise = 8 Then bbD = {"4"}
                            bbC = {1}
                            att_scrivi_tab_t_3(bbD, bbC, TableData, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Introduces a dividend with no exact product. Case 1 asks for the largest multiple of 12 not
    ''' above 74. Case 2 has the student carry out 74:12 on the grid that case 1 laid out, since
    ''' case 2 neither clears the screen nor draws a new grid.
    ''' </summary>
    Private Sub esercizio04()
        'Operazione inversa con quadrettato intermedio
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim bb1, bb2
                        bb1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        bb2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If bb1 = "inizio" Then
                            scarica_es()
                            Dim bb3, bb4
                            bb3 = "Indica con un clic l'operazione inversa di quella scritta sul quadrettato. Attenzione che, nella tabellina del 12, non trovi quella che ha il risultato uguale a 74 e perciò devi scegliere quella con il risultato più vicino a 74 senza superarlo."
                            bb4 = ""
                            p_cons8(bb3, 120, 14, 12, 2, True, bb4, 1)
                            ' 74 falls between 12x6=72 and 12x7=84, so none of these strings
                            ' equals the dividend.
                            p_c({35}, {140}, {"12x2=24", "12x3=36", "12x4=48", "12x5=60", "12x6=72", "12x7=84", "12x8=96", "12x9=108"}, calc_posx(300, 70, 8, 1), calc_posy(150, 35, 8, 1), {Color.DarkGray}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
                            ' The first number list places the symbols of 74:12= at 2 to 7, and
                            ' the second list puts all of them at 2. Case 2 uses the same two-list
                            ' scheme for the places of its answers.
                            p_operaz(10, 150, 30, 30, 9, 5, {"7", "4", ":", "1", "2", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
                            ' Position 5 is 12x6=72, the nearest product not above 74.
                            att_risposte_c({5}, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim bb1, bb2
                        bb1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        bb2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If bb1 = "inizio" Then
                            Dim bbI, bbJ, bbK, bbL, bbM, bbN
                            bbI = "Metti il risultato alla divisione dove vedi il cursore, cioè devi scrivere 6."
                            bbJ = spieg_operaz
                            p_cons8(bbI, 120, 14, 12, 2, True, bbJ, 1)
                            bbK = "Adesso scrivi il risultato della moltiplicazione (72) sotto al 74."
                            bbL = "Adesso trova il resto eseguendo la sottrazione (4-2)."
                            bbM = "Esegui 7-7 e metti un trattino invece di zero perchè è l'ultima cifra che si scrive."
                            bbN = "Adesso scrivi una erre minuscola (r)per indicare che questo numero è il resto della divisione."
                            ' The answers pair with the two position lists. The 6 goes at 8,2,
                            ' right after "=" at 7,2. The 7 and 2 of 72 go at 2,3 and 3,3, under
                            ' the 7 and 4. The remainder 2 (4−2) goes at 3,4, the dash for 7−7 at
                            ' 2,4, and r at 4,4. The numbers 1, 3, 4 and 5 line each hint up with
                            ' the 6, the last digit of 72, the remainder and the dash.
                            att_operaz_2({"6", "7", "2", "2", "-", "r"}, {8, 2, 3, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, {bbK, bbL, bbM, bbN}, {1, 3, 4, 5}, 9, 5, 1)
                        End If
                    Case Is > 1
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Same two cases as esercizio04, with 58:11. 58 lies between 11x5=55 and 11x6=66, so the
    ''' quotient is 5 with a remainder.
    ''' </summary>
    Private Sub esercizio05()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim bb1, bb2
                        bb1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        bb2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If bb1 = "inizio" Then
                            scarica_es()
                            Dim bb3, bb4
                            bb3 = "Indica con un clic l'operazione inversa."
                            bb4 = ""
                            p_cons8(bb3, 120, 14, 12, 2, True, bb4, 1)
                            p_c({35}, {140}, {"11x2=22", "11x3=33", "11x4=44", "11x5=55", "11x6=66", "11x7=77", "11x8=88", "11x9=99"}, calc_posx(300, 70, 8, 1), calc_posy(150, 35, 8, 1), {Color.DarkGray}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
                            ' 58:11= gets the same position lists as 74:12= in esercizio04, so the
                            ' answer places in case 2 keep the same scheme.
                            p_operaz(10, 150, 30, 30, 9, 5, {"5", "8", ":", "1", "1", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
                            ' Position 4 is 11x5=55, the nearest product not above 58.
                            att_risposte_c({4}, True)

                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim bb1, bb2
                        bb1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        bb2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If bb1 = "inizio" Then
                            Dim bbI, bbJ, bbK, bbL, bbM, bbN
                            bbI = "Metti il risultato alla divisione."
                            bbJ = spieg_operaz
                            p_cons8(bbI, 120, 14, 12, 2, True, bbJ, 1)
                            bbK = "Adesso scrivi il risultato della moltiplicazione (55) sotto al 58."
                            bbL = "Adesso trova il resto eseguendo la sottrazione e mettendogli vicino una erre."
                            bbM = "Esegui 7-7 e metti un trattino invece di zero perchè è l'ultima cifra che si scrive."
                            bbN = "Adesso scrivi una erre minuscola (r)per indicare che questo numero è il resto della divisione."
                            ' The answers are quotient 5, then 55 under 58, remainder 3 (8−5), the
                            ' dash for 5−5, and r. Only the first two hints are passed, paired
                            ' with 1 (after the 5) and 3 (after the last digit of 55).
                            att_operaz_2({"5", "5", "5", "3", "-", "r"}, {8, 2, 3, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, {bbK, bbL}, {1, 3}, 9, 5, 1)

                        End If
                    Case Is > 1
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' 80:12 with the same two cases. 12x6=72 is the nearest product not above 80, and 12x7=84
    ''' would exceed it.
    ''' </summary>
    Private Sub esercizio06()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim bb1, bb2
                        bb1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        bb2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If bb1 = "inizio" Then
                            scarica_es()
                            Dim bb3, bb4
                            bb3 = "Indica con un clic l'operazione inversa."
                            bb4 = ""
                            p_cons8(bb3, 120, 14, 12, 2, True, bb4, 1)
                            p_c({35}, {140}, {"12x2=24", "12x3=36", "12x4=48", "12x5=60", "12x6=72", "12x7=84", "12x8=96", "12x9=108"}, calc_posx(300, 70, 8, 1), calc_posy(150, 35, 8, 1), {Color.DarkGray}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
                            ' The dividend 80 contains a zero, so the remainder in case 2 needs a
                            ' borrow.
                            p_operaz(10, 150, 30, 30, 9, 5, {"8", "0", ":", "1", "2", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
                            ' Position 5 is 12x6=72.
                            att_risposte_c({5}, True)

                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim bb1, bb2
                        bb1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        bb2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If bb1 = "inizio" Then
                            Dim bbI, bbJ, bbK, bbL, bbM, bbN
                            bbI = "Metti il risultato alla divisione."
                            bbJ = spieg_operaz
                            p_cons8(bbI, 120, 14, 12, 2, True, bbJ, 1)
                            bbK = "Adesso scrivi il risultato della moltiplicazione (55) sotto al 58."
                            bbL = "Adesso trova il resto eseguendo la sottrazione e mettendogli vicino una erre."
                            bbM = "Esegui 7-7 e metti un trattino invece di zero perchè è l'ultima cifra che si scrive."
                            bbN = "Adesso scrivi una erre minuscola (r)per indicare che questo numero è il resto della divisione."
                            ' The answers are 6, then 72 under 80, remainder 8 (10−2 after
                            ' borrowing), the dash for the tens (8 minus the 1 borrowed minus 7 =
                            ' 0), and r. Both hint lists are empty from this drill on.
                            att_operaz_2({"6", "7", "2", "8", "-", "r"}, {8, 2, 3, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, {}, {}, 9, 5, 1)
                        End If
                    Case Is > 1
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' 52:11 with the same two cases. 11x4=44 is the nearest product not above 52, and 11x5=55
    ''' would exceed it.
    ''' </summary>
    Private Sub esercizio07()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim bb1, bb2
                        bb1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        bb2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If bb1 = "inizio" Then
                            scarica_es()
                            Dim bb3, bb4
                            bb3 = "Indica con un clic l'operazione inversa."
                            bb4 = ""
                            p_cons8(bb3, 120, 14, 12, 2, True, bb4, 1)
                            p_c({35}, {140}, {"11x2=22", "11x3=33", "11x4=44", "11x5=55", "11x6=66", "11x7=77", "11x8=88", "11x9=99"}, calc_posx(300, 70, 8, 1), calc_posy(150, 35, 8, 1), {Color.DarkGray}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
                            p_operaz(10, 150, 30, 30, 9, 5, {"5", "2", ":", "1", "1", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
                            ' Position 3 is 11x4=44.
                            att_risposte_c({3}, True)

                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim bb1, bb2
                        bb1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        bb2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If bb1 = "inizio" Then
                            Dim bbI, bbJ, bbK, bbL, bbM, bbN
                            bbI = "Esegui la divisione da solo scrivendo nel quadretto in cui c'è il cursore."
                            bbJ = spieg_operaz
                            p_cons8(bbI, 120, 14, 12, 2, True, bbJ, 1)
                            bbK = "Adesso scrivi il risultato della moltiplicazione (55) sotto al 58."
                            bbL = "Adesso trova il resto eseguendo la sottrazione e mettendogli vicino una erre."
                            bbM = "Esegui 7-7 e metti un trattino invece di zero perchè è l'ultima cifra che si scrive."
                            bbN = "Adesso scrivi una erre minuscola (r)per indicare che questo numero è il resto della divisione."
                            ' The answers are 4, then 44 under 52, remainder 8 (12−4 after
                            ' borrowing), the dash for 5−1−4 = 0, and r.
                            att_operaz_2({"4", "4", "4", "8", "-", "r"}, {8, 2, 3, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, {}, {}, 9, 5, 1)

                        End If
                    Case Is > 1
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' 68:15 with the same two cases. 15x4=60 fits, while 15x5=75 exceeds 68.
    ''' </summary>
    Private Sub esercizio08()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim bb1, bb2
                        bb1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        bb2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If bb1 = "inizio" Then
                            scarica_es()
                            Dim bb3, bb4
                            bb3 = "Indica con un clic l'operazione inversa."
                            bb4 = ""
                            p_cons8(bb3, 120, 14, 12, 2, True, bb4, 1)
                            p_c({35}, {140}, {"15x2=30", "15x3=45", "15x4=60", "15x5=75", "15x6=90", "15x7=105", "15x8=120", "15x9=135"}, calc_posx(300, 70, 8, 1), calc_posy(150, 35, 8, 1), {Color.DarkGray}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
                            p_operaz(10, 150, 30, 30, 9, 5, {"6", "8", ":", "1", "5", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
                            ' Position 3 is 15x4=60.
                            att_risposte_c({3}, True)

                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim bb1, bb2
                        bb1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        bb2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If bb1 = "inizio" Then
                            Dim bbI, bbJ, bbK, bbL, bbM, bbN
                            bbI = "Esegui la divisione da solo scrivendo nel quadretto in cui c'è il cursore."
                            bbJ = spieg_operaz
                            p_cons8(bbI, 120, 14, 12, 2, True, bbJ, 1)
                            bbK = "Adesso scrivi il risultato della moltiplicazione (55) sotto al 58."
                            bbL = "Adesso trova il resto eseguendo la sottrazione e mettendogli vicino una erre."
                            bbM = "Esegui 7-7 e metti un trattino invece di zero perchè è l'ultima cifra che si scrive."
                            bbN = "Adesso scrivi una erre minuscola (r)per indicare che questo numero è il resto della divisione."
                            ' The answers are 4, then 60 under 68, remainder 8 (8−0), the dash for
                            ' 6−6, and r.
                            att_operaz_2({"4", "6", "0", "8", "-", "r"}, {8, 2, 3, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, {}, {}, 9, 5, 1)
                        End If
                    Case Is > 1
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' 92:22 with the same two cases. 22x4=88 fits, while 22x5=110 exceeds 92.
    ''' </summary>
    Private Sub esercizio09()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim bb1, bb2
                        bb1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        bb2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If bb1 = "inizio" Then
                            scarica_es()
                            Dim bb3, bb4
                            bb3 = "Indica con un clic l'operazione inversa."
                            bb4 = ""
                            p_cons8(bb3, 120, 14, 12, 2, True, bb4, 1)
                            p_c({35}, {140}, {"22x2=44", "22x3=66", "22x4=88", "22x5=110", "22x6=132", "22x7=154", "22x8=176", "22x9=198"}, calc_posx(300, 70, 8, 1), calc_posy(150, 35, 8, 1), {Color.DarkGray}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})
                            p_operaz(10, 150, 30, 30, 9, 5, {"9", "2", ":", "2", "2", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
                            ' Position 3 is 22x4=88.
                            att_risposte_c({3}, True)

                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim bb1, bb2
                        bb1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        bb2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If bb1 = "inizio" Then
                            Dim bbI, bbJ, bbK, bbL, bbM, bbN
                            bbI = "Esegui la divisione da solo scrivendo nel quadretto in cui c'è il cursore."
                            bbJ = spieg_operaz
                            p_cons8(bbI, 120, 14, 12, 2, True, bbJ, 1)
                            bbK = "Adesso scrivi il risultato della moltiplicazione (55) sotto al 58."
                            bbL = "Adesso trova il resto eseguendo la sottrazione e mettendogli vicino una erre."
                            bbM = "Esegui 7-7 e metti un trattino invece di zero perchè è l'ultima cifra che si scrive."
                            bbN = "Adesso scrivi una erre minuscola (r)per indicare che questo numero è il resto della divisione."
                            ' The answers are 4, then 88 under 92, remainder 4 (12−8 after
                            ' borrowing), the dash for 9−1−8 = 0, and r.
                            att_operaz_2({"4", "8", "8", "4", "-", "r"}, {8, 2, 3, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, {}, {}, 9, 5, 1)
                        End If
                    Case Is > 1
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Shows five divisions at once, each above its own table written without results. Case 1 asks
    ''' for one click per division; case 2 asks for the five quotients written into the cards.
    ''' </summary>
    Private Sub esercizio10()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim bb1, bb2
                        bb1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        bb2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If bb1 = "inizio" Then
                            scarica_es()
                            Dim bb3, bb4
                            bb3 = "Sotto ad ognuna di queste divisioni c'è la relativa tabellina, ma senza risultati. Calcola mentalmente i risultati e scegli con un clic l'operazione inversa."
                            bb4 = ""
                            p_cons8(bb3, 120, 12, 12, 1, True, bb4, 1)
                            ' There are five yellow cards, in this order, for 22:11, 44:11, 24:12,
                            ' 36:12 and 48:12. Their order fixes which candidate group and which
                            ' TableData entry belongs to each one.
                            p_t_7({35}, {100}, calc_posx(10, 110, 1, 5), calc_posy(150, 35, 1, 5), {"22:11=", "44:11=", "24:12=", "36:12=", "48:12="}, 14, {Color.Yellow})
                            ' All five cards are switched off for the choosing case. Case 2
                            ' switches them back on.
                            For LoopIndex = 1 To 5
                                TableData(LoopIndex).Enabled = False
                            Next
                            ' The 40 strings form five groups of eight, one group per card in card
                            ' order, each running ×2 to ×9. The 11 table appears twice and the 12
                            ' table three times because each card gets its own copy.
                            p_c({35}, {100}, {"11x2=", "11x3=", "11x4=", "11x5=", "11x6=", "11x7=", "11x8=", "11x9=", "11x2=", "11x3=", "11x4=", "11x5=", "11x6=", "11x7=", "11x8=", "11x9=", "12x2=", "12x3=", "12x4=", "12x5=", "12x6=", "12x7=", "12x8=", "12x9=", "12x2=", "12x3=", "12x4=", "12x5=", "12x6=", "12x7=", "12x8=", "12x9=", "12x2=", "12x3=", "12x4=", "12x5=", "12x6=", "12x7=", "12x8=", "12x9="}, calc4_posx(10, 110, 8, 5), calc4_posy(200, 35, 8, 5), {Color.DarkGray}, {New Font("arial", 14 * FontScale, FontStyle.Bold)})
                            ' Each position is 8×(card−1) + (quotient−1). So 22:11 gives 0+1 = 1,
                            ' 44:11 gives 8+3 = 11, 24:12 gives 16+1 = 17, 36:12 gives 24+2 = 26,
                            ' and 48:12 gives 32+3 = 35.
                            att_risposte_c({1, 11, 17, 26, 35}, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim bb1, bb2
                        bb1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        bb2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If bb1 = "inizio" Then
                            Dim bb3, bb4
                            bb3 = "Metti il risultato alle divisioni"
                            bb4 = spieg_scrivi_tab_t_3
                            p_cons8(bb3, 120, 14, 12, 1, True, bb4, 1)
                            ' Cards 1 to 5 are switched back on, undoing case 1, before the
                            ' quotients are requested.
                            For LoopIndex = 1 To 5
                                TableData(LoopIndex).Enabled = True
                            Next
                            Dim bbX
                            bbX = {1, 2, 3, 4, 5}
                            ' The quotients 2, 4, 2, 3 and 4 are listed in card order. bbX maps
                            ' each one to TableData entries 1 to 5.
                            att_scrivi_tab_t_3({"2", "4", "2", "3", "4"}, bbX, TableData, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Same layout and two cases as esercizio10, with the 13, 15 and 21 tables.
    ''' </summary>
    Private Sub esercizio11()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim bb1, bb2
                        bb1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        bb2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If bb1 = "inizio" Then
                            scarica_es()
                            Dim bb3, bb4
                            bb3 = "Sotto ad ognuna di queste divisioni c'è la relativa tabellina, ma senza risultati. Calcola mentalmente i risultati e scegli con un clic l'operazione inversa."
                            bb4 = ""
                            p_cons8(bb3, 120, 12, 12, 1, True, bb4, 1)
                            ' The cards are 39:13, 26:13, 30:15, 45:15 and 84:21. The candidate
                            ' groups below follow the same card order.
                            p_t_7({35}, {100}, calc_posx(10, 110, 1, 5), calc_posy(150, 35, 1, 5), {"39:13=", "26:13=", "30:15=", "45:15=", "84:21="}, 14, {Color.Yellow})
                            For LoopIndex = 1 To 5
                                TableData(LoopIndex).Enabled = False
                            Next
                            p_c({35}, {100}, {"13x2=", "13x3=", "13x4=", "13x5=", "13x6=", "13x7=", "13x8=", "13x9=", "13x2=", "13x3=", "13x4=", "13x5=", "13x6=", "13x7=", "13x8=", "13x9=", "15x2=", "15x3=", "15x4=", "15x5=", "15x6=", "15x7=", "15x8=", "15x9=", "15x2=", "15x3=", "15x4=", "15x5=", "15x6=", "15x7=", "15x8=", "15x9=", "21x2=", "21x3=", "21x4=", "21x5=", "21x6=", "21x7=", "21x8=", "21x9="}, calc4_posx(10, 110, 8, 5), calc4_posy(200, 35, 8, 5), {Color.DarkGray}, {New Font("arial", 14 * FontScale, FontStyle.Bold)})
                            ' Again 8×(card−1) + (quotient−1). So 39:13 gives 0+2 = 2, 26:13 gives
                            ' 8+1 = 9, 30:15 gives 16+1 = 17, 45:15 gives 24+2 = 26, and 84:21
                            ' gives 32+3 = 35.
                            att_risposte_c({2, 9, 17, 26, 35}, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim bb1, bb2
                        bb1 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        bb2 = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If bb1 = "inizio" Then
                            Dim bb3, bb4
                            bb3 = "Metti il risultato alle divisioni"
                            bb4 = spieg_scrivi_tab_t_3
                            p_cons8(bb3, 120, 14, 12, 1, True, bb4, 1)
                            For LoopIndex = 1 To 5
                                TableData(LoopIndex).Enabled = True
                            Next
                            Dim bbX
                            bbX = {1, 2, 3, 4, 5}
                            ' The quotients 3, 2, 2, 3 and 4 go into cards 1 to 5 in the same
                            ' order as the divisions.
                            att_scrivi_tab_t_3({"3", "2", "2", "3", "4"}, bbX, TableData, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio12()
    End Sub

    Private Sub esercizio13()
    End Sub

    Private Sub esercizio14()
    End Sub

    Private Sub esercizio15()
    End Sub

    Private Sub esercizio16()
    End Sub


    ''' <summary>
    ''' The path depends on whether ResultPanel is showing. If it is hidden, only p_schermo runs. If
    ''' it is visible, n_intervento is reset to 0 and scarica_tutto runs before ritorno dispatches
    ''' the drill at the current esercx.
    ''' </summary>
    Public Sub inizio()
        If MainForm.ResultPanel.Visible = False Then
            p_schermo()
        ElseIf MainForm.ResultPanel.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub

    ''' <summary>
    ''' The eserc counts match the highest CurrentExercise each drill handles: 4 for drill 1, 8 for
    ''' drills 2 and 3, 2 for drills 4 to 11, and 0 for 12 to 16. ult_eserc is 11, the last drill
    ''' with a body. All counters are set before the call, so prep_intervento starts at drill 1,
    ''' CurrentExercise 1, sub-step 1.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 4
        eserc(2) = 8
        eserc(3) = 8
        eserc(4) = 2
        eserc(5) = 2
        eserc(6) = 2
        eserc(7) = 2
        eserc(8) = 2
        eserc(9) = 2
        eserc(10) = 2
        eserc(11) = 2
        eserc(12) = 0
        eserc(13) = 0
        eserc(14) = 0
        eserc(15) = 0
        eserc(16) = 0
        ult_eserc = 11
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0
        prep_intervento()
    End Sub

    ''' <summary>
    ''' A public wrapper that lets code outside the module reach the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' conta_es shows ult_eserc − esercx, for example 10 on drill 1 and 0 on drill 11.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 16 matches no case, so nothing is dispatched. The chosen drill
        ' reads CurrentExercise and sotto_es for itself.
        Select Case esercx
            Case 1 : esercizio01()
            Case 2 : esercizio02()
            Case 3 : esercizio03()
            Case 4 : esercizio04()
            Case 5 : esercizio05()
            Case 6 : esercizio06()
            Case 7 : esercizio07()
            Case 8 : esercizio08()
            Case 9 : esercizio09()
            Case 10 : esercizio10()
            Case 11 : esercizio11()
            Case 12 : esercizio12()
            Case 13 : esercizio13()
            Case 14 : esercizio14()
            Case 15 : esercizio15()
            Case 16 : esercizio16()
        End Select
    End Sub
End Module
