Partial Module attiva_disegno

    'variabili a livello di modulo (nel modulo, non dentro sub o function)
    Private CachedValue, CenterX, CenterY, Radius2, SectorCount, TargetCount, Tolerance2, ScrollOffset, DrawnCount, SectorStates      'valore memorizzato; x centri cerchi; y centri cerchi; raggio cerchi; n settori; n settori da colorare; tolleranza accettata; parametro di scrolling automatico; contatore dei settori via via colorati; vettore segnaposti dei settori

    ''' <summary>
    ''' Runs as a state machine on sotto_es: 1 sets up, 2 waits for a press or for ok, 3 follows
    ''' a drag, 4 waits for inizio. cy must have at least as many elements as cx, because both
    ''' are read with the same circle index.
    ''' </summary>
    Public Function att_cerchi_sett(ByVal cx, ByVal cy, ByVal ragg, ByVal n_sett, ByVal n_sett_color, ByVal dx, ByVal scroll)
        Select Case sotto_es 'sulla variabile "sotto_es" si esegue una selezione per stabilire quale parte di codice va eseguita

            Case 1 'prima chiamata della funzione

                CenterX = cx 'valore pari al parametro "cx"
                CenterY = cy 'valore pari al parametro "cy"
                Radius2 = ragg 'valore pari al parametro "ragg"
                SectorCount = n_sett 'valore pari al parametro "n_sett"
                TargetCount = n_sett_color 'valore pari al parametro "n_sett_color"
                Tolerance2 = dx 'valore pari al parametro "dx"
                ScrollOffset = scroll 'valore pari al parametro "scroll"
                ' Slot psc + SectorCount * pcx holds sector psc of circle pcx. With 3 circles
                ' and 4 sectors the upper bound is 12, giving 13 slots, and indexes 0 to 11
                ' are used; for example circle 1, sector 2 is slot 6.
                ReDim SectorStates(SectorCount * (UBound(CenterX) + 1)) 'ridimensionamento del vettore dei segnaposti in base al numero di cerchi e di settori

                ' Every slot starts uncoloured, so nothing is carried over from an earlier
                ' screen.
                For LoopIndex = 0 To UBound(SectorStates) 'ciclo "for" su tutti i segnaposti

                    SectorStates(LoopIndex) = "no" 'i settori non sono ancora colorati

                Next 'fine del ciclo "for" che definisce i valori dei segnaposto

                ' Reset here because the count must match the slots just cleared.
                DrawnCount = 0 'azzeramento del contatore dei settori colorati

                MainForm.SourceControl.Enabled = True 'abilitazione del controllo "p"
                MainForm.ok.Visible = True 'visibilità del pulsante "ok"
                MainForm.ok.Enabled = True 'abilitazione del pulsante "ok"
                ' Focus goes to ok so the pupil can confirm without clicking it.
                MainForm.ok.Focus() 'evidenziazione sul pulsante "ok"
                MainForm.inizio.Text = "" 'svuotamento del testo del comando "inizio"
                ' inizio stays disabled while the sectors can be changed.
                MainForm.inizio.Enabled = False 'disabilitazione del comando "inizio"

                ' Setup runs only once; later calls only handle events.
                sotto_es = 2 'ridefinizione della variabile "sotto_es"

            Case 2 'attesa della pressione del mouse o del pulsante "ok"

                Dim ev_controllo = Game.memorizza(, , , , , , , , , , , True) 'controllo su cui è avvenuto l'evento
                Dim ev_tipo = Game.memorizza(, , , , , , , , , , , , , True) 'tipo dell'evento
                Dim modalita = Game.memorizza(, , , , , , , True) '1 = colorazione, 2 = cancellazione
                Dim mouse_x = Game.memorizza(, , , , , , , , , True) 'x del mouse
                Dim mouse_y = Game.memorizza(, , , , , , , , , , True) 'y del mouse

                If ev_controllo = "p" Then 'se l'evento è avvenuto sul controllo "p", allora..

                    If ev_tipo = "mousedown" Then 'se si tratta della pressione del mouse, allora..

                        Dim n_v_c As Object = UBound(CenterX) + 1 'numero dei cerchi
                        Dim pcx As Object = -1 'indice del cerchio impattato
                        Dim di As Object 'distanza tra il mouse ed il centro del cerchio

                        'è necessario riscontrare quale cerchio è stato impattato dal mouse
                        For LoopIndex = 1 To n_v_c

                            ' Centres and radius are kept unscaled and multiplied by Scale
                            ' only to compare with the mouse position.
                            di = calc_dist_a_b(mouse_x, mouse_y, CenterX(LoopIndex - 1) * Scale, CenterY(LoopIndex - 1) * Scale) 'assegnazione della distanza

                            If di < Radius2 * Scale Then 'se la distanza è minore del raggio ridimensionato, allora..

                                pcx = LoopIndex - 1
                                Exit For

                            End If

                        Next

                        ' After the loop di holds either the hitting circle's distance or the
                        ' last circle's distance, which is not below the radius, so this test
                        ' is true only when some circle was hit.
                        If di < Radius2 * Scale Then 'se un cerchio è stato impattato, allora..

                            Dim pcng As Object 'ampiezza angolare di un settore
                            Dim psc As Object 'indice del settore impattato
                            Dim pcng1, pcng2 As Object 'angolo minimo e massimo del settore

                            If pcx > -1 Then

                                'stabilito il cerchio va stabilito il settore impattato
                                Dim ang As Object = calc_ang_ass2(mouse_x, CenterX(pcx) * Scale, mouse_y, CenterY(pcx) * Scale) 'angolo del mouse rispetto al centro del cerchio
                                ' Every sector has the same width; with 6 sectors each spans
                                ' 60 degrees.
                                pcng = 360 / SectorCount
                                psc = -1
                                For LoopIndex = 1 To SectorCount

                                    pcng1 = pcng * (LoopIndex - 1) 'angolo minimo di settore
                                    pcng2 = pcng * LoopIndex 'angolo massimo di settore

                                    ' A mouse angle exactly on a boundary goes to the lower
                                    ' sector, because the first matching range wins; with 6
                                    ' sectors an angle of 60 belongs to sector 0. An angle
                                    ' outside every range leaves psc at -1, and nothing is
                                    ' drawn.
                                    If ang >= pcng1 Then

                                        If ang <= pcng2 Then

                                            psc = LoopIndex - 1
                                            Exit For

                                        End If

                                    End If

                                Next

                            End If

                            If psc > -1 Then

                                If pcx > -1 Then

                                    If SectorStates(psc + SectorCount * pcx) = "no" Then 'se il settore non è ancora colorato, allora..

                                        If modalita = 1 Then 'colorazione del settore

                                            ' Choose is 1-based, hence psc + 1; the colour
                                            ' depends only on the sector position, so the same
                                            ' sector has the same colour in every circle.
                                            Dim pc_s As Object = Choose(psc + 1, Color.Blue, Color.Lime, Color.Red, Color.Magenta, Color.Yellow, Color.Cyan, Color.Gray, Color.Green, Color.Purple, Color.Orange) 'colore da applicare allo spicchio
                                            Dim c_inverso_au As Object = Color.Black 'colore inverso
                                            pcng1 = pcng * psc 'angolo minimo di settore
                                            pcng2 = pcng * (psc + 1) 'angolo massimo di settore
                                            Dim pcx1 As Object = CenterX(pcx) 'x del centro del cerchio
                                            Dim pcy1 As Object = CenterY(pcx) 'y del centro del cerchio
                                            Dim prx As Object = Radius2 'raggio x
                                            Dim pry As Object = Radius2 'raggio y
                                            Dim pcr As Object = 1
                                            Dim etich_gradi As Object = False
                                            Dim pt As Object = 14 'spessore del tratto

                                            DrawOffsetAngleArc(pcx1, pcy1, prx, pry, pcr, pc_s, c_inverso_au, pcng1, pcng2, etich_gradi, pt) 'disegno dello spicchio colorato

                                            ' The counter and the slot change together, so
                                            ' DrawnCount always equals the number of "si" slots;
                                            ' the "no" check above stops a sector from being
                                            ' counted twice.
                                            DrawnCount = DrawnCount + 1 'incremento del contatore dei settori colorati
                                            SectorStates(psc + SectorCount * pcx) = "si" 'il settore risulta colorato

                                        End If

                                    End If

                                End If

                            End If

                            ' A sector coloured just above is now "si", but it is not erased
                            ' in the same click, because erasing needs modalita = 2.
                            If SectorStates(psc + SectorCount * pcx) = "si" Then 'se il settore è già colorato, allora..

                                If psc > -1 Then

                                    If pcx > -1 Then

                                        If modalita = 2 Then 'cancellazione del settore

                                            Dim pc_s As Object = Color.White 'colore di cancellazione
                                            Dim c_inverso_au As Object = Color.Black 'colore inverso
                                            pcng1 = pcng * psc 'angolo minimo di settore
                                            pcng2 = pcng * (psc + 1) 'angolo massimo di settore
                                            Dim pcx1 As Object = CenterX(pcx) 'x del centro del cerchio
                                            Dim pcy1 As Object = CenterY(pcx) 'y del centro del cerchio
                                            Dim prx As Object = Radius2 'raggio x
                                            Dim pry As Object = Radius2 'raggio y
                                            Dim pcr As Object = 1
                                            Dim etich_gradi As Object = False
                                            Dim pt As Object = 14 'spessore del tratto

                                            DrawOffsetAngleArc(pcx1, pcy1, prx, pry, pcr, pc_s, c_inverso_au, pcng1, pcng2, etich_gradi, pt) 'disegno dello spicchio in bianco

                                            ' Decrements only for a sector that was "si", so
                                            ' DrawnCount cannot go below zero.
                                            DrawnCount = DrawnCount - 1 'decremento del contatore dei settori colorati
                                            SectorStates(psc + SectorCount * pcx) = "no" 'il settore non è più colorato

                                        End If

                                    End If

                                End If

                            End If

                            ' Set only when a circle was hit, so a press outside the circles
                            ' never starts a drag.
                            sotto_es = 3 'passaggio alla gestione del trascinamento

                        End If

                    End If

                End If

                If ev_controllo = "ok" Then 'se è stato premuto il pulsante "ok", allora..

                    Dim r As Object 'esito dell'esercizio

                    ' With TargetCount 5 and Tolerance2 1, any count from 4 to 6 is accepted.
                    ' Outside the tolerance r stays unset, which compares as not True.
                    If Math.Abs(DrawnCount - TargetCount) <= Tolerance2 Then r = True 'se la differenza tra i settori colorati e quelli da colorare rientra nella tolleranza, risposta positiva

                    ' On a wrong answer sotto_es stays 2, so the pupil can keep changing
                    ' sectors and confirm again.
                    If r <> True Then Game.errore() 'risposta non giusta
                    If r = True Then 'risposta giusta

                        Game.esatto()

                        ' Prepares the next screen only after a correct answer.
                        ScreenPreparer.p_inizio(4, ScrollOffset)

                    End If

                End If

            Case 3 'trascinamento del mouse

                Dim ev_controllo = Game.memorizza(, , , , , , , , , , , True) 'controllo su cui è avvenuto l'evento
                Dim ev_tipo = Game.memorizza(, , , , , , , , , , , , , True) 'tipo dell'evento
                Dim modalita = Game.memorizza(, , , , , , , True) '1 = colorazione, 2 = cancellazione
                Dim mouse_x = Game.memorizza(, , , , , , , , , True) 'x del mouse
                Dim mouse_y = Game.memorizza(, , , , , , , , , , True) 'y del mouse

                If ev_controllo = "p" Then

                    If ev_tipo = "mousemove" Then 'se il mouse viene spostato, allora..

                        Dim n_v_c As Object = UBound(CenterX) + 1 'numero dei cerchi
                        Dim pcx As Object = -1 'indice del cerchio impattato
                        Dim di As Object 'distanza tra il mouse ed il centro del cerchio

                        For LoopIndex = 1 To n_v_c

                            di = calc_dist_a_b(mouse_x, mouse_y, CenterX(LoopIndex - 1) * Scale, CenterY(LoopIndex - 1) * Scale) 'assegnazione della distanza

                            If di < Radius2 * Scale Then

                                pcx = LoopIndex - 1
                                Exit For

                            End If

                        Next

                        If di < Radius2 * Scale Then

                            Dim pcng As Object 'ampiezza angolare di un settore
                            Dim psc As Object 'indice del settore impattato
                            Dim pcng1, pcng2 As Object 'angolo minimo e massimo del settore

                            If pcx > -1 Then

                                Dim ang As Object = calc_ang_ass2(mouse_x, CenterX(pcx) * Scale, mouse_y, CenterY(pcx) * Scale) 'angolo del mouse rispetto al centro del cerchio
                                pcng = 360 / SectorCount
                                psc = -1
                                For LoopIndex = 1 To SectorCount

                                    pcng1 = pcng * (LoopIndex - 1)
                                    pcng2 = pcng * LoopIndex

                                    If ang >= pcng1 Then

                                        If ang <= pcng2 Then

                                            psc = LoopIndex - 1
                                            Exit For

                                        End If

                                    End If

                                Next

                            End If

                            ' Same hit test as the press, repeated on every move. Moving back
                            ' over a sector already in the requested state changes nothing, so
                            ' a drag colours or erases each sector once.
                            If SectorStates(psc + SectorCount * pcx) = "no" Then

                                If psc > -1 Then

                                    If pcx > -1 Then

                                        If modalita = 1 Then 'colorazione del settore

                                            Dim pc_s As Object = Choose(psc + 1, Color.Blue, Color.Lime, Color.Red, Color.Magenta, Color.Yellow, Color.Cyan, Color.Gray, Color.Green, Color.Purple, Color.Orange) 'colore a seconda della posizione del settore
                                            Dim c_inverso_au As Object = Color.Black 'colore inverso
                                            pcng1 = pcng * psc 'angolo minimo
                                            pcng2 = pcng * (psc + 1) 'angolo massimo
                                            Dim pcx1 As Object = CenterX(pcx) 'x del centro del cerchio
                                            Dim pcy1 As Object = CenterY(pcx) 'y del centro del cerchio
                                            Dim prx As Object = Radius2 'raggio x
                                            Dim pry As Object = Radius2 'raggio y
                                            Dim pcr As Object = 1
                                            Dim etich_gradi As Object = False
                                            Dim pt As Object = 14 'spessore del tratto

                                            DrawOffsetAngleArc(pcx1, pcy1, prx, pry, pcr, pc_s, c_inverso_au, pcng1, pcng2, etich_gradi, pt) 'disegno dello spicchio colorato

                                            DrawnCount = DrawnCount + 1
                                            SectorStates(psc + SectorCount * pcx) = "si"

                                        End If

                                    End If

                                End If

                            End If

                            ' As with the press, a sector coloured just above is not erased in
                            ' the same move unless modalita is 2.
                            If SectorStates(psc + SectorCount * pcx) = "si" Then

                                If psc > -1 Then

                                    If pcx > -1 Then

                                        If modalita = 2 Then 'cancellazione del settore

                                            pcng1 = pcng * psc 'angolo minimo
                                            pcng2 = pcng * (psc + 1) 'angolo massimo
                                            Dim pcx1 As Object = CenterX(pcx) 'x del centro del cerchio
                                            Dim pcy1 As Object = CenterY(pcx) 'y del centro del cerchio
                                            Dim prx As Object = Radius2 'raggio x
                                            Dim pry As Object = Radius2 'raggio y
                                            Dim pcr As Object = 1
                                            Dim pc_s As Object = Color.White 'colore di cancellazione
                                            Dim c_inverso_au As Object = Color.Black 'colore inverso
                                            Dim etich_gradi As Object = False
                                            Dim pt As Object = 14 'spessore del tratto

                                            DrawOffsetAngleArc(pcx1, pcy1, prx, pry, pcr, pc_s, c_inverso_au, pcng1, pcng2, etich_gradi, pt) 'disegno dello spicchio in bianco

                                            DrawnCount = DrawnCount - 1
                                            SectorStates(psc + SectorCount * pcx) = "no"

                                        End If

                                    End If

                                End If

                            End If

                        End If

                    End If

                End If

                If ev_controllo = "p" Then

                    ' Checked after the move handling, so a release ends the drag and the next
                    ' press starts a new one.
                    If ev_tipo = "mouseup" Then sotto_es = 2 'al rilascio del mouse si torna all'attesa della pressione

                End If

            Case 4 'parte chiamata alla fine del processo

                Dim ev_controllo = Game.memorizza(, , , , , , , , , , , True) 'controllo su cui è avvenuto l'evento

                ' In this state every other event is ignored.
                If ev_controllo = "inizio" Then Game.Finish() 'se il click è su "inizio", allora esegui la procedura di fine

        End Select 'fine della Select-Case

    End Function

End Module
