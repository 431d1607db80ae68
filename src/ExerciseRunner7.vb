''' <summary>
''' Builds and re-arms a sequence of up to twelve numbered exercises on place-value symbols and on
''' writing numbers, seven of which have content. prep_int resets the shared progress fields (eserc
''' flags, ult_eserc, esercx, CurrentExercise, sotto_es, sotto_sotto_es, NumberCount) and then calls
''' ScreenPreparer.prep_intervento. inizio and ritorno_int both end in ritorno, which shows how many
''' exercises remain and dispatches on esercx. Each exercise draws its screen only on its first
''' sub-step, and only when memorizza returns "inizio", then passes the expected answers to a
''' checking routine; later sub-steps re-send the answers without redrawing. Exercises 1–5 are
''' matching tasks built with p_ass_vert_l2_12 and att_ass_l2; exercises 6 and 7 are fill-in tables
''' built with p_t and att_scrivi_tab_t_3.
''' </summary>
Module ExerciseRunner7
    ''' <summary>
    ''' Matching task pairing place-value names with their symbols; the whole body runs only when
    ''' CurrentExercise is 1, so any other value makes the call do nothing.
    ''' </summary>
    Private Sub esercizio01()
        'disegna un asse verticale

        If CurrentExercise = 1 Then
            ' Only the first sub-step builds the screen; for sotto_es above 1 the same answer list
            ' is sent again, so both copies of the list have to be kept identical.
            If sotto_es = 1 Then
                ' The result is compared with "inizio" below; for any other result nothing is
                ' drawn or armed on this sub-step.
                Dim ini = memorizza(, , , , , , , , , , , True)
                Dim fine = memorizza(, , , , , , , , , , , , , True)
                If ini = "inizio" Then

                    '***************INIZIO N1

                    'scrivo la consegna
                    Dim tes = "Associa ad ogni quantità numerica il corrispondente simbolo matematico."

                    Dim tipo_tes = spieg_ass
                    ' The instruction is drawn with the association explanation type; exercises 1
                    ' to 5 all pass the same numeric arguments here.
                    p_cons8(tes, 90, 18, 12, 1, True, tipo_tes, 2)


                    'chiamo la procedura attiva_assiale_v
                    Dim xxx = 10
                    Dim yyy = 160
                    Dim lll2 = 250
                    Dim lll2p = 70
                    Dim propx = 30
                    Dim bxx = 380
                    Dim byy = 60
                    Dim byyp = 14
                    ' otx and ota are parallel: index i on each side belongs together, e.g. "unità
                    ' =" with "u" and "migliaia =" with "k".
                    Dim otx = {"unità =", "decine =", "centinaia =", "migliaia =", "decine di migliaia =", "centinaia di migliaia =", "milioni ="}
                    Dim ota = {"u", "da", "h", "k", "dak", "hk", "M"}
                    ' otc is ota reordered by a fixed index list. Each answer entry is one plus
                    ' the ota index used at the same otc position: otc(0)=ota(1) gives 2,
                    ' otc(1)=ota(4) gives 5, otc(3)=ota(0) gives 1, yielding {2,5,3,1,4,7,6}.
                    ' Changing this order means rebuilding both answer lists the same way.
                    Dim otc = {ota(1), ota(4), ota(2), ota(0), ota(3), ota(6), ota(5)}
                    Dim colt As Color() = {Color.Yellow}
                    Dim cola As Color() = {Color.Magenta, Color.Green, Color.Magenta, Color.Magenta}

                    ' The layout values, left texts otx, reordered right texts otc and the two
                    ' colour arrays go to the drawing routine; the answer list is armed only after
                    ' this call returns.
                    p_ass_vert_l2_12(xxx, yyy, lll2, lll2p, propx, bxx, byy, byyp, otx, otc, colt, cola)

                    'invia soluzione
                    att_ass_l2({2, 5, 3, 1, 4, 7, 6})

                End If
            ElseIf sotto_es > 1 Then

                'invia soluzione
                att_ass_l2({2, 5, 3, 1, 4, 7, 6})

            End If
        End If

    End Sub

    ''' <summary>
    ''' Matching task pairing symbols with the number of units they stand for.
    ''' </summary>
    Private Sub esercizio02()
        'disegna un asse verticale

        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                Dim ini = memorizza(, , , , , , , , , , , True)
                Dim fine = memorizza(, , , , , , , , , , , , , True)

                If ini = "inizio" Then
                    '****************INIZIO N1

                    'scrivo la consegna
                    Dim tes = "Indica a quante unità equivalgono questi simboli."

                    Dim tipo_tes = spieg_ass
                    p_cons8(tes, 90, 18, 12, 1, True, tipo_tes, 2)


                    'chiamo la procedura attiva_assiale_v
                    Dim xxx = 10
                    Dim yyy = 160
                    Dim lll2 = 80
                    Dim lll2p = 150
                    Dim propx = 30
                    Dim bxx = 380
                    Dim byy = 60
                    Dim byyp = 14
                    Dim otx = {"da=", "u=", "h=", "dak=", "M", "k", "hk"}
                    Dim ota = {"10", "1", "100", "10.000", "1.000.000", "1.000", "100.000"}
                    ' Same reorder as exercises 3 to 5, so the answer is {2,5,7,1,4,3,6}:
                    ' otc(2)=ota(6) gives 7 and otc(5)=ota(2) gives 3.
                    Dim otc = {ota(1), ota(4), ota(6), ota(0), ota(3), ota(2), ota(5)}
                    Dim colt As Color() = {Color.Yellow}
                    Dim cola As Color() = {Color.Magenta}

                    p_ass_vert_l2_12(xxx, yyy, lll2, lll2p, propx, bxx, byy, byyp, otx, otc, colt, cola)

                    'invia soluzione
                    att_ass_l2({2, 5, 7, 1, 4, 3, 6})

                End If
            ElseIf sotto_es > 1 Then
                ' Later sub-steps re-send the list without redrawing; it matches the one armed on
                ' the first sub-step.
                att_ass_l2({2, 5, 7, 1, 4, 3, 6})
            End If
        End If

    End Sub

    ''' <summary>
    ''' Ordering task: the left labels are the ranks 1 to 7, and ota lists the symbols from smallest
    ''' to largest, so rank i belongs with ota(i-1).
    ''' </summary>
    Private Sub esercizio03()
        'disegna un asse verticale

        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                Dim ini = memorizza(, , , , , , , , , , , True)
                Dim fine = memorizza(, , , , , , , , , , , , , True)
                If ini = "inizio" Then
                    '****************INIZIO N1

                    'scrivo la consegna
                    Dim tes = "Metti in ordine di grandezza questi simboli partendo dal più piccolo."

                    Dim tipo_tes = spieg_ass
                    p_cons8(tes, 90, 18, 12, 1, True, tipo_tes, 2)


                    'chiamo la procedura attiva_assiale_v
                    Dim xxx = 10
                    Dim yyy = 160
                    Dim lll2 = 80
                    Dim lll2p = 80
                    Dim propx = 30
                    Dim bxx = 280
                    Dim byy = 60
                    Dim byyp = 14
                    Dim otx = {"1", "2", "3", "4", "5", "6", "7"}
                    Dim ota = {"u", "da", "h", "k", "dak", "hk", "M"}
                    ' With the shared reorder, "da" shows first and gets answer 2, i.e. rank 2;
                    ' "u" shows fourth and gets rank 1.
                    Dim otc = {ota(1), ota(4), ota(6), ota(0), ota(3), ota(2), ota(5)}
                    Dim colt As Color() = {Color.Yellow}
                    Dim cola As Color() = {Color.Magenta}

                    p_ass_vert_l2_12(xxx, yyy, lll2, lll2p, propx, bxx, byy, byyp, otx, otc, colt, cola)

                    'invia soluzione
                    att_ass_l2({2, 5, 7, 1, 4, 3, 6})

                End If
            ElseIf sotto_es > 1 Then
                att_ass_l2({2, 5, 7, 1, 4, 3, 6})
            End If
        End If


    End Sub

    ''' <summary>
    ''' Matching task pairing numbers with their decomposition into place values.
    ''' </summary>
    Private Sub esercizio04()
        'disegna un asse verticale

        If CurrentExercise = 1 Then

            If sotto_es = 1 Then
                Dim ini = memorizza(, , , , , , , , , , , True)
                Dim fine = memorizza(, , , , , , , , , , , , , True)
                If ini = "inizio" Then
                    '**************INIZIO

                    'scrivo la consegna
                    Dim tes = "Associa ad ogni numero la relativa scomposizione."

                    Dim tipo_tes = spieg_ass
                    p_cons8(tes, 90, 18, 12, 1, True, tipo_tes, 2)


                    'chiamo la procedura attiva_assiale_v
                    Dim xxx = 10
                    Dim yyy = 160
                    Dim lll2 = 150
                    Dim lll2p = 150
                    Dim propx = 30
                    Dim bxx = 320
                    Dim byy = 60
                    Dim byyp = 14
                    ' otx(i) belongs with ota(i): "230=" with "2h+3da". Because otc(0)=ota(1), the
                    ' first answer entry is 2. The last two rows differ only in hk versus dak.
                    Dim otx = {"23=", "230=", "2.300=", "23.000=", "230.000=", "2.300.000=", "2.030.000="}
                    Dim ota = {"2da+3u", "2h+3da", "2k+3h", "2dak+3k", "2hk+3dak", "2M+3hk", "2M+3dak"}
                    Dim otc = {ota(1), ota(4), ota(6), ota(0), ota(3), ota(2), ota(5)}
                    Dim colt As Color() = {Color.Yellow}
                    Dim cola As Color() = {Color.Magenta}

                    p_ass_vert_l2_12(xxx, yyy, lll2, lll2p, propx, bxx, byy, byyp, otx, otc, colt, cola)

                    'invia soluzione
                    att_ass_l2({2, 5, 7, 1, 4, 3, 6})

                End If
            ElseIf sotto_es > 1 Then
                att_ass_l2({2, 5, 7, 1, 4, 3, 6})
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reverse of exercise 4: decompositions on the left, numbers on the right.
    ''' </summary>
    Private Sub esercizio05()
        'disegna un asse verticale

        If CurrentExercise = 1 Then

            If sotto_es = 1 Then
                Dim ini = memorizza(, , , , , , , , , , , True)
                Dim fine = memorizza(, , , , , , , , , , , , , True)
                If ini = "inizio" Then
                    '**************INIZIO

                    'scrivo la consegna
                    Dim tes = "Associa ad ogni scomposizione il relativo numero."

                    Dim tipo_tes = spieg_ass
                    p_cons8(tes, 90, 18, 12, 1, True, tipo_tes, 2)


                    'chiamo la procedura attiva_assiale_v
                    Dim xxx = 10
                    Dim yyy = 160
                    Dim lll2 = 150
                    Dim lll2p = 150
                    Dim propx = 30
                    Dim bxx = 320
                    Dim byy = 60
                    Dim byyp = 14
                    ' Row order here is not by size ("3h+5da=" comes before "3da+5u="), but otx(i)
                    ' and ota(i) still belong together, e.g. "3h+5da=" with "350", so the shared
                    ' answer list still holds.
                    Dim otx = {"3h+5da=", "3da+5u=", "3k+5h=", "3hk+5dak=", "3dak+5k=", "3M+5hk=", "3M+5dak="}
                    Dim ota = {"350", "35", "3.500", "350.000", "35.000", "3.500.000", "3.050.000"}
                    Dim otc = {ota(1), ota(4), ota(6), ota(0), ota(3), ota(2), ota(5)}
                    Dim colt As Color() = {Color.Yellow}
                    Dim cola As Color() = {Color.Magenta}

                    p_ass_vert_l2_12(xxx, yyy, lll2, lll2p, propx, bxx, byy, byyp, otx, otc, colt, cola)

                    'invia soluzione
                    att_ass_l2({2, 5, 7, 1, 4, 3, 6})

                End If
            ElseIf sotto_es > 1 Then
                att_ass_l2({2, 5, 7, 1, 4, 3, 6})
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fill-in table: numbers written in words are to be written in digits with a dot separating
    ''' thousands.
    ''' </summary>
    Private Sub esercizio06()

        If CurrentExercise = 1 Then

            If sotto_es = 1 Then

                Dim ini = memorizza(, , , , , , , , , , , True)
                Dim fine = memorizza(, , , , , , , , , , , , , True)
                If ini = "inizio" Then
                    '*****************INIZIO N1


                    'scrivo la consegna
                    Dim tes = "Scrivi il numero in cifre separando le migliaia con il puntino come nell'esempio."

                    Dim tipo_tes = spieg_scrivi
                    ' Uses the writing explanation type and different p_cons8 arguments from the
                    ' matching tasks.
                    p_cons8(tes, 90, 18, 12, 6, True, tipo_tes, 1)



                    'scrivo gli esempi
                    Dim col = {Color.Black}

                    ' The font size is multiplied by FontScale so the table scales with the
                    ' display setting; l and h are one-element arrays, one entry per style.
                    Dim fnt = {New Font("Arial", 18 * FontScale, FontStyle.Bold)}
                    Dim l = {550}
                    Dim h = {34}

                    ' The table's start point comes from calc_posx and calc_posy rather than fixed
                    ' pixels.
                    Dim x1 = calc_posx(5, 105, 8, 1)
                    Dim y1 = calc_posy(110, 60, 8, 1)
                    Dim colt = {Color.Yellow}


                    'chiama la finestra di testo
                    Dim otx = {
                        "unmilioneduecentocinquantamila=1.250.000",
                        "venticinquemila=",
                        "centotrentaseimila=",
                        "duecentocinquemila=",
                        "unmilionetrecentoseimila=",
                        "duemilioniquattrocentonovemila=",
                        "duecentosettantamila=",
                        "trecentottantatremila="
                    }
                    ' p_t draws all eight rows of otx; row 1 already contains its answer and
                    ' serves as the model.
                    p_t(h, l, otx, x1, y1, colt, col, fnt)

                    ' ci holds the 1-based rows to be filled, skipping the model row, and ci(k)
                    ' pairs with cc(k): ci(0)=2 means otx(1) "venticinquemila=" expects "25.000".
                    ' Adding a row needs matching entries in otx, ci and cc.
                    Dim ci = {2, 3, 4, 5, 6, 7, 8}
                    Dim cc = {"25.000",
                        "136.000",
                        "205.000",
                        "1.306.000",
                        "2.409.000",
                        "270.000",
                        "383.000"
                        }

                    'avvia la procedura
                    att_scrivi_tab_t_3(cc, ci, TableData, True)


                End If
            ElseIf sotto_es > 1 Then
                ' Later sub-steps call the checker with all-zero arguments and no new answers.
                att_scrivi_tab_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fill-in table in the opposite direction: numbers in digits are to be written out in Italian
    ''' words.
    ''' </summary>
    Private Sub esercizio07()

        If CurrentExercise = 1 Then

            If sotto_es = 1 Then

                Dim ini = memorizza(, , , , , , , , , , , True)
                Dim fine = memorizza(, , , , , , , , , , , , , True)
                If ini = "inizio" Then
                    '*****************INIZIO N1


                    'scrivo la consegna
                    Dim tes = "Scrivi il numero in lettere come nell'esempio."

                    Dim tipo_tes = spieg_scrivi
                    p_cons8(tes, 90, 18, 12, 6, True, tipo_tes, 1)



                    'scrivo gli esempi
                    Dim col = {Color.Black}

                    Dim fnt = {New Font("Arial", 18 * FontScale, FontStyle.Bold)}
                    Dim l = {550}
                    Dim h = {34}

                    Dim x1 = calc_posx(5, 105, 8, 1)
                    Dim y1 = calc_posy(110, 60, 8, 1)
                    Dim colt = {Color.Yellow}


                    'chiama la finestra di testo
                    Dim otx = {
                        "2.230.000=duemilioniduecentotrentamila",
                        "36.000=",
                        "436.000=",
                        "302.000=",
                        "4.200.000=",
                        "4.020.000=",
                        "124.000=",
                        "7.230.000="
                    }
                    p_t(h, l, otx, x1, y1, colt, col, fnt)

                    ' Same row scheme as exercise 6: ci(1)=3 pairs otx(2) "436.000=" with
                    ' "quattrocentotrentaseimila". Answers are compared as written here, as single
                    ' words with no spaces.
                    Dim ci = {2, 3, 4, 5, 6, 7, 8}
                    Dim cc = {"trentaseimila",
                        "quattrocentotrentaseimila",
                        "trecentoduemila",
                        "quattromilioniduecentomila",
                        "quattromilioniventimila",
                        "centoventiquattromila",
                        "settemilioniduecentotrentamila"
                        }

                    'avvia la procedura
                    att_scrivi_tab_t_3(cc, ci, TableData, True)


                End If
            ElseIf sotto_es > 1 Then

                ' As in exercise 6, later sub-steps pass zeros only.
                att_scrivi_tab_t_3(0, 0, 0, 0)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Has no body, so if ritorno dispatches here nothing is drawn; prep_int sets eserc(8) to 0.
    ''' </summary>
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

    'richiamo da qui se per ogni esercizio  è previsto diverso
    Public Sub inizio()
        'rimuove le figure, elimina le tracce e riavvia
        If MainForm.ResultPanel.Visible = False Then
            ' With the result panel hidden, restarting is left entirely to p_schermo.
            p_schermo()
        ElseIf MainForm.ResultPanel.Visible = True Then
            'richiama la pagina sottostante
            n_intervento = 0
            ' n_intervento is cleared and scarica_tutto runs before ritorno, so the current
            ' exercise is rebuilt on an emptied page.
            scarica_tutto()

            'scrive i dati nella pagina successiva
            ritorno()
        End If


    End Sub


    'preparo la pagina nella quale vado a memorizzare i click del mouse
    Public Sub prep_int()
        ' Flags 1 for exercises 1–7 and 0 for 8–12, consistent with ult_eserc = 7.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc is used by ritorno to compute the remaining count, so it should name the last
        ' exercise with content.
        ult_eserc = 7
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0
        ' Called last, after every counter has been set to the first exercise and first sub-step.
        ScreenPreparer.prep_intervento()

    End Sub

    'richiamo da seq se la procedura è sempre la stessa
    Public Sub ritorno_int()
        'scrive i dati nella pagina successiva
        ritorno()
    End Sub

    ''' <summary>
    ''' Redraws or re-arms the exercise selected by esercx after updating the remaining-count label.
    ''' </summary>
    Private Sub ritorno()
        ' Remaining exercises after the current one: with ult_eserc 7 and esercx 1 the label shows
        ' 6. The integer is converted implicitly when stored in the text property.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Any esercx outside 1 to 12 matches no case, and nothing is called.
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
