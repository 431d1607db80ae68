''' <summary>
''' Builds and runs two rectangle area and perimeter exercises, each drawing three gridded
''' rectangles with two text boxes over each and registering the expected answers. prep_int sets the
''' shared exercise state (which exercises are on, how many there are, and the current exercise and
''' sub-step) and then calls prep_intervento. inizio calls p_schermo while MainForm.ResultPanel is
''' hidden; once it is visible, it resets n_intervento, calls scarica_tutto and goes to ritorno.
''' ritorno updates the remaining-exercise counter and dispatches on esercx to esercizio01 through
''' esercizio12.
''' </summary>
Module ExerciseModule10 'area e perimetro rettangolo

    ''' <summary>
    ''' Runs only when CurrentExercise is 1; any other value leaves the screen untouched.
    ''' </summary>
    Private Sub esercizio01()
        'area e perimetro rettangolo
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1 'area e perimetro rettangolo
                    ' The layout is built only when memorizza returns "inizio"; otherwise sub-step
                    ' 1 adds nothing.
                    Dim a = memorizza(, , , , , , , , , , , True)
                    Dim b = memorizza(, , , , , , , , , , , , , True)
                    If a = "inizio" Then
                        p_cons8("Calcola l'area e il perimetro di questi rettangoli e completa i cartellini posti dentro di essi (ogni quadretto è 1 cm²). Schiaccia 'Invio' per passare al cartellino successivo.", 110, 14, 12, 5, True, spieg_scrivi_tab_mezzo_t_6, 1)
                        ' Each SendToBack right after a rectangle keeps the grid behind the text
                        ' boxes created later, which are then brought to the front.
                        prep_rettangolo_con_reticolo(20, 120, 35, 8, 6, Color.Cyan)
                        SetTwoLabels(1).SendToBack()
                        prep_rettangolo_con_reticolo(320, 120, 35, 6, 6, Color.Red)
                        SetTwoLabels(2).SendToBack()
                        prep_rettangolo_con_reticolo(50, 350, 35, 12, 4, Color.Magenta)
                        SetTwoLabels(3).SendToBack()
                        Dim col_scr, font_scr, lar, alt As Object
                        col_scr = {Color.Black}
                        font_scr = {New Font("arial", 14 * FontScale, FontStyle.Bold)}
                        lar = {120}
                        alt = {30}
                        ' Each p_t4 call with two texts is followed by bringing two new t4_t
                        ' entries to the front, so the three calls fill indices 1 to 6 in order:
                        ' odd indices hold area and even ones perimeter.
                        p_t4(alt, lar, {"A = .. cm²", "P = .. cm"}, calc_posx(90, 68, 2, 1), calc_posy(210, 45, 2, 1), {Color.Yellow}, col_scr, font_scr)
                        t4_t(1).bringtofront()
                        t4_t(2).bringtofront()
                        col_scr = {Color.Black}
                        font_scr = {New Font("arial", 14 * FontScale, FontStyle.Bold)}
                        lar = {120}
                        alt = {30}
                        p_t4(alt, lar, {"A = .. cm²", "P = .. cm"}, calc_posx(360, 68, 2, 1), calc_posy(210, 45, 2, 1), {Color.Yellow}, col_scr, font_scr)
                        t4_t(3).bringtofront()
                        t4_t(4).bringtofront()
                        col_scr = {Color.Black}
                        font_scr = {New Font("arial", 14 * FontScale, FontStyle.Bold)}
                        lar = {120}
                        alt = {30}
                        p_t4(alt, lar, {"A = .. cm²", "P = .. cm"}, calc_posx(210, 68, 2, 1), calc_posy(390, 45, 2, 1), {Color.Yellow}, col_scr, font_scr)
                        t4_t(5).bringtofront()
                        t4_t(6).bringtofront()
                        ' Answer k pairs with t4_t(k) and suffix k. Each answer equals the area
                        ' and perimeter of a rectangle whose sides are the fourth and fifth
                        ' arguments of prep_rettangolo_con_reticolo: 8 and 6 give 48 and
                        ' 2*(8+6)=28, 6 and 6 give 36 and 24, and 12 and 4 give 48 and 32.
                        att_scrivi_tab_mezzo_t_6({"48", "28", "36", "24", "48", "32"}, {1, 2, 3, 4, 5, 6}, t4_t, {" cm²", " cm", " cm²", " cm", " cm²", " cm"}, {2, 2, 2, 2, 2, 2}, True)
                    End If
                ' Any sotto_es above 1 calls the same routine with every argument omitted instead
                ' of rebuilding the screen.
                Case Is > 1
                    att_scrivi_tab_mezzo_t_6(, , , , , )
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same flow as esercizio01 with other sizes and positions. Here 5 and 10 give 50 and
    ''' 2*(5+10)=30, 8 and 8 give 64 and 32, and 9 and 4 give 36 and 26, matching the answer list
    ''' below.
    ''' </summary>
    Private Sub esercizio02()
        'STESSO ESERCIZIO ma con lati e superfici variate
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1 'area e perimetro rettangolo
                    Dim a = memorizza(, , , , , , , , , , , True)
                    Dim b = memorizza(, , , , , , , , , , , , , True)
                    If a = "inizio" Then
                        p_cons8("Calcola l'area e il perimetro di questi rettangoli e completa i cartellini posti dentro di essi (ogni quadretto è 1 cm²). Schiaccia 'Invio' per passare al cartellino successivo.", 110, 14, 12, 5, True, spieg_scrivi_tab_mezzo_t_6, 1)
                        prep_rettangolo_con_reticolo(20, 120, 35, 5, 10, Color.Cyan)
                        SetTwoLabels(1).SendToBack()
                        prep_rettangolo_con_reticolo(210, 120, 35, 8, 8, Color.Red)
                        SetTwoLabels(2).SendToBack()
                        prep_rettangolo_con_reticolo(210, 410, 35, 9, 4, Color.Magenta)
                        SetTwoLabels(3).SendToBack()

                        Dim col_scr, font_scr, lar, alt As Object
                        col_scr = {Color.Black}
                        font_scr = {New Font("arial", 14 * FontScale, FontStyle.Bold)}
                        lar = {120}
                        alt = {30}
                        p_t4(alt, lar, {"A = .. cm²", "P = .. cm"}, calc_posx(65, 68, 2, 1), calc_posy(210, 45, 2, 1), {Color.Yellow}, col_scr, font_scr)
                        t4_t(1).bringtofront()
                        t4_t(2).bringtofront()
                        col_scr = {Color.Black}
                        font_scr = {New Font("arial", 14 * FontScale, FontStyle.Bold)}
                        lar = {120}
                        alt = {30}
                        p_t4(alt, lar, {"A = .. cm²", "P = .. cm"}, calc_posx(295, 68, 2, 1), calc_posy(210, 45, 2, 1), {Color.Yellow}, col_scr, font_scr)
                        t4_t(3).bringtofront()
                        t4_t(4).bringtofront()
                        col_scr = {Color.Black}
                        font_scr = {New Font("arial", 14 * FontScale, FontStyle.Bold)}
                        lar = {120}
                        alt = {30}
                        p_t4(alt, lar, {"A = .. cm²", "P = .. cm"}, calc_posx(250, 68, 2, 1), calc_posy(420, 45, 2, 1), {Color.Yellow}, col_scr, font_scr)
                        t4_t(5).bringtofront()
                        t4_t(6).bringtofront()
                        ' The order of answers must follow the order of the p_t4 calls above,
                        ' since position k is checked against t4_t(k).
                        att_scrivi_tab_mezzo_t_6({"50", "30", "64", "32", "36", "26"}, {1, 2, 3, 4, 5, 6}, t4_t, {" cm²", " cm", " cm²", " cm", " cm²", " cm"}, {2, 2, 2, 2, 2, 2}, True)
                    End If
                Case Is > 1
                    att_scrivi_tab_mezzo_t_6(, , , , , )
            End Select
        End If
    End Sub
    ''' <summary>
    ''' esercizio03 through esercizio12 have empty bodies, so when ritorno dispatches to them
    ''' nothing is shown. prep_int marks them 0.
    ''' </summary>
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

    ''' <summary>
    ''' The visible state of the result panel chooses between the first setup through p_schermo and
    ''' a restart.
    ''' </summary>
    Public Sub inizio() 'creato automaticamente dal gioco
        'SE NON C'E' IL PANNELLO DELLA RISPOSTA PREPARA IL PANNELLO; 
        '```````````````````````````````````````````````````
        Select Case MainForm.ResultPanel.Visible
            Case False
                p_schermo()
            Case True
                '...SUCCESSIVAMENTE ENTRA QUI: INIZIALIZZA QUI E RITORNA PER I NUOVI INTERVENTI
                '```````````````````````````````````````````````````````````````````````````
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub

    ''' <summary>
    ''' Sets all shared state before prep_intervento runs, so that routine sees exercise 1 at
    ''' sub-step 1.
    ''' </summary>
    Public Sub prep_int() 'creato automaticamente dal gioco, se non serve cancellare
        ' Only entries 1 and 2 are 1, matching the two exercises that have content. ult_eserc
        ' below must agree with that count.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 0
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 2 'quanti esercizi ci sono nell'intervento
        esercx = 1
        CurrentExercise = 1 '1 oggetto/spazio campione da mostrare, 2 rappresentazione oggetti/spazio campione, ecc.
        sotto_es = 1
        sotto_sotto_es = 1
        ' Setting NumberCount to 0 here makes every start of this set use the same keypad setting.
        NumberCount = 0 'forza l'uso del tastierino numerico 0=OK 1=NO
        prep_intervento()
    End Sub

    Public Sub ritorno_int() 'creato automaticamente dal gioco
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many exercises remain after the current one: with ult_eserc 2, esercx 1 shows
        ' 1 and esercx 2 shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no case, so nothing is shown.
        Select Case esercx 'a secondo dell'esercizio richiama la cartella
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
