''' <summary>
''' Runs an access-code screen: it shows a passage cut from spieg.rtf, two captions, a label with
''' n_identificativo_vero, one text box and an ok button, then checks what is typed. The check takes
''' the last two characters of lt(3), maps them through the fixed table in trova_codice, and
''' compares the result with the last two characters typed. A match saves the code to codice.dll,
''' shows the success passage and moves to phase 2; a mismatch shows the error passage. prep_int
''' must run first, because it sets esercx and sotto_es to 1, which ritorno and esercizio01 depend
''' on. Later input reaches esercizio01 through inizio or ritorno_int, then ritorno.
''' </summary>
Module int_codice
    ''' <summary>
    ''' Handles one input event for the first exercise. It reads the current input through
    ''' Game.memorizza, then acts on the phase held in variabili_public.sotto_es. Each exit to
    ''' another step sets n_intervento first and then calls Game.scarica_tutto and entrata.comincia,
    ''' so the target is known before the screen is unloaded.
    ''' </summary>
    Private Sub esercizio01()
        Dim t3, t1, t2, t4, t5 As Object
        ' Each memorizza call sets a different optional argument to True. All other arguments are
        ' left out, so the position of the True is the only thing that tells the calls apart.
        t3 = Game.memorizza(, , , , , , , , , , , True, , , , , , , )
        'sono le stringhe assegnate ai tasti
        t1 = Game.memorizza(, , , , , , , , True, , , , , , , , , , )
        'sono le corrette/errate associate ai risultati (-1,0,+1), senza distinguere gli item
        t2 = Game.memorizza(, , , , , , , True, , , , , , , , , , , )
        'sono i numeri associati agli item (0 -> item non fissato, il valore va cercato fra i controlli
        '                                           se esistono, oppure va calcolato automaticamente
        '                                                  positivo -> risultato da controllare
        '                                                  negativo -> risultato da determinare.)
        t4 = Game.memorizza(, , , , , , , , , , , , , True, , , , , )
        'numero della lista da dove prelevare i controlli
        t5 = Game.memorizza(, , , , , , , , , , , , , , , True, , , )
        'indica se il tempo è scaduto 
        If t3 = "c" And t1 = 1 Then
            ' This check sits outside the Select Case, so the "c" key with result 1 leaves the
            ' screen in any phase, including phase 2.
            variabili_public.n_intervento = -1 'va all'ultimo intervento prima
            Game.scarica_tutto()
            entrata.comincia()
        End If
        ' Phase 1 waits for a correct code; phase 2 is set only after a match. In phase 2 an ok
        ' press is no longer checked, and only "c" with result 2 does anything.
        Select Case variabili_public.sotto_es
            Case 1
                If t3 = "c" And t1 = 2 Then
                    ' The same "c" with 2 input leads to different targets by phase: -6 here, 0 in
                    ' phase 2.
                    variabili_public.n_intervento = -6
                    Game.scarica_tutto()
                    entrata.comincia()
                End If
                If t3 = "ok" Then
                    'controllo il risultato
                    Dim cod_dig As Integer
                    Dim cod_dig_esatto As Integer
                    Dim cod_crif As Object
                    ' The reference is taken as text and passed as Object, so trova_codice
                    ' compares it with its numeric cases by late binding. For example, "A12" gives
                    ' "12", which matches Case 12 and returns 81.
                    cod_crif = Right(variabili_public.lt(3).text, 2)
                    ' trova_codice returns Nothing for anything outside 10 to 99, and assigning
                    ' Nothing to this Integer gives 0.
                    cod_dig_esatto = trova_codice(cod_crif)
                    ' Only the last two characters of the typed text count, converted implicitly
                    ' to Integer. For example, "12345" compares as 45. Empty or non-numeric text
                    ' gives -1, which matches no code.
                    cod_dig = IIf(IsNumeric(Right(variabili_public.t1_t(1).Text, 2)), Right(variabili_public.t1_t(1).Text, 2), -1)
                    If cod_dig_esatto = cod_dig Then
                        ' Binary mode opens the file, creating it if needed, at its first byte.
                        ' FilePut of an Integer writes 4 bytes there and leaves any later bytes in
                        ' place.
                        FileOpen(1, "codice.dll", OpenMode.Binary)
                        FilePut(1, cod_dig_esatto)
                        FileClose(1)
                        ' The passage shown is the text after the end of the start marker and
                        ' before the start of the end marker in spieg.rtf. Both markers must be
                        ' present, with the start marker first, for the selection length to be
                        ' positive.
                        MainForm.rtbm.LoadFile("spieg.rtf")
                        Dim tt1, tt2, tt0 As Object
                        tt0 = "s_cod_esatto"
                        tt2 = "f.i.n.e.1.c"
                        ' Find returns the index where the marker begins, so adding its length
                        ' skips the marker itself. tt0 is then reused to hold the end position.
                        tt1 = MainForm.rtbm.Find(tt0) + Len(tt0)
                        tt0 = MainForm.rtbm.Find(tt2)
                        MainForm.rtbm.SelectionStart = tt1
                        MainForm.rtbm.SelectionLength = tt0 - tt1
                        MainForm.rtb.Rtf = MainForm.rtbm.SelectedRtf
                        MainForm.rtb.SelectionLength = 0
                        MainForm.rtb.Visible = True
                        MainForm.rtb.Enabled = True
                        ' Disabling the box and relabelling the button as "Avanti" freezes the
                        ' accepted code. Setting sotto_es to 2 stops later ok presses from
                        ' checking it again.
                        variabili_public.t1_t(1).enabled = False
                        variabili_public.ct(2).text = "Avanti"
                        variabili_public.sotto_es = 2 'si deve aspettare l'indicazione del prossimo intervento
                    End If
                    ' cod_dig and cod_dig_esatto do not change between the two Ifs, so exactly one
                    ' branch runs. On a mismatch, sotto_es stays 1 and the box stays enabled, so
                    ' the user can type again.
                    If cod_dig <> cod_dig_esatto Then
                        MainForm.rtbm.LoadFile("spieg.rtf")
                        Dim tt1, tt2, tt0 As Object
                        tt0 = "s_cod_sbagliato"
                        tt2 = "f.i.n.e.2"
                        tt1 = MainForm.rtbm.Find(tt0) + Len(tt0)
                        tt0 = MainForm.rtbm.Find(tt2)
                        MainForm.rtbm.SelectionStart = tt1
                        MainForm.rtbm.SelectionLength = tt0 - tt1
                        MainForm.rtb.Rtf = MainForm.rtbm.SelectedRtf
                        MainForm.rtb.SelectionLength = 0
                        MainForm.rtb.Visible = True
                        MainForm.rtb.Enabled = True
                    End If
                End If
            Case 2
                If t3 = "c" And t1 = 2 Then
                    ' Phase 2 exits to n_intervento 0, unlike the -6 used for the same input in
                    ' phase 1.
                    variabili_public.n_intervento = 0
                    Game.scarica_tutto()
                    entrata.comincia()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Fixed lookup from a two-digit value between 10 and 99 to another two-digit value. No case
    ''' sets the result for other input, so the function returns Nothing. Matching works for both
    ''' numbers and numeric strings, because Select Case on an Object compares them by late binding.
    ''' </summary>
    Public Function trova_codice(ultime_cifre) As Object
        Select Case ultime_cifre
            Case 10
                trova_codice = 28
            Case 11
                trova_codice = 47
            Case 12
                trova_codice = 81
            Case 13
                trova_codice = 92
            Case 14
                trova_codice = 86
            Case 15
                trova_codice = 38
            Case 16
                trova_codice = 71
            Case 17
                trova_codice = 64
            Case 18
                trova_codice = 77
            Case 19
                trova_codice = 55
            Case 20
                trova_codice = 18
            Case 21
                trova_codice = 32
            Case 22
                trova_codice = 40
            Case 23
                trova_codice = 13
            Case 24
                trova_codice = 54
            Case 25
                trova_codice = 51
            Case 26
                trova_codice = 96
            Case 27
                trova_codice = 78
            Case 28
                trova_codice = 66
            Case 29
                trova_codice = 58
            Case 30
                trova_codice = 25
            Case 31
                trova_codice = 56
            Case 32
                trova_codice = 70
            Case 33
                trova_codice = 29
            Case 34
                trova_codice = 41
            Case 35
                trova_codice = 35
            Case 36
                trova_codice = 57
            Case 37
                trova_codice = 53
            Case 38
                trova_codice = 52
            Case 39
                trova_codice = 44
            Case 40
                trova_codice = 88
            Case 41
                trova_codice = 83
            Case 42
                trova_codice = 73
            Case 43
                trova_codice = 75
            Case 44
                trova_codice = 67
            Case 45
                trova_codice = 59
            Case 46
                trova_codice = 14
            Case 47
                trova_codice = 50
            Case 48
                trova_codice = 45
            Case 49
                trova_codice = 48
            Case 50
                trova_codice = 60
            Case 51
                trova_codice = 82
            Case 52
                trova_codice = 68
            Case 53
                trova_codice = 61
            Case 54
                trova_codice = 79
            Case 55
                trova_codice = 99
            Case 56
                trova_codice = 84
            Case 57
                trova_codice = 11
            Case 58
                trova_codice = 94
            Case 59
                trova_codice = 90
            Case 60
                trova_codice = 43
            Case 61
                trova_codice = 21
            Case 62
                trova_codice = 49
            Case 63
                trova_codice = 46
            Case 64
                trova_codice = 37
            Case 65
                trova_codice = 42
            Case 66
                trova_codice = 36
            Case 67
                trova_codice = 97
            Case 68
                trova_codice = 62
            Case 69
                trova_codice = 65
            Case 70
                trova_codice = 23
            Case 71
                trova_codice = 39
            Case 72
                trova_codice = 10
            Case 73
                trova_codice = 12
            Case 74
                trova_codice = 95
            Case 75
                trova_codice = 15
            Case 76
                trova_codice = 30
            Case 77
                trova_codice = 76
            Case 78
                trova_codice = 63
            Case 79
                trova_codice = 69
            Case 80
                trova_codice = 72
            Case 81
                trova_codice = 34
            Case 82
                trova_codice = 33
            Case 83
                trova_codice = 31
            Case 84
                trova_codice = 74
            Case 85
                trova_codice = 80
            Case 86
                trova_codice = 85
            Case 87
                trova_codice = 87
            Case 88
                trova_codice = 89
            Case 89
                trova_codice = 91
            Case 90
                trova_codice = 93
            Case 91
                trova_codice = 98
            Case 92
                trova_codice = 16
            Case 93
                trova_codice = 20
            Case 94
                trova_codice = 27
            Case 95
                trova_codice = 22
            Case 96
                trova_codice = 17
            Case 97
                trova_codice = 19
            Case 98
                trova_codice = 24
            Case 99
                trova_codice = 26
        End Select
    End Function
    Private Sub esercizio02()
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
    ''' <summary>
    ''' When the result panel is hidden, ScreenPreparer.p_schermo is called. When it is shown,
    ''' n_intervento is reset to 0, everything is unloaded, and the current exercise is run again
    ''' through ritorno.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.ResultPanel.Visible
            Case False
                ScreenPreparer.p_schermo()
            Case True
                variabili_public.n_intervento = 0
                Game.scarica_tutto()
                ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' Sets the per-slot values in eserc and points esercx, CurrentExercise and both phase counters
    ''' at 1, then builds the screen. Because esercx is 1, ritorno sends later input to esercizio01,
    ''' and because sotto_es is 1, the first ok press is checked.
    ''' </summary>
    Public Sub prep_int() 'preparazione di questo intervento
        variabili_public.eserc(1) = 3
        variabili_public.eserc(2) = 1
        variabili_public.eserc(3) = 8
        variabili_public.eserc(4) = 8
        variabili_public.eserc(5) = 8
        variabili_public.eserc(6) = 1
        variabili_public.eserc(7) = 1
        variabili_public.eserc(8) = 0
        variabili_public.eserc(9) = 0
        variabili_public.eserc(10) = 4
        variabili_public.eserc(11) = 0
        variabili_public.eserc(12) = 0
        ' With ult_eserc and esercx both 1, ritorno shows 0 in conta_es.
        variabili_public.ult_eserc = 1
        variabili_public.esercx = 1
        variabili_public.CurrentExercise = 1 'mette da 1 a eserc(esercx) 
        'indica a quale esercizio siamo
        variabili_public.sotto_es = 1
        variabili_public.sotto_sotto_es = 1 'problema 0
        variabili_public.NumberCount = 0
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Horizontal sizes are multiplied by Scale, while heights and vertical positions are
    ''' multiplied by FontScale, so the layout follows both factors.
    ''' </summary>
    Private Sub prep_intervento() 'preparazione dell'intervento
        MainForm.Show()
        MainForm.WindowState = FormWindowState.Maximized
        'dimensione textbox
        MainForm.rtb.Width = 700 * variabili_public.Scale
        MainForm.rtb.Height = 330 * variabili_public.FontScale
        MainForm.rtb.Top = 40 * variabili_public.FontScale
        MainForm.rtb.Left = 43 * variabili_public.Scale
        MainForm.rtb.BackColor = Color.Yellow
        ' The intro passage is cut the same way as the result passages in esercizio01, but between
        ' s_r_codice and f.i.n.e.1.b.
        MainForm.rtbm.LoadFile("spieg.rtf")
        Dim tt1, tt2, tt0 As Object
        tt0 = "s_r_codice"
        tt2 = "f.i.n.e.1.b"
        tt1 = MainForm.rtbm.Find(tt0) + Len(tt0)
        tt0 = MainForm.rtbm.Find(tt2)
        MainForm.rtbm.SelectionStart = tt1
        MainForm.rtbm.SelectionLength = tt0 - tt1
        MainForm.rtb.Rtf = MainForm.rtbm.SelectedRtf
        MainForm.rtb.SelectionLength = 0
        MainForm.rtb.Visible = True
        MainForm.rtb.Enabled = True
        ' The x arrays are reassigned before each prep call, so each call sees only the values set
        ' just above it.
        Dim x0, x1, x2, x3, x4, x5, x6, x7, x8, x9, x10 As Object
        x0 = {New Font("arial", 12 * variabili_public.FontScale, FontStyle.Bold)}
        x1 = {70, 100}
        x2 = {30, 30}
        x3 = {729, 620}
        x4 = {569, 569}
        x5 = {Color.LightGray}
        x6 = {"Chiudi", "Istruzioni"}
        prep_cb.p_c(x2, x1, x6, x3, x4, x5, x0)
        x2 = {25, 25, 40}
        x1 = {200, 200, 200}
        x3 = {200, 450, 200}
        x4 = {400, 400, 425}
        ' The third label shows n_identificativo_vero in a 24-point font, larger than the two
        ' 12-point captions.
        x6 = {"Identificativo", "Codice di accesso", variabili_public.n_identificativo_vero}
        x0 = {New Font("arial", 12 * variabili_public.FontScale, FontStyle.Bold), New Font("arial", 12 * variabili_public.FontScale, FontStyle.Bold), New Font("arial", 24 * variabili_public.FontScale, FontStyle.Bold)}
        x9 = {2}
        x10 = {1}
        x8 = {Color.LightCyan, Color.LightCyan, Color.Orange}
        x7 = {Color.Black}
        prep_la.p_l_trasp(x2, x1, x6, x3, x4, x0, x9, x10, x8, x7)
        x7 = {Color.Black}
        x0 = {New Font("arial", 24 * variabili_public.FontScale, FontStyle.Bold)}
        x1 = {200}
        x2 = {40}
        x3 = {450}
        x4 = {425}
        x8 = {Color.White}
        x6 = {""}
        prep_tx.p_t1_10(x2, x1, x6, x3, x4, x8, x7, x0)
        ' This is the text box whose last two characters esercizio01 reads as the typed code, so
        ' focus lands there for typing.
        variabili_public.t1_t(1).Focus()
        MainForm.ok.Height = 40 * variabili_public.FontScale
        MainForm.ok.Width = 40 * variabili_public.Scale
        MainForm.ok.Left = 0 * variabili_public.Scale
        MainForm.ok.Top = 660 * variabili_public.FontScale
        MainForm.ok.Font = New Font("arial", 12 * variabili_public.FontScale, FontStyle.Bold)
        MainForm.ok.Text = "ok"
        MainForm.ok.Enabled = True
        MainForm.ok.Visible = True
        ' Making ok the AcceptButton lets Enter press ok, which leads to the code check while
        ' sotto_es is 1.
        MainForm.AcceptButton = MainForm.ok
        MainForm.ok.BringToFront()
    End Sub
    ''' <summary>
    ''' Public entry point to ritorno, which is private.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' Runs the exercise chosen by esercx. Only esercizio01 has code, so esercx values from 2 to 12
    ''' return with no effect, and any other value matches no case.
    ''' </summary>
    Private Sub ritorno() 'ritorno a questo intervento ( ci si torna senza vedere gli interventi precedenti)
        ' Shows how many exercises remain after the current one, as ult_eserc minus esercx.
        MainForm.conta_es.text = variabili_public.ult_eserc - variabili_public.esercx
        Select Case variabili_public.esercx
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
