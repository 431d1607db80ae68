''' <summary>
''' Runs a sequence of abacus exercises on place values up to the millions. prep_int sets the
''' per-exercise item counts and resets every counter to the first item. ritorno then dispatches on
''' esercx to one of the esercizioNN routines. Each routine reads CurrentExercise for the item and
''' sotto_es for the step. On step 1, when memorizza returns "inizio", it draws the screen and
''' registers the expected answer. On later steps it calls the same checker again with placeholder
''' zeros.
''' </summary>
Module AbacusExerciseSession

    Private Sub esercizio01() 'scrivere il numero in lettere

        Dim er As Object = CurrentExercise
        Dim seriee As Object
        Dim title_seriee, Y As Object

        ' The empty Then branch makes out-of-range item numbers a no-op. This guard also keeps
        ' every Choose below in range: Choose returns Nothing for an index outside its list, and
        ' these values are passed on unchecked.
        If er <> 1 And er <> 2 And er <> 3 Then
        Else


            ' sotto_es selects the phase. Step 1 builds the screen and registers the answer. Any
            ' larger value only calls the checker again, so setup must have run for the current
            ' item before sotto_es advances.
            seriee = sotto_es
            Select Case seriee
                Case 1

                    ' Both calls pass a single True in a different optional position (the 12th and
                    ' the 14th). The first result gates setup on "inizio". Y is fetched but not
                    ' read in this routine.
                    title_seriee = memorizza(, , , , , , , , , , , True)
                    Y = memorizza(, , , , , , , , , , , , , True)

                    If title_seriee = "inizio" Then
                        scarica_es()
                        'stampa titolo
                        Dim titolo
                        If CurrentExercise = 1 Then
                            titolo = "Da che cosa è composta una decina di migliaia?"
                        End If
                        If CurrentExercise = 2 Then
                            titolo = "Da che cosa è composto un centinaio di migliaia?"
                        End If
                        If CurrentExercise = 3 Then
                            titolo = "Da che cosa è composto un milione?"
                        End If
                        Dim istruzioni_titoli = "Indica con un 'clic' la risposta esatta scritta nei pulsanti in fondo."
                        p_cons8(titolo, 70, 18, 12, 1, True, istruzioni_titoli, 3)
                        Dim unita
                        ' The item number picks the abacus value: item 2 gives 100000, which is
                        ' then shown on the abacus by p_abaco.
                        unita = Choose(CurrentExercise, 10000, 100000, 1000000)

                        p_abaco(540, 350, 10, 450, 7, 0, unita)
                        'stampa 3 pulsanti
                        Dim b_font() As Font = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                        Dim b_ombra_x As Object = {180}
                        Dim b_ombra_y As Object = {45}
                        ' The layout helpers get 1 and 3 in the last two arguments here, while
                        ' esercizio05 passes 3 and 1. The button positions come from those
                        ' helpers, so the counts must match the three labels below.
                        Dim b_posx As Object = calc_posx(1, 180, 1, 3)
                        Dim b_posy As Object = calc_posy(598 - b_ombra_y(0), 50, 1, 3)
                        Dim b_colore() As Color = {Color.DarkGray}

                        Dim etich As Object = {"Da dieci migliaia", "Da cento migliaia", "Da mille migliaia"}

                        p_c(b_ombra_y, b_ombra_x, etich, b_posx, b_posy, b_colore, b_font)

                        ' The correct button index equals the item number because the labels
                        ' follow the item order. Item 3 ("Da che cosa è composto un milione?")
                        ' expects button 3, "Da mille migliaia". Reordering etich requires
                        ' changing this mapping.
                        Dim r As Object = Choose(CurrentExercise, 1, 2, 3)

                        att_risposta_c(r, True)

                    End If

                Case Is > 1

                    att_risposta_c(0, 0)

            End Select
        End If

    End Sub

    Private Sub esercizio02() 'costruire sull'abaco

        ' Unlike esercizio01, both lookups happen before the range check and are qualified with
        ' Game. The result is compared with "inizio" only inside Case 1.
        Dim title_seriee = Game.memorizza(, , , , , , , , , , , True)
        Dim Y = Game.memorizza(, , , , , , , , , , , , , True)

        Dim er As Object = CurrentExercise
        Dim seriee As Object
        If er <> 1 And er <> 2 And er <> 3 And er <> 4 Then
        Else

            seriee = sotto_es
            Select Case seriee

                Case 1

                    If title_seriee = "inizio" Then
                        scarica_es()
                        'stampa titolo
                        Dim titolo
                        If CurrentExercise = 1 Then
                            titolo = "Metti una pallina sull'asta delle  migliaia e poi premi il tasto 'Invio' (leggere le istruzioni a fianco)."
                        End If
                        If CurrentExercise = 2 Then
                            titolo = "Metti una pallina sull'asta delle decine di migliaia."
                        End If
                        If CurrentExercise = 3 Then
                            titolo = "Metti una pallina sull'asta delle centinaia di migliaia."
                        End If
                        If CurrentExercise = 4 Then
                            titolo = "Metti una pallina sull'asta dei milioni."
                        End If

                        Dim istruzioni_titoli = prep_testo.spieg_abaco
                        p_cons8(titolo, 90, 18, 12, 9, True, istruzioni_titoli, 3)

                        ' The abacus starts empty (last argument 0), so the player builds the
                        ' value from scratch. Compare esercizio01, which draws a preset value.
                        p_abaco(540, 350, 10, 450, 7, 0, 0)

                        ' Item 1 targets 1000 and item 4 targets 1000000, one bead on each
                        ' successively higher rod. This chain does the same job as the Choose
                        ' calls in the other routines.
                        Dim unita
                        If CurrentExercise = 1 Then
                            unita = 1000
                        End If
                        If CurrentExercise = 2 Then
                            unita = 10000
                        End If
                        If CurrentExercise = 3 Then
                            unita = 100000
                        End If
                        If CurrentExercise = 4 Then
                            unita = 1000000
                        End If

                        ' The 7 and 0 repeat the arguments given to p_abaco two lines up. They
                        ' have to stay in step if the abacus layout changes.
                        att_abaco_mod_ok2(unita, 7, 0, True)
                    End If


                Case Is > 1

                    ' On later steps the target is num rather than the local unita, so the value
                    ' registered at setup is not re-derived here.
                    att_abaco_mod_ok2(num, 7, 0, True)

            End Select
        End If
    End Sub

    Private Sub esercizio03() 'numero rappr. sull' abaco - scrittura su tabella t_8

        Dim er As Object = CurrentExercise
        Dim seriee As Object
        If er <> 1 And er <> 2 And er <> 3 And er <> 4 Then
        Else

            seriee = sotto_es
            Select Case seriee
                Case 1

                    Dim title_seriee = memorizza(, , , , , , , , , , , True)

                    If title_seriee = "inizio" Then
                        scarica_es()
                        Dim titolo
                        If CurrentExercise = 1 Then
                            titolo = "Scrivi nell cartellino giallo, in fondo, il numero rappresentato sull'abaco (metti il puntino che separa le migliaia come nel cartellino arancio in alto) e poi premi 'Invio'."
                        End If
                        If CurrentExercise > 1 Then
                            titolo = "Scrivi il numero rappresentato sull'abaco e poi premi 'Invio'."
                        End If

                        Dim istruzioni_titoli = prep_testo.spieg_scrivi_tab_t_3
                        p_cons8(titolo, 90, 12, 12, 8, True, istruzioni_titoli, 2)

                        Dim unita
                        ' Item 2 draws 12500 on the abacus. Items 2 to 4 also get an extra
                        ' abaco_rappr_num pass, while item 1 skips it.
                        unita = Choose(CurrentExercise, 1350, 12500, 183300, 1250000)

                        p_abaco(540, 350, 10, 450, 7, 0, unita)

                        If CurrentExercise > 1 Then abaco_rappr_num(pt, 7, 0, unita)
                        lt(8).BackColor = Color.Orange
                        ' The "##,##" pattern inserts the current culture's group separator. Under
                        ' an Italian culture, 1350 becomes "1.350", the dotted form the item-1
                        ' title asks the player to type.
                        lt(8).text = Format(unita, "##,##")

                        Dim posx = {200}
                        Dim posy = {40}
                        Dim ombra_x = {180}
                        Dim ombra_y = {550}
                        Dim etich = {""}
                        Dim b_font() As Font = {New Font("arial", 18 * FontScale, FontStyle.Bold)}
                        Dim col = {Color.Yellow}
                        Dim col_scr = {Color.Black}

                        p_t8(posy, posx, etich, ombra_x, ombra_y, col, col_scr, b_font)

                        Dim gio = {1}, n_r As Object
                        ' The expected answer is formatted with the same pattern as the displayed
                        ' value. The typed text therefore has to match it separator for separator:
                        ' 183300 must be entered as "183.300" under an Italian culture.
                        n_r = {Format(unita, "##,##")}
                        ' The gio array {1} pairs with the single n_r entry. This tells the
                        ' checker which card (the only one drawn by p_t8) holds this answer.
                        att_scrivi_tab_t_3(n_r, gio, t8_t, True)

                    End If

                Case Is > 1

                    ' Later steps pass all zeros, leaving the checker to rely on what the setup
                    ' call registered.
                    att_scrivi_tab_t_3(0, 0, 0, 0)

            End Select
        End If

    End Sub
    ''' <summary>
    ''' Same flow as esercizio03, but with different numbers. Here element 8 is hidden instead of
    ''' colored orange, and the item-1 title drops the reference to an orange card.
    ''' </summary>
    Private Sub esercizio04() 'numero rappr. sull' abaco - scrittura su tabella t_8

        Dim er As Object = CurrentExercise
        Dim seriee As Object
        If er <> 1 And er <> 2 And er <> 3 And er <> 4 Then
        Else
            seriee = sotto_es
            Select Case seriee
                Case 1

                    Dim title_seriee = memorizza(, , , , , , , , , , , True)

                    If title_seriee = "inizio" Then
                        scarica_es()
                        Dim titolo
                        If CurrentExercise = 1 Then
                            titolo = "Scrivi nell cartellino giallo, in fondo, il numero rappresentato sull'abaco (metti il puntino che separa le migliaia) e poi premi 'Invio'."
                        End If
                        If CurrentExercise > 1 Then
                            titolo = "Scrivi il numero rappresentato sull'abaco e poi premi 'Invio'."
                        End If

                        Dim istruzioni_titoli = prep_testo.spieg_scrivi_tab_t_3
                        p_cons8(titolo, 90, 12, 12, 8, True, istruzioni_titoli, 2)

                        Dim unita
                        ' The values span six and seven digits, and the fourth item (276400) is
                        ' smaller than the third. Formatting it yields "276.400" under an Italian
                        ' culture.
                        unita = Choose(CurrentExercise, 120333, 1025000, 3400000, 276400)

                        p_abaco(540, 350, 10, 450, 7, 0, unita)

                        If CurrentExercise > 1 Then abaco_rappr_num(pt, 7, 0, unita)
                        lt(8).visible = False
                        lt(8).text = Format(unita, "##,##")

                        Dim posx = {200}
                        Dim posy = {40}
                        Dim ombra_x = {180}
                        Dim ombra_y = {550}
                        Dim etich = {""}
                        Dim b_font() As Font = {New Font("arial", 18 * FontScale, FontStyle.Bold)}
                        Dim col = {Color.Yellow}
                        Dim col_scr = {Color.Black}

                        p_t8(posy, posx, etich, ombra_x, ombra_y, col, col_scr, b_font)

                        Dim gio = {1}, n_r As Object
                        ' The expected text is built from the same Format call as the hidden
                        ' element. A value such as 1025000 must therefore be typed with both group
                        ' separators.
                        n_r = {Format(unita, "##,##")}
                        att_scrivi_tab_t_3(n_r, gio, t8_t, True)

                    End If

                Case Is > 1

                    att_scrivi_tab_t_3(0, 0, 0, 0)

            End Select
        End If
    End Sub
    Private Sub esercizio05() 'lettura di un numero rappresentato sull'abaco

        Dim er As Object = CurrentExercise
        Dim seriee As Object
        ' This routine accepts eight items, matching the eserc(5) = 8 count set in prep_int.
        If er <> 1 And er <> 2 And er <> 3 And er <> 4 And er <> 5 And er <> 6 And er <> 7 And er <> 8 Then
        Else

            seriee = sotto_es
            Select Case seriee
                Case 1

                    Dim title_seriee = memorizza(, , , , , , , , , , , True)

                    If title_seriee = "inizio" Then
                        scarica_es()
                        Dim titolo As String = "Come si legge il numero rappresentato sull'abaco? Scegli una delle 3 risposte scritte in fondo."

                        Dim istruzioni_titoli As String = ""
                        p_cons8(titolo, 80, 16, 12, 1, True, istruzioni_titoli, 2)

                        ' n, vera, falsa1 and falsa2 are four parallel lists indexed by the item
                        ' number. Item 6 draws 2100000, whose correct reading is
                        ' "duemilionicentomila". Editing one list without the others breaks the
                        ' pairing.
                        Dim n = Choose(CurrentExercise, 27000, 20000, 200000, 210000, 2000000, 2100000, 2400000, 3700000)

                        p_abaco(540, 350, 10, 430, 7, 0, n)


                        lt(8).Visible = False

                        Dim vera, falsa1, falsa2

                        vera = Choose(CurrentExercise, "ventisettemila", "ventimila", "duecentomila", "duecentodiecimila", "duemilioni", "duemilionicentomila", "duemilioniquattrocentomila", "tremilionisettecentomila")
                        falsa1 = Choose(CurrentExercise, "duecentosettantamila", "duemila", "ventimila", "duecentounomila", "duecentomila", "duecentodiecimila", "duemilaquattrocento", "trecentosttantamila")
                        falsa2 = Choose(CurrentExercise, "duemilionisettecentomila", "duecentomila", "duemilioni", "ventunomila", "ventimila", "ventunomila", "ventiquattromila", "tremilasettecento")

                        Dim c
                        ' The position of vera in c varies per item so that the right answer is
                        ' not always in the same slot. Item 2 places it third.
                        If CurrentExercise = 1 Then c = {vera, falsa1, falsa2}
                        If CurrentExercise = 2 Then c = {falsa1, falsa2, vera}
                        If CurrentExercise = 3 Then c = {falsa1, vera, falsa2}
                        If CurrentExercise = 4 Then c = {falsa1, vera, falsa2}
                        If CurrentExercise = 5 Then c = {vera, falsa1, falsa2}
                        If CurrentExercise = 6 Then c = {falsa1, falsa2, vera}
                        If CurrentExercise = 7 Then c = {falsa1, vera, falsa2}
                        If CurrentExercise = 8 Then c = {vera, falsa1, falsa2}

                        Dim b_font() As Font = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                        Dim b_ombra_y As Object = {300}
                        Dim b_ombra_x As Object = {30}
                        ' These helpers get 3 and 1 in their last two arguments, where esercizio01
                        ' uses 1 and 3, and this routine lays out three answer buttons.
                        Dim b_posx As Object = calc_posx(130, 185, 3, 1)
                        Dim b_posy As Object = calc_posy(500, 30, 3, 1)
                        Dim b_colore() As Color = {Color.DarkGray}
                        Dim etich As Object = c

                        ' The variable names are the reverse of esercizio01, but both calls pass
                        ' the smaller size first: 30 here, 45 there.
                        p_c(b_ombra_x, b_ombra_y, etich, b_posx, b_posy, b_colore, b_font)

                        ' Each entry must be the 1-based slot of vera in c for that item. Item 2
                        ' puts vera third, hence 3. Item 7 puts it second, hence 2. Changing an
                        ' ordering in c without this list makes the checker expect the wrong
                        ' button.
                        Dim r As Object = Choose(CurrentExercise, 1, 3, 2, 2, 1, 3, 2, 1)

                        att_risposta_c(r, True)

                    End If


                Case Is > 1

                    att_risposta_c(0, 0)

            End Select
        End If

    End Sub
    Private Sub esercizio06() 'abaco da lettura di un numero - verifica correttezza della soluzione
        Dim title_seriee = Game.memorizza(, , , , , , , , , , , True)
        Dim Y = Game.memorizza(, , , , , , , , , , , , , True)
        Dim er As Object = CurrentExercise
        Dim seriee As Object
        ' As in esercizio02, both lookups run before the range check, and the result is compared
        ' only inside Case 1.
        If er <> 1 And er <> 2 And er <> 3 And er <> 4 And er <> 5 And er <> 6 And er <> 7 And er <> 8 Then
        Else
            ' sotto_es is read through variabili_public here, but it is the same phase value the
            ' other routines read unqualified.
            seriee = variabili_public.sotto_es
            Select Case seriee
                Case 1

                    If title_seriee = "inizio" Then
                        scarica_es()

                        Dim titolo As String = "Rappresenta sull'abaco il numero scritto nell'etichetta bianca e poi premi 'Invio'."
                        Dim istruzioni_titoli = prep_testo.spieg_abaco
                        p_cons8(titolo, 70, 18, 12, 5, True, istruzioni_titoli, 3)

                        p_abaco(540, 350, 10, 450, 7, 0, 0)
                        MainForm.ok.Visible = True

                        Dim unita
                        ' Item 7 targets 3130000. Formatting shows it as "3.130.000" under an
                        ' Italian culture, while att_abaco_mod_ok2 receives the raw integer.
                        unita = Choose(CurrentExercise, 4600, 42000, 400000, 310000, 3000000, 1200000, 3130000, 3433000)

                        ' Every argument is a one-element array, so a single label is drawn. It
                        ' shows the formatted target, and the player must reproduce it on the
                        ' empty abacus.
                        p_l({40}, {160}, {Format(unita, "##,##")}, {200}, {530}, {Color.White}, {New Font("arial", 18 * FontScale, FontStyle.Bold)}, {2}, {1}, {Color.Red})
                        lt(5).bringtofront()
                        att_abaco_mod_ok2(unita, 7, 0, True)

                    End If

                Case Is > 1
                    ' As in esercizio02, later steps check against num rather than unita.
                    att_abaco_mod_ok2(num, 7, 0, True)

            End Select

        End If

    End Sub

    Private Sub esercizio07() 'scrivere in lettere a sinistra e il numero a destra

        Dim er As Object = CurrentExercise
        Dim seriee As Object
        ' Only item 1 exists, matching eserc(7) = 1. The whole exercise is a single screen of ten
        ' cards.
        If er = 1 Then

            seriee = sotto_es
            Select Case seriee
                Case 1

                    Dim uff = memorizza(, , , , , , , , , , , True)

                    If uff = "inizio" Then

                        Dim testo As String = "Scrivi il numero in lettere come nell'esempio. Premere 'Invio' per passare al cartellino successivo."
                        Dim istruzioni_testo As String = "Bisogna porre molta attenzione nello schiacciare le lettere giuste sulla tastiera perchè ogni errore di battitura viene registrato immediatamente e la scrittura non procede fino a quando non si schiaccia il carattere richiesto. Quando si è completato un cartellino bisogna premere 'Invio' per passare al successivo."
                        p_cons8(testo, 90, 18, 12, 6, True, istruzioni_testo, 1)

                        Dim b_font() As Font = {New Font("courier", 18 * FontScale, FontStyle.Bold)}
                        Dim posx = {550}
                        Dim posy = {30}
                        Dim b_posx As Object = Game.calc_posx(5, 68, 10, 1)
                        Dim b_posy As Object = Game.calc_posy(100, 50, 10, 1)
                        Dim ombre = {Color.Yellow}
                        Dim col_scr = {Color.Black}
                        ' The first card is a solved example ("4.000=quattromila"). The other nine
                        ' end in "=" and take the player's answer.
                        Dim etich As Object = {"4.000=quattromila", "132.000=", "300.000=", "410.000=", "7.000.000=", "1.200.000=", "2.200.000=", "6.300.000=", "3.400.000=", "6.501.000="}

                        p_t(posy, posx, etich, b_posx, b_posy, ombre, col_scr, b_font)

                        ' tn and ta are parallel, nine entries each. tn(0) = 2 points at card 2,
                        ' "132.000=", whose expected text is ta(0) = "centotrentaduemila". Card 1,
                        ' the example, is deliberately absent from tn.
                        Dim tn = {2, 3, 4, 5, 6, 7, 8, 9, 10}, ta
                        ta = {"centotrentaduemila", "trecentomila", "quattrocentodiecimila", "settemilioni", "unmilioneduecentomila", "duemilioniduecentomila", "seimilionitrecentomila", "tremilioniquattrocentomila", "seimilionicinquecentounomila"}
                        ' The third argument is TableData here, where esercizio03 and 04 pass
                        ' t8_t. The card set drawn by p_t and the one drawn by p_t8 are handled
                        ' separately.
                        att_scrivi_tab_t_3(ta, tn, TableData, True)

                    End If

                Case Is > 1

                    att_scrivi_tab_t_3(0, 0, 0, 0)

            End Select
        End If

    End Sub
    Private Sub esercizio08() 'scrivere in lettere a sinistra e il numero a destra

        Dim er As Object = CurrentExercise
        Dim seriee As Object
        ' A single item again, matching eserc(8) = 1.
        If er = 1 Then

            seriee = sotto_es
            Select Case seriee
                Case 1

                    Dim uff = memorizza(, , , , , , , , , , , True)

                    If uff = "inizio" Then

                        Dim testo As String = "Scrivi il numero in cifre come nell'esempio."
                        Dim istruzioni_testo As String = ""
                        p_cons8(testo, 90, 18, 12, 7, True, istruzioni_testo, 1)

                        Dim b_font() As Font = {New Font("courier", 18 * FontScale, FontStyle.Bold)}
                        Dim posx = {550}
                        Dim posy = {30}
                        Dim b_posx As Object = Game.calc_posx(5, 68, 10, 1)
                        Dim b_posy As Object = Game.calc_posy(100, 50, 10, 1)
                        Dim ombre = {Color.Yellow}
                        Dim col_scr = {Color.Black}
                        ' This mirrors esercizio07 in the opposite direction: the cards give the
                        ' number in words and the answer is in digits. The digit answers are fixed
                        ' strings with dots, not produced by Format, so they do not depend on the
                        ' culture.
                        Dim etich As Object = {"duemila=2.000", "centoventitremila=", "centomila=", "centodiecimila=", "seimilioni=", "duemilionitrecentomila=", "tremilioniquattrocentomila=", "quattromilioni=", "duemilioniseicentomila=", "tremilioninovecentomila="}

                        p_t(posy, posx, etich, b_posx, b_posy, ombre, col_scr, b_font)

                        Dim tn = {2, 3, 4, 5, 6, 7, 8, 9, 10}, ta
                        ' ta(2) = "110.000" belongs to card tn(2) = 4, "centodiecimila=". Keep
                        ' both lists aligned with etich.
                        ta = {"123.000", "100.000", "110.000", "6.000.000", "2.300.000", "3.400.000", "4.000.000", "2.600.000", "3.900.000"}
                        att_scrivi_tab_t_3(ta, tn, TableData, True)

                    End If

                Case Is > 1

                    att_scrivi_tab_t_3(0, 0, 0, 0)

            End Select
        End If

    End Sub
    ''' <summary>
    ''' ritorno dispatches here when esercx is 9. prep_int gives this exercise a count of 0, and
    ''' ult_eserc stops at 8.
    ''' </summary>
    Private Sub esercizio09()

    End Sub
    Private Sub esercizio10()

    End Sub
    Private Sub esercizio11()

    End Sub
    Private Sub esercizio12()

    End Sub
    ''' <summary>
    ''' When the result panel is showing, this clears n_intervento and runs scarica_tutto, then
    ''' re-enters the current exercise through ritorno. Otherwise it only prepares the screen
    ''' through ScreenPreparer.
    ''' </summary>
    Public Sub inizio()
        Dim r As Boolean = MainForm.ResultPanel.Visible
        Select Case r
            Case True
                n_intervento = 0

                Game.scarica_tutto()
                ritorno()
            Case Else
                ScreenPreparer.p_schermo()
        End Select

    End Sub
    ''' <summary>
    ''' Each eserc entry is the number of items in that exercise. The values match each routine's
    ''' accepted CurrentExercise range: 3 for esercizio01, 4 for 02 to 04, 8 for 05 and 06, 1 for 07
    ''' and 08.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 3
        eserc(2) = 4
        eserc(3) = 4
        eserc(4) = 4
        eserc(5) = 8
        eserc(6) = 8
        ' mettere a 1 gli esercizi per cui si può ripartire dall'inizio
        eserc(7) = 1
        eserc(8) = 1

        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' ult_eserc marks 8 as the last exercise. It is also the base for the remaining-exercise
        ' count shown by ritorno.
        ult_eserc = 8
        ' esercx, CurrentExercise and sotto_es all restart at 1. On the next dispatch, esercizio01
        ' therefore runs its setup step for its first item.
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1

        ' The deeper step counter and NumberCount are reset as well, before the screen preparation
        ' call below.
        sotto_sotto_es = 1
        NumberCount = 0

        ScreenPreparer.prep_intervento()

    End Sub
    ''' <summary>
    ''' ritorno_int gives outside code an entry into the private dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()

    End Sub
    Private Sub ritorno()
        ' Shows how many exercises remain after the current one. With esercx = 3 and ult_eserc =
        ' 8, the text is 5, and on the last exercise it is 0.
        MainForm.conta_es.text = ult_eserc - esercx
        Dim x = esercx

        ' Values of esercx outside 1 to 12 match no case, so nothing runs and only the counter
        ' text changes.
        Select Case x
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
