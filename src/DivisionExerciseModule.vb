''' <summary>
''' Drives a series of division exercises: an array or multiplication prompt is drawn, and each
''' expected answer is registered with a checker routine. prep_int fills the per-exercise table
''' eserc, sets the last exercise index and the starting counters, then calls prep_intervento.
''' ritorno reads the shared index esercx and dispatches to the matching esercizioNN routine. Each
''' routine branches on CurrentExercise and sotto_es: step 1 builds the screen and passes the
''' answers, and later steps call the same checker with zeros. inizio either calls p_schermo or
''' resets and re-enters ritorno, depending on whether the result panel is visible.
''' </summary>
Module DivisionExerciseModule

    Private Sub esercizio01()
        ' The outer case allows only 1 to 10, which keeps the Choose calls below in range so they
        ' never return Nothing.
        Select Case CurrentExercise
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10
                Select Case sotto_es
                    Case Is = 1
                        ' The screen is built only when memorizza reports "inizio". Otherwise step
                        ' 1 draws nothing.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            Dim testo As String
                            ' The long instruction is used on the first item and the short one on
                            ' items 2 to 10. Between them, the two Ifs cover every value the outer
                            ' case lets through, so testo is always assigned.
                            If CurrentExercise = 1 Then
                                testo = "Scrivi nel cartellino giallo la divisione relativa a questo schieramento sapendo che il divisore rappresenta il numero delle colonne e poi premi il tasto 'Invio' della tastiera."
                            End If
                            If CurrentExercise > 1 Then
                                testo = "Scrivi la divisione (divisore=colonne)"
                            End If
                            p_cons8(testo, 90, 12, 12, 9, True, spieg_scrivi_tab_t4_3, 2)
                            Dim r0x, nr, nc
                            ' nc is the column count and nr the row count, both picked by item
                            ' number. Item 1 gives a 3 by 5 array and item 10 an 8 by 6 array.
                            nc = Choose(CurrentExercise, 5, 4, 6, 7, 8, 8, 5, 4, 3, 6)
                            nr = Choose(CurrentExercise, 3, 2, 5, 5, 7, 4, 3, 6, 7, 8)
                            r0x = mag_imm_picturebox(401)
                            p_schier(50, 560, 60, 56, 8, 8, nr, nc, r0x, 0.7, Color.BlueViolet, Brushes.Black, 401, 10, 3)
                            p_t4({40}, {150}, {""}, {400}, {90}, {Color.Yellow}, {Color.Black}, {New Font("arial", 24 * FontScale, FontStyle.Bold)})

                            ' The expected text is dividend:columns=rows, because here the divisor
                            ' is the column count. For item 1, nc=5 and nr=3, so the answer string
                            ' is "15:5=3".
                            Dim tot As Object = (nc * nr) & ":" & nc & "=" & nr
                            Dim match() As Integer = {1}
                            Dim risp() As Object = {tot}
                            att_scrivi_tab_t4_3(risp, match, True)
                        End If
                    Case Is > 1
                        ' In later sub-steps the checker is called with zeros instead of new
                        ' answer data.
                        att_scrivi_tab_t4_3(0, 0, 0)

                End Select

        End Select
    End Sub

    Private Sub esercizio02()
        Select Case CurrentExercise
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10
                Select Case sotto_es
                    Case Is = 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            Dim testo As String
                            If CurrentExercise = 1 Then
                                testo = "Scrivi nel cartellino giallo la divisione relativa a questo schieramento sapendo che il divisore rappresenta il numero delle righe e poi premi il tasto 'Invio' della tastiera."
                            End If
                            If CurrentExercise > 1 Then
                                testo = "Scrivi la divisione (divisore=righe)"
                            End If

                            p_cons8(testo, 90, 12, 12, 9, True, spieg_scrivi_tab_t4_3, 2)

                            Dim r0x, nr, nc
                            ' These are the same column and row tables as the first routine but
                            ' with different values, so the arrays differ item by item.
                            nc = Choose(CurrentExercise, 8, 7, 4, 6, 5, 8, 3, 4, 5, 6)
                            nr = Choose(CurrentExercise, 3, 6, 5, 5, 7, 4, 3, 4, 7, 8)
                            r0x = mag_imm_picturebox(402)
                            p_schier(50, 550, 55, 55, 8, 8, nr, nc, r0x, 0.2, Color.Red, Brushes.Black, 402, 10, 3)
                            p_t4({40}, {150}, {""}, {400}, {90}, {Color.Yellow}, {Color.Black}, {New Font("arial", 24 * FontScale, FontStyle.Bold)})

                            ' Here the divisor is the row count, so the string becomes
                            ' dividend:rows=columns. For item 1, nc=8 and nr=3, giving "24:3=8".
                            Dim tot As Object = (nc * nr) & ":" & nr & "=" & nc
                            Dim match() As Integer = {1}
                            Dim risp() As Object = {tot}
                            att_scrivi_tab_t4_3(risp, match, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t4_3(0, 0, 0)

                End Select

        End Select
    End Sub

    Private Sub esercizio03()
        Select Case CurrentExercise
            Case 1

                Select Case sotto_es
                    Case Is = 1
                        ' The state is captured from the first memorizza call before the second
                        ' call, which passes a different flag. The second call runs whatever the
                        ' state is.
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then

                            Dim testo As String = "La divisione è l'operazione inversa della moltiplicazione. Osserva l'esempio e scrivi nella colonna di destra le operazioni inverse di quelle di sinistra."

                            p_cons8(testo, 110, 14, 12, 6, True, spieg_scrivi, 1)

                            ' The ten labels alternate a multiplication and its inverse division.
                            ' The first pair is complete as a worked example; the divisions in the
                            ' other pairs are left partly unwritten.
                            p_t({40}, {200}, {"8x4=32", "32:4=8", "7x5=35", "35:5=", "9x3=27", "27:", "8x5=40", "40:", "8x6=48", "48:"}, calc_posx(40, 250, 5, 2), calc_posy(150, 70, 5, 2),
                                {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})

                            ' Each answer fragment is matched to the label at the same position in
                            ' the list of positions: 4, 6, 8 and 10 are the unfinished divisions.
                            ' For example, "35:5=" plus "7" gives 35:5=7, and "27:" plus "3=9"
                            ' gives 27:3=9.
                            att_scrivi_tab_t_3({"7", "3=9", "5=8", "6=8"}, {4, 6, 8, 10}, TableData, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)

                End Select

        End Select
    End Sub
    Private Sub esercizio04()
        Select Case CurrentExercise
            Case 1

                Select Case sotto_es
                    Case Is = 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then


                            Dim testo As String = "Scrivi l'operazione inversa."

                            p_cons8(testo, 110, 14, 12, 6, True, spieg_scrivi, 1)

                            ' The labels at positions 4, 6, 8 and 10 are empty, so the learner
                            ' writes the whole inverse division.
                            p_t({40}, {200}, {"12x5=60", "60:5=12", "15x6=90", "", "25x8=200", "", "14x7=98", "", "135x7=945", ""}, calc_posx(40, 250, 5, 2), calc_posy(150, 70, 5, 2),
                                {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})

                            ' Each expected string reverses the preceding product. For example,
                            ' 15x6=90 becomes 90:6=15, and 135x7=945 becomes 945:7=135.
                            att_scrivi_tab_t_3({"90:6=15", "200:8=25", "98:7=14", "945:7=135"}, {4, 6, 8, 10}, TableData, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)

                End Select

        End Select
    End Sub

    Private Sub esercizio05()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case Is = 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then


                            Dim testo As String = "Risolvi queste sentenze (in queste operazioni manca il moltiplicatore)."

                            p_cons8(testo, 110, 14, 12, 6, True, spieg_scrivi, 1)

                            ' The first label, 8 x 3 = 24, is a solved example. The other nine are
                            ' missing the second factor.
                            p_t({40}, {200}, {"8 x 3 = 24", "9 x .. = 45", "8 x .. = 48", "7 x .. = 28", "9 x .. = 45", "8 x .. = 56", "7 x .. = 21", "7 x .. = 49", "6 x .. = 30", "9 x .. = 36"},
                                calc_posx(40, 250, 5, 2), calc_posy(150, 70, 5, 2),
                                {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})

                            ' The answers line up with the labels listed in col. Label 2, "9 x ..
                            ' = 45", expects 45/9=5, and label 10, "9 x .. = 36", expects 36/9=4.
                            Dim nr() As String = {"5", "6", "4", "5", "7", "3", "7", "5", "4"}
                            Dim col() As Integer = {2, 3, 4, 5, 6, 7, 8, 9, 10}
                            Dim r0y As Object = TableData
                            Dim np() As String = {"55555", "55555", "55555", "55555", "55555", "55555", "55555", "55555", "55555"}
                            Dim rp() As Integer = {2, 2, 2, 2, 2, 2, 2, 2, 2}
                            ' The arrays nr, col, np and rp each hold nine entries, one for each
                            ' unsolved label.
                            att_scrivi_tab_mezzo_t_6(nr, col, r0y, np, rp, True)
                        End If
                    Case Is > 1

                        att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)

                End Select

        End Select
    End Sub

    Private Sub esercizio06()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case Is = 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        memorizza(, , , , , , , , , , , , , True)
                        If stato = "inizio" Then

                            Dim testo As String = "Risolvi queste sentenze (in queste operazioni manca il moltiplicando)."

                            p_cons8(testo, 110, 14, 12, 6, True, spieg_scrivi, 1)

                            ' This is the same layout as the previous routine, but here the first
                            ' factor is blank.
                            p_t({40}, {200}, {" 8 x 3 = 24", " .. x 7 = 35", " .. x 8 = 40", " .. x 4 = 28", " .. x 9 = 45", " .. x 7 = 56", " .. x 7 = 21", " .. x 7 = 49", " .. x 5 = 30", " .. x 8 = 72"},
                                calc_posx(40, 250, 5, 2), calc_posy(150, 70, 5, 2),
                               {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * FontScale, FontStyle.Bold)})

                            ' Each answer is the product divided by the given factor. For example,
                            ' " .. x 7 = 35" expects 5 and " .. x 8 = 72" expects 9.
                            Dim nr() As String = {"5", "5", "7", "5", "8", "3", "7", "6", "9"}
                            Dim col() As Integer = {2, 3, 4, 5, 6, 7, 8, 9, 10}
                            Dim r0y As Object = TableData
                            Dim np() As String = {"999999999", "999999999", "999999999", "999999999", "999999999", "999999999", "999999999", "999999999", "999999999"}
                            Dim rp() As Integer = {2, 2, 2, 2, 2, 2, 2, 2, 2}
                            att_scrivi_tab_mezzo_t_6(nr, col, r0y, np, rp, True)
                        End If
                    Case Is > 1

                        att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)

                End Select

        End Select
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

    '  ****** procedure comuni a tutti gli interventi ****************************************************************************
    Public Sub inizio()
        ' attivo is fixed at True, so "Case attivo" matches when the result panel is visible.
        Dim attivo As Boolean = True
        Dim app As Boolean

        ' When the panel is hidden, the screen is set up with p_schermo. When it is visible,
        ' n_intervento is cleared, scarica_tutto is called, and ritorno is re-entered with the
        ' current esercx.
        app = MainForm.ResultPanel.Visible
        Select Case app
            Case False
                p_schermo()
            Case attivo
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub
    Public Sub prep_int()
        ' Exercises 1 and 2 get 10 in eserc, matching their ten item cases. Exercises 3 to 6 get
        ' 1, matching their single item case, and 7 to 12 get 0.
        eserc(1) = 10
        eserc(2) = 10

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
        ' ult_eserc is the highest exercise number the counter in ritorno counts toward.
        ult_eserc = 6

        ' All position counters start at the first exercise, first item and first sub-step before
        ' prep_intervento is called.
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0

        prep_intervento()
    End Sub

    Public Sub ritorno_int()
        ritorno()
    End Sub
    ' router principale
    Private Sub ritorno()

        ' The counter shows how many exercises remain after the current one. With ult_eserc=6 and
        ' esercx=1 it shows 5, and on the last exercise it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx

        ' An esercx value outside 1 to 12 matches no case, so nothing is run.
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
        End Select
    End Sub
End Module
