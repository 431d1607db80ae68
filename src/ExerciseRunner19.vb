''' <summary>
''' Runs a two-part primary-school arithmetic unit on the main form: number grids for multiples of
''' 2, 3 and 5, then cards asking for the divisors of given numbers. prep_int sets the counters, and
''' inizio and ritorno_int go through ritorno, which calls the esercizioNN routine picked by esercx.
''' Each routine branches first on CurrentExercise and then on sotto_es. A sub-step builds its
''' screen when the event read through memorizza is "inizio", then moves sotto_es on so that later
''' clicks reach the checking branch. The module fields wh and wi carry the expected answers from
''' the setup step to that check.
''' </summary>
Module ExerciseRunner19

    ''' <summary>
    ''' wh holds the numbers that count as correct answers for the current grid exercise, and wi is
    ''' passed to p_inizio once the grid is complete; each grid setup step sets both before any
    ''' click is checked.
    ''' </summary>
    Private wh, wi

    ''' <summary>
    ''' Covers exercises 1 to 6 of the first part: the odd-numbered ones are grid clicking with an
    ''' "ok" check, and the even-numbered ones explain the result and ask three questions on cards.
    ''' </summary>
    Private Sub esercizio01()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The value at this optional position of memorizza is compared with event
                        ' names such as "inizio", "ok" and "l2" throughout the module.
                        Dim n As Object = memorizza(, , , , , , , , , , , True)
                        If n = "inizio" Then
                            scarica_es()
                            Dim e As Object
                            e = "Quelli che vedi qui sotto sono i primi 40 numeri naturali. Indica con un clic quelli che appartengono alla tabellina del 2 (escluso il 2) fino al 40. Schiaccia 'Invio' quando hai finito."
                            Dim consegna As Object = ""
                            p_cons8(e, 110, 14, 12, 9, True, consegna, 1)
                            ' Captions "1" to "40", since et(k) holds k+1 for indices 0 to 39.
                            Dim et(39) As Object
                            Dim mht As Object = New Integer() {2}
                            Dim mwd As Object = New Integer() {1}
                            Dim clr As Object = New Color() {Color.Black}
                            Dim styl As Object = New Font() {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                            Dim h As Object = New Integer() {30}
                            Dim w As Object = New Integer() {25}
                            ' Each of the four layers built below uses the same 5 and 8 arguments
                            ' and a fixed step of 65. Each larger layer starts 5 further left and
                            ' up and is 10 wider and taller, so all layers share one centre:
                            ' 20+25/2 and 15+35/2 are both 32.5.
                            Dim pox = calc_posx(20, 65, 5, 8)
                            Dim posy = calc_posy(130, 65, 5, 8)
                            Dim clrr As Object = New Color() {Color.Yellow}
                            For LoopIndex = 0 To UBound(et)
                                et(LoopIndex) = CStr(LoopIndex + 1)

                            Next

                            p_l2(w, h, et, pox, posy, styl, mht, mwd, clrr, clr)
                            ' Brings SetTwoLabels items 1 to 3 above the grid labels just created.
                            SetTwoLabels(1).bringtofront()
                            SetTwoLabels(2).bringtofront()
                            SetTwoLabels(3).bringtofront()
                            ' Builds a red layer of size 35x40 at offset 15/125, one step out from
                            ' the number labels.
                            mht = {2} : mwd = {1} : clr = {Color.Black} : styl = {New Font("arial", 12 * FontScale, FontStyle.Bold)} : h = {40} : w = {35} : pox = calc_posx(15, 65, 5, 8) : posy = calc_posy(125, 65, 5, 8) : clrr = {Color.Red} : Dim et0() As String = {""}
                            p_l(w, h, et0, pox, posy, clrr, styl, mht, mwd, clr)
                            ' Hides items 1 to 40 of lt and sends them behind the number labels,
                            ' so nothing is marked when the exercise starts; a correct click in
                            ' exercise 1 makes one visible again.
                            For LoopIndex = 1 To 40
                                lt(LoopIndex).visible = False
                            Next
                            For LoopIndex = 1 To 40
                                lt(LoopIndex).SendToBack()
                            Next

                            ' Builds a GreenYellow layer of size 45x50 at offset 10/120, which
                            ' exercise 3 reveals item by item through l1_t.
                            mht = {2} : mwd = {1} : clr = {Color.GreenYellow} : styl = {New Font("arial", 12 * FontScale, FontStyle.Bold)} : h = {50} : w = {45} : pox = calc_posx(10, 65, 5, 8) : posy = calc_posy(120, 65, 5, 8) : clrr = {Color.GreenYellow} : Dim et1() As String = {""}
                            p_l1_11(w, h, et1, pox, posy, styl, mht, mwd, clr, clrr)
                            For LoopIndex = 1 To 40
                                l1_t(LoopIndex).visible = False
                            Next
                            For LoopIndex = 1 To 40
                                l1_t(LoopIndex).SendToBack()
                            Next

                            ' Builds a Magenta layer of size 55x60 at offset 5/115, which exercise
                            ' 5 reveals item by item through l3_t.
                            mht = {2} : mwd = {1} : clr = {Color.GreenYellow} : styl = {New Font("arial", 12 * FontScale, FontStyle.Bold)} : h = {60} : w = {55} : pox = calc_posx(5, 65, 5, 8) : posy = calc_posy(115, 65, 5, 8) : clrr = {Color.Magenta} : Dim et2() As String = {""}
                            p_l3(w, h, et2, pox, posy, styl, mht, mwd, clrr, clr)
                            For LoopIndex = 1 To 40
                                l3_t(LoopIndex).Visible = False
                            Next
                            For LoopIndex = 1 To 40
                                l3_t(LoopIndex).SendToBack()
                            Next
                            ' Even numbers from 4 to 40, excluding 2 as the instruction says: 19
                            ' values, the count that the "ok" check requires.
                            wh = {4, 6, 8, 10, 12, 14, 16, 18, 20, 22, 24, 26, 28, 30, 32, 34, 36, 38, 40}
                            wi = True
                            ' Blanks and disables the inizio button and shows and focuses ok as
                            ' the form's AcceptButton, so pressing Enter fires the "ok" event that
                            ' the instruction text asks for.
                            MainForm.inizio.Text = "" : MainForm.inizio.Enabled = False : MainForm.ok.Visible = True : MainForm.ok.Enabled = True : MainForm.AcceptButton = MainForm.ok : MainForm.ok.Focus()
                            ' From now on events for this exercise go to the Case 2 branch below.
                            sotto_es = 2
                        End If
                    Case 2
                        ' Reads three things from memorizza: the event name, the clicked index r,
                        ' and the mouse action s.
                        Dim i As Object = memorizza(, , , , , , , , , , , True)
                        Dim r As Object = memorizza(, , , , , , , , True)
                        Dim s As Object = memorizza(, , , , , , , , , , , , , True)
                        If i = "l2" Then
                            If s = "mouseup" Then
                                ' Only a mouse-up on the grid is checked; when val_x_incl_y
                                ' accepts r against wh, item r of lt is shown, otherwise errore is
                                ' called and nothing is marked.
                                Dim t2 As Object = val_x_incl_y(r, wh)
                                If t2 = True Then esatto() : lt(r).Visible = True
                                If t2 = False Then errore()
                            End If
                        End If
                        If i = "ok" Then
                            ' Counts the marked cells. Only accepted clicks make a cell visible,
                            ' and clicking the same cell twice does not count it twice, so
                            ' reaching the length of wh means every multiple was found.
                            Dim contascrit
                            For LoopIndex = 1 To 40
                                If lt(LoopIndex).Visible = True Then contascrit = contascrit + 1
                            Next
                            Dim bravo
                            ' UBound(wh) + 1 is the number of expected values, for example 18 + 1
                            ' = 19 for the table of 2.
                            If contascrit = UBound(wh) + 1 Then bravo = True
                            If bravo <> True Then errore()
                            ' On success p_inizio receives 2 and wi; on a short count errore is
                            ' called and the marks stay so the pupil can go on clicking.
                            If bravo = True Then esatto() : p_inizio(2, wi)
                        End If
                        ' An "inizio" event during the checking step closes the exercise through
                        ' Finish.
                        If i = "inizio" Then Finish()
                End Select
            ' Explanation step after the table of 2: the grid marks stay on screen while three
            ' yes/no cards are asked.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim v As Object = memorizza(, , , , , , , , , , , True)
                        If v = "inizio" Then
                            Dim consegna As String = "I numeri che hai evidenziato sono divisibili per 2, quindi si dice che il numero 2 è un DIVISORE del 4 del 6 dell'8 ecc. perchè è contenuto esattamente in questi numeri senza lasciare resto. Dopo aver osservato la tabella rispondi alle domande scritte nei cartellini."
                            ' The value of spieg_scrivi_tab_t_3 is passed to p_cons8 in place of
                            ' the empty string that the grid exercises use.
                            Dim tx = spieg_scrivi_tab_t_3
                            p_cons8(consegna, 110, 12, 12, 9, True, tx, 1)
                            Dim t111 As String = "Il numero 2 è un divisore del 6 (sì/no)?  "
                            Dim t222 As String = "Il numero 2 è un divisore del 7?  "
                            Dim t333 As String = "Il numero 2 è un divisore del 24?  "
                            ' All three cards are 550x30 and placed with calc_posx(5, 68, 3, 1)
                            ' and calc_posy(450, 40, 3, 1), so the three positions match the three
                            ' texts in teks.
                            Dim widtht As Object = New Integer() {550}
                            Dim heightt As Object = New Integer() {30}
                            Dim poxt = calc_posx(5, 68, 3, 1)
                            Dim posyt = calc_posy(450, 40, 3, 1)
                            Dim clrt As Object = New Color() {Color.Yellow}
                            Dim teks As Object() = {t111, t222, t333}
                            Dim stylt As Integer = 12
                            p_t_7(heightt, widtht, poxt, posyt, teks, stylt, clrt)
                            ' ora lists the card numbers and ora1 the expected replies in the same
                            ' order: 6 is divisible by 2 (sì), 7 is not (no), 24 is (sì).
                            Dim ora As Integer() = {1, 2, 3}
                            Dim ora1 As String() = {"sì", "no", "sì"}
                            att_scrivi_tab_ucase_t_3(ora1, ora, TableData, True)
                        End If
                    ' Every later sub-step calls att_scrivi_tab_ucase_t_3 with all-zero arguments
                    ' instead of the answer set given at setup.
                    Case Is > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Dim i21 As Object = memorizza(, , , , , , , , , , , True)
                        If i21 = "inizio" Then
                            Dim e As Object
                            e = "Indica con un clic i numeri che appartengono alla tabellina del 3 (escluso il 3) fino al 40. Schiaccia 'Invio' quando hai finito."
                            Dim consegna As Object = ""
                            p_cons8(e, 110, 14, 12, 9, True, consegna, 1)
                            ' Hides TableData items 1 to 3, the question cards left from exercise
                            ' 2, before the grid is used again.
                            For LoopIndex = 1 To 3
                                TableData(LoopIndex).visible = False
                            Next
                            ' Multiples of 3 from 6 to 39: 12 values, so the "ok" check needs 12
                            ' marked cells.
                            wh = {6, 9, 12, 15, 18, 21, 24, 27, 30, 33, 36, 39}
                            wi = True
                            MainForm.inizio.Text = "" : MainForm.inizio.Enabled = False : MainForm.ok.Visible = True : MainForm.ok.Enabled = True : MainForm.AcceptButton = MainForm.ok : MainForm.ok.Focus()
                            sotto_es = 2
                        End If
                    Case 2
                        Dim o As Object = memorizza(, , , , , , , , , , , True)
                        Dim r As Object = memorizza(, , , , , , , , True)
                        Dim s As Object = memorizza(, , , , , , , , , , , , , True)
                        If o = "l2" Then
                            If s = "mouseup" Then
                                Dim t3 As Object = val_x_incl_y(r, wh)
                                ' Same check as exercise 1, but a correct click reveals the
                                ' GreenYellow layer through l1_t, so earlier red marks stay
                                ' visible beside the new ones.
                                If t3 = True Then esatto() : l1_t(r).Visible = True
                                If t3 = False Then errore()
                            End If
                        End If
                        If o = "ok" Then
                            Dim contascrit
                            For LoopIndex = 1 To 40
                                ' Counts only l1_t, so the red marks from exercise 1 do not change
                                ' this total.
                                If l1_t(LoopIndex).Visible = True Then contascrit = contascrit + 1
                            Next
                            Dim bravo
                            If contascrit = UBound(wh) + 1 Then bravo = True
                            If bravo <> True Then errore()
                            If bravo = True Then esatto() : p_inizio(2, wi)
                        End If
                        If o = "inizio" Then Finish()
                End Select
            ' Explanation step after the table of 3, with the same card layout as exercise 2.
            Case 4
                Select Case sotto_es
                    Case 1
                        Dim i3 As Object = memorizza(, , , , , , , , , , , True)
                        If i3 = "inizio" Then
                            Dim consegna As String = "I numeri che hai evidenziato sono divisibili per 3, quindi si dice che il numero 3 è un DIVISORE del 6 del 9 del 12 ecc. perchè è contenuto esattamente in questi numeri senza lasciare resto. Dopo aver osservato la tabella rispondi alle domande scritte nei cartellini."
                            Dim tx2 = spieg_scrivi_tab_t_3
                            p_cons8(consegna, 110, 12, 12, 9, True, tx2, 1)
                            Dim t1 As String = "Il numero 3 è un divisore del 13 (sì/no)?  "
                            Dim t2 As String = "Il numero 3 è un divisore del 9?  "
                            Dim t3 As String = "Il numero 3 è un divisore del 21?  "
                            Dim widtht As Object = New Integer() {550}
                            Dim heightt As Object = New Integer() {30}
                            Dim poxt = calc_posx(5, 68, 3, 1)
                            Dim posyt = calc_posy(450, 40, 3, 1)
                            Dim clrt As Object = New Color() {Color.Yellow}
                            Dim teks As Object() = {t1, t2, t3}
                            Dim stylt As Integer = 12
                            p_t_7(heightt, widtht, poxt, posyt, teks, stylt, clrt)
                            Dim ora As Integer() = {1, 2, 3}
                            ' Expected replies: 13 is not divisible by 3, while 9 and 21 are.
                            Dim ora1 As String() = {"no", "sì", "sì"}
                            att_scrivi_tab_ucase_t_3(ora1, ora, TableData, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        Dim i5 As Object = memorizza(, , , , , , , , , , , True)
                        If i5 = "inizio" Then
                            ' Removes the previous question cards before the table of 5.
                            For LoopIndex = 1 To 3 : TableData(LoopIndex).visible = False : Next
                            Dim a5 As String = "indica con un clic quelli che appartengono alla tabellina del 5 (escluso il 5) fino al 40. schiaccia 'invio' quando hai finito."
                            Dim b5 As String = ""
                            p_cons8(a5, 110, 14, 12, 9, True, b5, 1)
                            ' Multiples of 5 from 10 to 40: 7 values.
                            wh = {10, 15, 20, 25, 30, 35, 40}
                            wi = True
                            MainForm.inizio.Text = "" : MainForm.inizio.Enabled = False : MainForm.ok.Visible = True : MainForm.ok.Enabled = True : MainForm.AcceptButton = MainForm.ok : MainForm.ok.Focus()
                            sotto_es = 2
                        End If
                    Case 2
                        Dim i5 As Object = memorizza(, , , , , , , , , , , True)
                        Dim r5 As Object = memorizza(, , , , , , , , True)
                        Dim s5 As Object = memorizza(, , , , , , , , , , , , , True)
                        If i5 = "l2" Then
                            If s5 = "mouseup" Then
                                Dim t5 As Object = val_x_incl_y(r5, wh)
                                ' A correct click reveals the Magenta layer through l3_t, the
                                ' outermost of the three highlight layers.
                                If t5 = True Then esatto() : l3_t(r5).Visible = True
                                If t5 = False Then errore()
                            End If
                        End If
                        If i5 = "ok" Then
                            Dim contascrit
                            For LoopIndex = 1 To 40
                                If l3_t(LoopIndex).Visible = True Then contascrit = contascrit + 1
                            Next
                            Dim bravo
                            ' The exercise is complete when 6 + 1 = 7 Magenta cells are visible.
                            If contascrit = UBound(wh) + 1 Then bravo = True
                            If bravo <> True Then errore()
                            If bravo = True Then esatto() : p_inizio(2, wi)
                        End If
                        If i5 = "inizio" Then Finish()
                End Select
            ' Explanation step after the table of 5; the third card asks for a remainder rather
            ' than yes or no.
            Case 6
                Select Case sotto_es
                    Case 1
                        Dim i6 As Object = memorizza(, , , , , , , , , , , True)
                        If i6 = "inizio" Then
                            Dim consegna As String = "I numeri che hai evidenziato sono detti MULTIPLI di cinque perchè contengono il cinque esattamente, cioè senza lasciare resto. Si dice anche che sono DIVISIBILI per 5. Dopo aver osservato la tabella rispondi alle domande scritte nei cartellini."
                            Dim tx6 = spieg_scrivi_tab_t_3
                            p_cons8(consegna, 110, 12, 12, 9, True, tx6, 1)
                            Dim t1 As String = "Il numero 12 è un multiplo di 5 (sì/no)?  "
                            Dim t2 As String = "Il numero 25 è un multiplo di 5?  "
                            Dim t3 As String = "Se dividiamo per 5 un multiplo di 5, quale resto otteniamo?  "
                            Dim widtht As Object = New Integer() {550}
                            Dim heightt As Object = New Integer() {30}
                            Dim poxt = calc_posx(5, 68, 3, 1)
                            Dim posyt = calc_posy(450, 40, 3, 1)
                            Dim clrt As Object = New Color() {Color.Yellow}
                            Dim teks As Object() = {t1, t2, t3}
                            Dim stylt As Integer = 12
                            p_t_7(heightt, widtht, poxt, posyt, teks, stylt, clrt)
                            Dim ora As Integer() = {1, 2, 3}
                            ' Expected replies: 12 is not a multiple of 5, 25 is, and the
                            ' remainder of a multiple of 5 divided by 5 is "0".
                            Dim ora1 = {"no", "sì", "0"}
                            att_scrivi_tab_ucase_t_3(ora1, ora, TableData, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Second part: eight cards asking for every divisor of a number, with the first card already
    ''' filled in as an example.
    ''' </summary>
    Private Sub esercizio02()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim n As Object = memorizza(, , , , , , , , , , , True)
                        Dim i As Object = memorizza(, , , , , , , , , , , , , True)
                        If n = "inizio" Then
                            Dim consegna As String = "Completa le frasi dei cartellini, inserendo tutti i divisori del numero richiesto, in ordine di grandezza dal più piccolo al più grande, separati da una virgola. Ricorda che tutti i numeri hanno almeno due divisori: il numero uno e sè stesso. Il primo cartellino è già completato come esempio."
                            Dim tx = spieg_scrivi_tab_t_3
                            ' This call passes 1 and 3 where the other calls in this module pass 9
                            ' and 1.
                            p_cons8(consegna, 110, 12, 12, 1, True, tx, 3)
                            ' Card 1 shows its answer, "1, 2, 3, 6", inside the text itself, so it
                            ' has no entry in the answer list below.
                            Dim t111 As String = "I divisori del 6  ?     " & "1, 2, 3, 6"
                            Dim t222 As String = "I divisori del 5  ?     "
                            Dim t333 As String = "I divisori del 12 ?     "
                            Dim t444 As String = "I divisori del 13 ?     "
                            Dim t555 As String = "I divisori del 9  ?     "
                            Dim t666 As String = "I divisori del 18 ?     "
                            Dim t777 As String = "I divisori del 24 ?     "
                            Dim t888 As String = "I divisori del 15 ?     "
                            Dim clrt As Object = New Color() {Color.Black}
                            Dim stylt As Object = New Font() {New Font("courier new", 12 * FontScale, FontStyle.Bold)}
                            Dim widtht As Object = New Integer() {550}
                            Dim heightt As Object = New Integer() {30}
                            ' Eight cards placed with counts 8 and 1 and a vertical step of 50
                            ' from y = 110.
                            Dim poxt = calc_posx(5, 68, 8, 1)
                            Dim posyt = calc_posy(110, 50, 8, 1)
                            Dim clrr As Object = New Color() {Color.Yellow}
                            Dim teks As Object() = {t111, t222, t333, t444, t555, t666, t777, t888}
                            p_t(heightt, widtht, teks, poxt, posyt, clrr, clrt, stylt)
                            ' Expected answers for cards 2 to 8, written in ascending order with
                            ' no spaces, for example "1,2,3,4,6,12" for 12 and "1,13" for the
                            ' prime 13.
                            Dim t1 As String = "1,5"
                            Dim t2 As String = "1,2,3,4,6,12"
                            Dim t3 As String = "1,13"
                            Dim t4 As String = "1,3,9"
                            Dim t5 As String = "1,2,3,6,9,18"
                            Dim t6 As String = "1,2,3,4,6,8,12,24"
                            Dim t7 As String = "1,3,5,15"
                            ' Card numbers 2 to 8 line up one for one with t1 to t7 in ora1; card
                            ' 1 is left out because it is the example.
                            Dim ora As Integer() = {2, 3, 4, 5, 6, 7, 8}

                            Dim ora1 As Object() = {t1, t2, t3, t4, t5, t6, t7}
                            att_scrivi_tab_ucase_t_3(ora1, ora, TableData, True)
                        End If
                    ' Later sub-steps call att_scrivi_tab_ucase_t_3 with all-zero arguments, as in
                    ' the first part.
                    Case Is > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio03()


    End Sub

    Private Sub esercizio04()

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

    Private Sub esercizio13()

    End Sub

    Private Sub esercizio14()

    End Sub

    Private Sub esercizio15()

    End Sub

    ''' <summary>
    ''' Entry point for the inizio button: when the result panel is hidden it prepares the screen,
    ''' and otherwise it resets and runs the current exercise.
    ''' </summary>
    Public Sub inizio()
        Dim first As Boolean = True
        Select Case MainForm.ResultPanel.Visible
            Case False
                ScreenPreparer.p_schermo()
            ' first is always True here, so this case matches a visible ResultPanel: n_intervento
            ' is reset to zero and scarica_tutto runs before ritorno.
            Case first
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub

    ''' <summary>
    ''' Sets up the unit: how many exercises each part has, how many parts exist, and the position
    ''' to start from, and then hands over to ScreenPreparer.
    ''' </summary>
    Public Sub prep_int()
        ' Part 1 has 6 exercises, matching the Case 1 to 6 branches of esercizio01, and part 2 has
        ' 1, matching esercizio02; the rest are set to 0.
        eserc(1) = 6
        eserc(2) = 1 : eserc(3) = 0 : eserc(4) = 0 : eserc(5) = 0 : eserc(6) = 0 : eserc(7) = 0 : eserc(8) = 0 : eserc(9) = 0 : eserc(10) = 0 : eserc(11) = 0 : eserc(12) = 0 : eserc(13) = 0 : eserc(14) = 0 : eserc(15) = 0
        ' ult_eserc = 2 because only the first two parts contain exercises.
        ult_eserc = 2
        ' Every run starts at part 1, exercise 1, sub-step 1.
        esercx = 1 : CurrentExercise = 1 : sotto_es = 1 : sotto_sotto_es = 1
        NumberCount = 0
        ScreenPreparer.prep_intervento()
    End Sub

    ''' <summary>
    ''' Public wrapper so code outside the module can run the current exercise again.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many parts remain after the current one: 2 - 1 = 1 during part 1 and 0 during
        ' part 2.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Sends control to the routine for the current part; it is called again on each event, so
        ' the routines keep their progress only in CurrentExercise, sotto_es and the module
        ' fields.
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
            Case 13
                esercizio13()
            Case 14
                esercizio14()
            Case 15
                esercizio15()
        End Select
    End Sub

End Module
