''' <summary>
''' Runs a two-part probability exercise with ten shuffled cards, in two variants: an eight-and-two
''' deck in esercizio01 and a six-and-four deck in esercizio02. ritorno picks the variant from
''' esercx, and the chosen routine then branches on CurrentExercise and on the sotto_es step,
''' reading the latest event through memorizza. In the first part the learner shuffles, turns a card
''' and registers it, and each registration colors one slot in one of two rows of labels, for ten
''' trials. The second part counts those colored labels and passes the counts as expected answers to
''' a question table. Module fields carry the trial state from one event call to the next, so
''' registering relies on a card click having set the chosen index since the last shuffle.
''' </summary>
Module ExerciseModule5
    ''' <summary>
    ''' vz, wa and wb serve esercizio01, and wc, wd and we play the same roles in esercizio02: the
    ''' index of the first card turned since the last shuffle (0 when none), the number of card
    ''' clicks since the last shuffle, and the number of registered trials.
    ''' </summary>
    Dim vz, wa, wb, wc, wd, we As Integer

    Private Sub esercizio01()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                ' memorizza is called with a different single optional flag set each time; this
                ' flag gives the event keyword that is compared against "inizio", "c" and "im" in
                ' the steps below.
                Dim uaa As Object = memorizza(, , , , , , , , , , , True)
                If uaa = "inizio" Then
                    Dim l = "Queste carte rappresentano due personaggi del castello: il re e la regina. Il re è rappresentato su 8 carte e la regina solo su due. Ora gira e mescola le dieci carte cliccando sul pulsante 'Mescola'."
                    Dim n As String = ""
                    p_cons8(l, 120, 12, 12, 9, True, n, 0)
                    ' The ten codes set the deck order: positions 1 to 8 share one code and
                    ' positions 9 and 10 another, which is why the register step maps vz 1–8 and
                    ' vz 9–10 to the two label rows.
                    p_carte(5, 270, 1.2, 5, 2, 110, 150, {291, 291, 291, 291, 291, 291, 291, 291, 293, 293})
                    For LoopIndex = 1 To 10
                        pt(LoopIndex).backcolor = Color.White
                    Next
                    ' The two captions, "Mescola" then "Registra", line up with the s = 1 and s =
                    ' 2 tests in the "c" branches below.
                    p_c({25}, {120}, {"Mescola", "Registra"}, calc_posx(380, 70, 2, 1), calc_posy(430, 40, 2, 1), {Color.DarkGray}, {New Font("arial", 12 * FontScale, FontStyle.Bold)})
                    ' Creates forty blank labels, which the code below addresses as l1_t(1) to
                    ' l1_t(40).
                    p_l1_11({25}, {25}, {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}, calc_posx(70, 24, 2, 20), calc_posy(430, 24, 2, 20), {New Font("arial", 12 * FontScale, FontStyle.Bold)}, {1}, {1}, {Color.Black}, {Color.Transparent})
                    p_l1_11({25}, {70, 70, 70, 40}, {"Re ", "Regina ", "Prova N°", "0"}, {1, 1, 380, 450}, {430, 454, 510, 510}, {New Font("arial", 10 * FontScale, FontStyle.Bold)}, {1, 1, 1, 2}, {0}, {Color.Black}, {Color.Transparent})
                    ' Only labels 1–10 and 21–30 stay visible, giving ten slots per card kind, one
                    ' for each of the ten trials.
                    For LoopIndex = 11 To 20
                        l1_t(LoopIndex).Visible = False
                    Next
                    For LoopIndex = 31 To 40
                        l1_t(LoopIndex).Visible = False
                    Next
                    ' Resets the counters so a restarted exercise starts again from trial 0; wc,
                    ' wd and we are left to esercizio02.
                    vz = 0 : wa = 0 : wb = 0
                    ct(2).Enabled = False
                    MainForm.inizio.Text = "" : MainForm.inizio.Enabled = False
                    ' Advancing sotto_es here sends the next event to the trial loop instead of
                    ' back through this setup.
                    sotto_es = 2
                End If
            ElseIf sotto_es = 2 Then
                Dim o As Object = memorizza(, , , , , , , , , , , True)
                Dim p, r, s, t, x As Object
                ' r carries the mouse event name and s the number of the clicked item, which the
                ' branches below test together with o.
                r = memorizza(, , , , , , , , , , , , , True)
                s = memorizza(, , , , , , , , True)
                t = memorizza(, , , , , , , , , True)
                x = memorizza(, , , , , , , , , , True)
                If o = "c" AndAlso r = "mousedown" AndAlso s = 1 Then
                    p = "Queste che vedi sono le stesse carte di prima mescolate e ridistribuite coperte. Gira una carta a piacere fecendovi sopra un clic."
                    ' The hint appears only while l1_t(44), which receives the trial count at
                    ' registration, still reads 0, that is, before the first trial is registered.
                    If l1_t(44).text = CStr(0) Then p_cons1(p)

                    Dim elenco = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}
                    For LoopIndex = LBound(elenco) To UBound(elenco)
                        ' elenco has bounds 0 to 9, so the index is LoopIndex + 11 and the loops
                        ' touch pt(11) to pt(20); for example, LoopIndex 0 gives 9 + 1 + 0 + 1 =
                        ' 11.
                        pt(UBound(elenco) + 1 + LoopIndex + 1).Visible = True
                    Next
                    For LoopIndex = LBound(elenco) To UBound(elenco)
                        pt(UBound(elenco) + 1 + LoopIndex + 1).Enabled = False
                    Next
                    For LoopIndex = LBound(elenco) To UBound(elenco)
                        pt(UBound(elenco) + 1 + LoopIndex + 1).bringtofront()
                    Next
                    ' Shuffling runs after pt(11) to pt(20) are shown and raised. ct(1) is then
                    ' disabled until the next registration, and wa is cleared so that the next
                    ' card click counts as the first.
                    mescola_carte(elenco)
                    ct(1).Enabled = False
                    wa = 0
                End If
                ' s from 1 to 10 is taken as the card index: pt(s) is raised in front of the
                ' pt(11) to pt(20) raised at shuffle.
                If o = "im" AndAlso r = "mousedown" AndAlso s >= 1 AndAlso s <= 10 Then
                    p = "Ora registra la carta che hai girato con un clic sul pulsante 'Registra'. Se hai trovato il re  viene colorata la casella relativa al re se invece hai trovato la regina si colora la casella relativa alla regina."
                    ' This hint is shown only for the first card turned in the first trial.
                    If l1_t(44).text = 0 And wa = 0 Then p_cons1(p)
                    pt(s).bringtofront()
                    wa = wa + 1
                    ' Only the first card turned after a shuffle is recorded; later clicks raise
                    ' more cards but leave vz unchanged. Clicking card 9 and then card 3 leaves vz
                    ' = 9, so the trial counts for the second kind.
                    If wa = 1 Then vz = s
                    ' ct(2) is enabled only while ct(1) is disabled, that is, after a shuffle and
                    ' before the next registration.
                    If ct(1).Enabled = False Then
                        ct(2).Enabled = True
                    End If
                End If
                If o = "c" AndAlso r = "mousedown" AndAlso s = 2 Then
                    p = "Ora se vuoi gira le altre carte, poi mescola di nuovo le carte, scegli una carta a piacere e registra il risultato. Continua così per 10 volte per vedere quale carta esce più frequentemente (sotto i due pulsanti grigi c'è una scritta che indica il numero di prove effettuate in un determinato istante; quando arrivi a 10 il programma ti avvisa)."
                    If l1_t(44).text = 0 Then p_cons1(p)
                    Dim ok, [on] As Integer, op As Object
                    Dim caa As Color
                    ' vz picks the row: 1–8 selects labels 1–10 in red, and 9–10 selects labels
                    ' 21–30 in magenta. When vz is 0, ok stays 0 and the counting loop is skipped.
                    If vz >= 1 And vz <= 8 Then ok = 1 : [on] = 10 : caa = Color.Red
                    If vz >= 9 And vz <= 10 Then ok = 21 : [on] = 30 : caa = Color.Magenta
                    If ok > 0 Then
                        ' op counts the labels in the chosen row that are already colored, which
                        ' is the number of trials already registered for that kind.
                        For LoopIndex = ok To [on]
                            Dim e As Color = l1_t(LoopIndex).BackColor
                            If e = caa Then
                                op = op + 1
                            End If
                        Next
                    End If
                    If vz >= 1 Or vz <= 8 Or vz >= 9 Or vz <= 10 Then
                        ' Colors the next free slot. With two red labels already present, op is 2
                        ' and l1_t(1 + 2) = l1_t(3) turns red, so each row fills from left to
                        ' right.
                        l1_t(ok + op).BackColor = caa
                    End If
                    ' Swapping the enabled states back means the next trial has to begin with a
                    ' new shuffle.
                    ct(2).Enabled = False
                    ct(1).Enabled = True
                    wb = wb + 1
                    ' wb feeds both the visible trial count and the l1_t(44) checks that gate the
                    ' hints.
                    l1_t(44).text = wb
                    vz = 0 : wa = 0
                    ' At the tenth registration control passes to ScreenPreparer.p_inizio; the
                    ' sotto_es = 3 branch then calls Finish on the next "inizio" event.
                    If wb = 10 Then ScreenPreparer.p_inizio(3, True)
                End If
            ElseIf sotto_es = 3 Then
                Dim harv As Object = memorizza(, , , , , , , , , , , True)
                If harv = "inizio" Then Finish()
            End If
        ElseIf CurrentExercise = 2 Then
            If sotto_es = 1 Then
                Dim harv As Object = memorizza(, , , , , , , , , , , True)
                If harv = "inizio" Then
                    ' Hides pt(1) to pt(20), that is, both the cards and the items raised over
                    ' them at shuffle.
                    For LoopIndex = 1 To 20
                        pt(LoopIndex).Visible = False
                    Next
                    Dim b = "Rispondi alle domande dei cartellini ricordando che la probabilità si esprime con un numero frazionario; es: 3 decimi o 3 su 10 che è la stessa cosa." : Dim c = spieg_scrivi_tab_mezzo_t_6
                    p_cons8(b, 110, 12, 12, 9, True, c, 2)
                    Dim tq = 0 : Dim tq2 = 0
                    ' The counts are read from the label colors left by CurrentExercise 1. For
                    ' example, seven red and three magenta labels give tq = 7 and tq2 = 3.
                    For LoopIndex = 1 To 20
                        If CType(l1_t(LoopIndex).BackColor, Color) = Color.Red Then
                            tq = tq + 1
                        End If
                    Next
                    For LoopIndex = 21 To 40
                        If CType(l1_t(LoopIndex).BackColor, Color) = Color.Magenta Then
                            tq2 = tq2 + 1
                        End If
                    Next
                    Dim d = "Quante volte è uscito il re?      "
                    Dim e = "Quante volte è uscita la regina?  "
                    Dim f = "Girando una carta è più probabile che esca il re o la regina?  Il "
                    Dim g = "Le probabilità che esca il re sono 8 su 10. Vero o falso?  "
                    Dim h = "Le probabilità che esca il re sono 8. Vero o falso?  "
                    Dim i = "Le probabilità che esca la regina sono 2 su 10. Vero o falso?  "
                    Dim j = "Le probabilità che esca il re sono 8 decimi. Vero o falso?  "
                    Dim k = "Le probabilità che esca la regina sono 2 decimi. Vero o falso?  "

                    p_t_7({30}, {550}, calc_posx(5, 68, 8, 1), calc_posy(130, 38, 8, 1), New Object() {d, e, f, g, h, i, j, k}, 12, {Color.Yellow})
                    ' Expected answers line up with the eight questions by position: the two
                    ' counts, placed into the String array, then "re", then Vero or Falso per
                    ' statement. Only the statement that gives the figure without "su 10" or
                    ' "decimi" expects Falso.
                    att_scrivi_tab_ucase_t_3(New String() {tq, tq2, "re", "Vero", "Falso", "Vero", "Vero", "Vero"}, {1, 2, 3, 4, 5, 6, 7, 8}, TableData, True)
                End If
            ElseIf sotto_es > 1 Then
                ' Every step after the setup makes this four-zero call instead of the setup call
                ' that carries the answers.
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Follows the same flow as esercizio01 with a six-and-four deck, using wc, wd and we in place
    ''' of vz, wa and wb so the two variants keep separate counters.
    ''' </summary>
    Private Sub esercizio02()
        If CurrentExercise = 1 Then
            If sotto_es = 1 Then
                Dim uaa As Object = memorizza(, , , , , , , , , , , True)
                If uaa = "inizio" Then
                    Dim l = "Queste carte rappresentano due personaggi del castello: il re e il buffone. Il re è rappresentato su 6 carte e il buffone su 4. Ora gira e mescola le dieci carte cliccando sul pulsante 'Mescola'."
                    Dim n As String = ""
                    p_cons8(l, 120, 12, 12, 9, True, n, 0)
                    ' Here positions 1–6 and 7–10 share codes, which matches the wc ranges 1–6 and
                    ' 7–10 tested at registration.
                    p_carte(5, 270, 1.2, 5, 2, 110, 150, {291, 291, 291, 291, 291, 291, 292, 292, 292, 292})
                    For LoopIndex = 1 To 10
                        pt(LoopIndex).backcolor = Color.White
                    Next
                    p_c({25}, {120}, {"Mescola", "Registra"}, calc_posx(380, 70, 2, 1), calc_posy(430, 40, 2, 1), {Color.DarkGray}, {New Font("arial", 12 * FontScale, FontStyle.Bold)})
                    p_l1_11({25}, {25}, {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}, calc_posx(70, 24, 2, 20), calc_posy(430, 24, 2, 20), {New Font("arial", 12 * FontScale, FontStyle.Bold)}, {1}, {1}, {Color.Black}, {Color.Transparent})
                    p_l1_11({25}, {70, 70, 70, 40}, {"Re ", "Buffone ", "Prova N°", "0"}, {1, 1, 380, 450}, {430, 454, 510, 510}, {New Font("arial", 10 * FontScale, FontStyle.Bold)}, {1, 1, 1, 2}, {0}, {Color.Black}, {Color.Transparent})
                    For LoopIndex = 11 To 20
                        l1_t(LoopIndex).Visible = False
                    Next
                    For LoopIndex = 31 To 40
                        l1_t(LoopIndex).Visible = False
                    Next
                    ' Resets only this variant's counters and leaves vz, wa and wb untouched.
                    wc = 0 : wd = 0 : we = 0
                    ct(2).Enabled = False
                    MainForm.inizio.Text = "" : MainForm.inizio.Enabled = False
                    sotto_es = 2
                End If
            ElseIf sotto_es = 2 Then
                Dim o As Object = memorizza(, , , , , , , , , , , True)
                Dim p, r, s, t, x As Object
                r = memorizza(, , , , , , , , , , , , , True)
                s = memorizza(, , , , , , , , True)
                t = memorizza(, , , , , , , , , True)
                x = memorizza(, , , , , , , , , , True)
                If o = "c" AndAlso r = "mousedown" AndAlso s = 1 Then
                    p = "Queste che vedi sono le stesse carte di prima mescolate e ridistribuite coperte. Gira una carta a piacere fecendovi sopra un clic."
                    If l1_t(44).text = CStr(0) Then p_cons1(p)

                    Dim elenco = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}
                    For LoopIndex = LBound(elenco) To UBound(elenco)
                        pt(UBound(elenco) + 1 + LoopIndex + 1).Visible = True
                    Next
                    For LoopIndex = LBound(elenco) To UBound(elenco)
                        pt(UBound(elenco) + 1 + LoopIndex + 1).Enabled = False
                    Next
                    For LoopIndex = LBound(elenco) To UBound(elenco)
                        pt(UBound(elenco) + 1 + LoopIndex + 1).bringtofront()
                    Next
                    mescola_carte(elenco)
                    ct(1).Enabled = False
                    wd = 0
                End If
                If o = "im" AndAlso r = "mousedown" AndAlso s >= 1 AndAlso s <= 10 Then
                    p = "Ora registra la carta che hai girato con un clic sul pulsante 'Registra'. Se hai trovato il re  viene colorata la casella relativa al re se invece hai trovato il buffone si colora la casella relativa al buffone."
                    If l1_t(44).text = 0 And wd = 0 Then p_cons1(p)
                    pt(s).bringtofront()
                    wd = wd + 1
                    ' As in esercizio01, only the first card turned after a shuffle counts: wd
                    ' numbers the clicks and wc keeps the first index.
                    If wd = 1 Then wc = s
                    If ct(1).Enabled = False Then
                        ct(2).Enabled = True
                    End If
                End If
                If o = "c" AndAlso r = "mousedown" AndAlso s = 2 Then
                    p = "Ora se vuoi gira le altre carte, poi mescola di nuovo le carte, scegli una carta a piacere e registra il risultato. Continua così per 10 volte per vedere quale carta esce più frequentemente (sotto i due pulsanti grigi c'è una scritta che indica il numero di prove effettuate in un determinato istante; quando arrivi a 10 il programma ti avvisa)."
                    If l1_t(44).text = 0 Then p_cons1(p)
                    Dim ok, [on] As Integer, op As Object
                    Dim caa As Color
                    ' Row choice follows the six-and-four split: wc 1–6 fills labels 1–10 in red,
                    ' and 7–10 fills labels 21–30 in magenta. For example, wc = 7 with one magenta
                    ' label already present colors l1_t(22).
                    If wc >= 1 And wc <= 6 Then ok = 1 : [on] = 10 : caa = Color.Red
                    If wc >= 7 And wc <= 10 Then ok = 21 : [on] = 30 : caa = Color.Magenta
                    If ok > 0 Then
                        For LoopIndex = ok To [on]
                            Dim e As Color = l1_t(LoopIndex).BackColor
                            If e = caa Then
                                op = op + 1
                            End If
                        Next
                    End If
                    If wc >= 1 Or wc <= 8 Or wc >= 9 Or wc <= 10 Then
                        l1_t(ok + op).BackColor = caa
                    End If
                    ct(2).Enabled = False
                    ct(1).Enabled = True
                    we = we + 1
                    l1_t(44).text = we
                    wc = 0 : wd = 0
                    ' As in esercizio01, the tenth trial hands control over to
                    ' ScreenPreparer.p_inizio.
                    If we = 10 Then ScreenPreparer.p_inizio(3, True)
                End If
            ElseIf sotto_es = 3 Then
                Dim harv As Object = memorizza(, , , , , , , , , , , True)
                If harv = "inizio" Then Finish()
            End If
        ElseIf CurrentExercise = 2 Then
            If sotto_es = 1 Then
                Dim harv As Object = memorizza(, , , , , , , , , , , True)
                If harv = "inizio" Then
                    For LoopIndex = 1 To 20
                        pt(LoopIndex).Visible = False
                    Next
                    Dim b = "Rispondi alle domande dei cartellini ricordando che la probabilità si esprime con un numero frazionario; es: 3 decimi o 3 su 10 che è la stessa cosa." : Dim c = spieg_scrivi_tab_mezzo_t_6
                    p_cons8(b, 110, 12, 12, 9, True, c, 2)
                    Dim tq = 0 : Dim tq2 = 0
                    For LoopIndex = 1 To 20
                        If CType(l1_t(LoopIndex).BackColor, Color) = Color.Red Then
                            tq = tq + 1
                        End If
                    Next
                    For LoopIndex = 21 To 40
                        If CType(l1_t(LoopIndex).BackColor, Color) = Color.Magenta Then
                            tq2 = tq2 + 1
                        End If
                    Next
                    Dim d = "Quante volte è uscito il re?      "
                    Dim e = "Quante volte è uscito il buffone?  "
                    Dim f = "Girando una carta è più probabile che esca il re o il buffone?  Il "
                    ' The expected answers stay the same as in esercizio01, because the statements
                    ' differ only in the six-and-four figures.
                    Dim g = "Le probabilità che esca il re sono 6 su 10. Vero o falso?  "
                    Dim h = "Le probabilità che esca il re sono 6. Vero o falso?  "
                    Dim i = "Le probabilità che esca il buffone sono 4 su 10. Vero o falso?  "
                    Dim j = "Le probabilità che esca il re sono 6 decimi. Vero o falso?  "
                    Dim k = "Le probabilità che esca il buffone sono 4 decimi. Vero o falso?  "

                    p_t_7({30}, {550}, calc_posx(5, 68, 8, 1), calc_posy(130, 38, 8, 1), New Object() {d, e, f, g, h, i, j, k}, 12, {Color.Yellow})
                    att_scrivi_tab_ucase_t_3(New String() {tq, tq2, "re", "Vero", "Falso", "Vero", "Vero", "Vero"}, {1, 2, 3, 4, 5, 6, 7, 8}, TableData, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' esercizio03 to esercizio12 have empty bodies; prep_int sets eserc(3) to eserc(12) to 0 and
    ''' ult_eserc to 2.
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
    ''' With ResultPanel hidden, p_schermo is called. When ResultPanel is shown, n_intervento is
    ''' reset and scarica_tutto runs before ritorno re-enters the current variant.
    ''' </summary>
    Sub inizio()
        If MainForm.ResultPanel.Visible = False Then
            p_schermo()
        ElseIf MainForm.ResultPanel.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub
    Sub prep_int()
        ' eserc(1) and eserc(2) are set to 2, matching the two CurrentExercise branches in
        ' esercizio01 and esercizio02; all other entries are 0.
        eserc(1) = 2
        eserc(2) = 2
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
        ' With ult_eserc = 2 and esercx = 1, ritorno shows 2 - 1 = 1 in conta_es. Every step
        ' counter starts at 1 before prep_intervento runs.
        ult_eserc = 2
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0
        prep_intervento()
    End Sub
    Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' conta_es shows how many variants follow the current one: esercx 1 gives 1, and esercx 2
        ' gives 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Routes on esercx alone; CurrentExercise and sotto_es are tested inside the chosen
        ' routine.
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
