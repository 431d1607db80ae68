Partial Module attiva
    ''' <summary>
    ''' Screens with nothing to answer: the inizio button comes back at once and its press moves on.
    ''' </summary>
    Public Sub att_niente()
        If sotto_es = 1 Then
            Dim scritta = MainForm.inizio.Text
            ScreenPreparer.p_inizio(2, True)
            If scritta <> "" Then MainForm.inizio.Text = scritta
        ElseIf Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
            Game.Finish()
        End If
    End Sub

    'variabili a livello di modulo dei controlli di questo file
    Private soluzione_ass, scelto_ass, colore_scelto_ass
    Private legati_ass() As Boolean
    Private elenchi_ins, mobili_ins, presa_x_ins, presa_y_ins
    Private trascinato_ins As Control
    Private tessere_ric, primo_ric, n_ric, n_verdi_sc, primo_sc, n_meta_sc, ultima_sc, numero_ab, n_aste_ab

    ''' <summary>
    ''' Links the cards of p_ass_vert_l2_12: a click on a card and one on a card of the other
    ''' column make a pair. soluzione(k-1) is the left card of the k-th right card. A right pair
    ''' turns green and its right card moves to its partner's row; a wrong one is an error.
    ''' </summary>
    Public Sub att_ass_l2(Optional soluzione = Nothing)
        Select Case sotto_es
            Case 1
                soluzione_ass = soluzione
                Dim n = UBound(soluzione) + 1
                ReDim legati_ass(2 * n)
                scelto_ass = 0
                MainForm.inizio.Text = ""
                MainForm.inizio.Enabled = False
                sotto_es = 2
            Case 2
                If Game.memorizza(, , , , , , , , , , , True) <> "l2" Or Game.memorizza(, , , , , , , , , , , , , True) <> "mouseup" Then Exit Sub
                Dim n = UBound(soluzione_ass) + 1
                Dim s = Game.memorizza(, , , , , , , , True)
                If s < 1 Or s > 2 * n Then Exit Sub
                If legati_ass(s) Then Exit Sub
                If scelto_ass = 0 Then
                    scegli_ass(s)
                    Exit Sub
                End If
                Dim c = scelto_ass
                SetTwoLabels(c).BackColor = colore_scelto_ass
                scelto_ass = 0
                If (c > n) = (s > n) Then
                    If c <> s Then scegli_ass(s)
                    Exit Sub
                End If
                Dim sx = Math.Min(c, s), dx = Math.Max(c, s)
                If soluzione_ass(dx - n - 1) <> sx Then
                    Game.errore()
                    Exit Sub
                End If
                For LoopIndex = n + 1 To 2 * n
                    If SetTwoLabels(LoopIndex).Top = SetTwoLabels(sx).Top Then
                        SetTwoLabels(LoopIndex).Top = SetTwoLabels(dx).Top
                        Exit For
                    End If
                Next
                SetTwoLabels(dx).Top = SetTwoLabels(sx).Top
                SetTwoLabels(sx).BackColor = Color.LightGreen
                SetTwoLabels(dx).BackColor = Color.LightGreen
                legati_ass(sx) = True
                legati_ass(dx) = True
                Game.esatto()
                If Array.IndexOf(legati_ass, False, 1) < 0 Then ScreenPreparer.p_inizio(3, True)
            Case 3
                If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then Game.Finish()
        End Select
    End Sub

    Private Sub scegli_ass(s)
        scelto_ass = s
        colore_scelto_ass = SetTwoLabels(s).BackColor
        SetTwoLabels(s).BackColor = Color.Cyan
    End Sub

    ''' <summary>
    ''' Covers the rectangle of tiles pt(primo..primo+n-1) laid by p_tab_im: a left click shows the
    ''' tile under the pointer, a right click hides it. ok is right when every tile shows.
    ''' </summary>
    Public Sub att_ricopri_superf_ok(Optional tessere = Nothing, Optional primo = Nothing, Optional n = Nothing, Optional azzera = Nothing)
        Select Case sotto_es
            Case 1
                tessere_ric = tessere : primo_ric = primo : n_ric = n
                arma_ok_att3()
            Case 2
                Dim controllo = Game.memorizza(, , , , , , , , , , , True)
                If controllo = "form" Then
                    'le tessere e il rettangolo sono disabilitati: la pressione arriva al form, e il punto si prende dal puntatore
                    Dim punto = MainForm.PointToClient(Control.MousePosition)
                    Dim bottone = Game.memorizza(, , , , , , , True)
                    For k = primo_ric To primo_ric + n_ric - 1
                        If tessere_ric(k).Bounds.Contains(punto) Then
                            If bottone = 1 Then tessere_ric(k).Visible = True
                            If bottone = 2 Then tessere_ric(k).Visible = False
                        End If
                    Next
                ElseIf controllo = "ok" Then
                    Dim coperta = True
                    For k = primo_ric To primo_ric + n_ric - 1
                        If Not tessere_ric(k).Visible Then coperta = False
                    Next
                    giudica_att3(coperta)
                End If
            Case 3
                If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then Game.Finish()
        End Select
    End Sub

    ''' <summary>
    ''' Two stacked layers of n_tot/2 balls from pt(primo): the pointer entering a ball of the upper
    ''' layer hides it and shows the green one beneath; with the right button held it comes back.
    ''' ok is right when n_verdi balls show green.
    ''' </summary>
    Public Sub att_scambia_im_ok(Optional n_verdi = Nothing, Optional primo = Nothing, Optional n_tot = Nothing, Optional azzera = Nothing)
        Select Case sotto_es
            Case 1
                n_verdi_sc = n_verdi : primo_sc = primo : n_meta_sc = n_tot \ 2 : ultima_sc = 0
                For k = primo To primo + n_meta_sc - 1
                    pt(k).BringToFront()
                Next
                arma_ok_att3()
            Case 2
                Dim controllo = Game.memorizza(, , , , , , , , , , , True)
                Dim evento = Game.memorizza(, , , , , , , , , , , , , True)
                If controllo = "im" And (evento = "mousemove" Or evento = "mousedown") Then
                    Dim s = Game.memorizza(, , , , , , , , True)
                    If s < primo_sc Or s >= primo_sc + 2 * n_meta_sc Then Exit Sub
                    Dim px = pt(s).Left + Game.memorizza(, , , , , , , , , True), py = pt(s).Top + Game.memorizza(, , , , , , , , , , True)
                    Dim vicina = 0, distanza = Double.MaxValue
                    For k = primo_sc To primo_sc + n_meta_sc - 1
                        Dim d = (px - pt(k).Left - pt(k).Width / 2) ^ 2 + (py - pt(k).Top - pt(k).Height / 2) ^ 2
                        If pt(k).Bounds.Contains(px, py) And d < distanza Then vicina = k : distanza = d
                    Next
                    'una pallina cambia quando il puntatore vi entra o quando vi si preme il pulsante
                    If vicina = 0 Or (vicina = ultima_sc And evento = "mousemove") Then Exit Sub
                    ultima_sc = vicina
                    pt(vicina).Visible = Game.memorizza(, , , , , , , True) = 2
                ElseIf controllo = "ok" Then
                    Dim verdi = 0
                    For k = primo_sc To primo_sc + n_meta_sc - 1
                        If Not pt(k).Visible Then verdi += 1
                    Next
                    giudica_att3(verdi = n_verdi_sc)
                End If
            Case 3
                If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then Game.Finish()
        End Select
    End Sub

    ''' <summary>
    ''' The l1_t cards shown are dragged into the two sets of p_2elliss; ok is right when every card
    ''' lies inside a set exactly when the set's list names it.
    ''' </summary>
    Public Sub att_spost_cart_ins1_ins2_ok(Optional ins1 = Nothing, Optional ins2 = Nothing, Optional azzera = Nothing)
        If sotto_es = 1 Then
            spost_cart_inizio({ins1, ins2})
        Else
            spost_cart()
        End If
    End Sub

    ''' <summary>
    ''' The same with the three sets of p_sh.
    ''' </summary>
    Public Sub att_spost_cart_ins1_ins2_ins3_ok(Optional ins1 = Nothing, Optional ins2 = Nothing, Optional ins3 = Nothing, Optional azzera = Nothing)
        If sotto_es = 1 Then
            spost_cart_inizio({ins1, ins2, ins3})
        Else
            spost_cart()
        End If
    End Sub

    Private Sub spost_cart_inizio(elenchi)
        elenchi_ins = elenchi
        mobili_ins = New List(Of Integer)
        For LoopIndex = 1 To UBound(l1_t)
            If l1_t(LoopIndex).Visible Then mobili_ins.Add(LoopIndex)
        Next
        arma_ok_att3()
    End Sub

    Private Sub spost_cart()
        Select Case sotto_es
            Case 2
                If Game.memorizza(, , , , , , , , , , , True) = "ok" Then
                    Dim giusto = True
                    For Each k In mobili_ins
                        For i = 0 To UBound(elenchi_ins)
                            If dentro_insieme(l1_t(k), i + 1) <> (Array.IndexOf(elenchi_ins(i), k) >= 0) Then giusto = False
                        Next
                    Next
                    giudica_att3(giusto)
                Else
                    trascina_att3("l1", l1_t)
                End If
            Case 3
                If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then Game.Finish()
        End Select
    End Sub

    ''' <summary>
    ''' The pictures pt(1..n_imm) shown are dragged into the set of p_elliss; ok is right when the
    ''' pictures inside it are exactly those listed in giuste.
    ''' </summary>
    Public Sub att_spost_im_ins1_ok3(Optional giuste = Nothing, Optional n_imm = Nothing)
        Select Case sotto_es
            Case 1
                elenchi_ins = {giuste}
                mobili_ins = New List(Of Integer)
                For k = 1 To n_imm
                    If pt(k).Visible Then mobili_ins.Add(k)
                Next
                arma_ok_att3()
            Case 2
                If Game.memorizza(, , , , , , , , , , , True) = "ok" Then
                    Dim giusto = True
                    For Each k In mobili_ins
                        If dentro_insieme(pt(k), 1) <> (Array.IndexOf(elenchi_ins(0), k) >= 0) Then giusto = False
                    Next
                    giudica_att3(giusto)
                Else
                    trascina_att3("im", pt)
                End If
            Case 3
                If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then Game.Finish()
        End Select
    End Sub

    ''' <summary>
    ''' Only moves the listed l1_t cards: 2 waits for a press on one, 3 drags it until the release.
    ''' ok sets sotto_es 4 and hands the same event back to the lesson, which judges it.
    ''' </summary>
    Public Sub att_spost_l1(Optional trascinabili = Nothing)
        Select Case sotto_es
            Case 1
                mobili_ins = New List(Of Integer)
                For Each k In trascinabili
                    mobili_ins.Add(k)
                Next
                arma_ok_att3()
            Case 2, 3
                If Game.memorizza(, , , , , , , , , , , True) = "ok" Then
                    trascinato_ins = Nothing
                    sotto_es = 4
                    entrata.ritorno()
                    Exit Sub
                End If
                trascina_att3("l1", l1_t)
                sotto_es = If(trascinato_ins Is Nothing, 2, 3)
        End Select
    End Sub

    ''' <summary>
    ''' An abacus of p_abaco: a left click on a rod or on its beads adds a bead, a right click takes
    ''' the top one away. ok is right when the beads show numero.
    ''' </summary>
    Public Sub att_abaco_mod_ok2(Optional numero = Nothing, Optional n_aste = Nothing, Optional terzo = Nothing, Optional azzera = Nothing)
        Select Case sotto_es
            Case 1
                numero_ab = numero : n_aste_ab = n_aste
                arma_ok_att3()
            Case 2
                Dim controllo = Game.memorizza(, , , , , , , , , , , True)
                If controllo = "im" And Game.memorizza(, , , , , , , , , , , , , True) = "mousedown" Then
                    Dim s = Game.memorizza(, , , , , , , , True)
                    Dim asta
                    If s >= 1 And s <= n_aste_ab * 9 Then
                        asta = (s - 1) \ 9 + 1
                    ElseIf s > n_aste_ab * 9 And s <= n_aste_ab * 10 Then
                        asta = s - n_aste_ab * 9
                    Else
                        Exit Sub
                    End If
                    Dim palline = palline_asta(asta)
                    Dim bottone = Game.memorizza(, , , , , , , True)
                    If bottone = 1 And palline < 9 Then pt((asta - 1) * 9 + palline + 1).Visible = True
                    If bottone = 2 And palline > 0 Then pt((asta - 1) * 9 + palline).Visible = False
                ElseIf controllo = "ok" Then
                    Dim valore As Double = 0
                    For r = 1 To n_aste_ab
                        valore += palline_asta(r) * 10 ^ (n_aste_ab - r)
                    Next
                    giudica_att3(valore = numero_ab)
                End If
            Case 3
                If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then Game.Finish()
        End Select
    End Sub

    Private Function palline_asta(asta) As Integer
        For b = 1 To 9
            If Not pt((asta - 1) * 9 + b).Visible Then Return b - 1
        Next
        Return 9
    End Function

    Private Sub arma_ok_att3()
        trascinato_ins = Nothing
        MainForm.ok.Visible = True
        MainForm.ok.Enabled = True
        MainForm.ok.Focus()
        MainForm.AcceptButton = MainForm.ok
        MainForm.inizio.Text = ""
        MainForm.inizio.Enabled = False
        sotto_es = 2
    End Sub

    Private Sub giudica_att3(giusto As Boolean)
        If giusto Then
            Game.esatto()
            ScreenPreparer.p_inizio(3, True)
        Else
            Game.errore()
        End If
    End Sub

    ''' <summary>
    ''' Press, move and release of the left button on one of the controls listed in mobili_ins:
    ''' the control follows the pointer (x and y are relative to the control itself).
    ''' </summary>
    Private Sub trascina_att3(tipo As String, controlli As Array)
        If Game.memorizza(, , , , , , , , , , , True) <> tipo Then Exit Sub
        Dim s = Game.memorizza(, , , , , , , , True)
        Dim x = Game.memorizza(, , , , , , , , , True), y = Game.memorizza(, , , , , , , , , , True)
        Select Case Game.memorizza(, , , , , , , , , , , , , True)
            Case "mousedown"
                If Game.memorizza(, , , , , , , True) = 1 And mobili_ins.Contains(s) Then
                    trascinato_ins = controlli(s)
                    presa_x_ins = x : presa_y_ins = y
                    trascinato_ins.BringToFront()
                End If
            Case "mousemove"
                If trascinato_ins IsNot Nothing AndAlso controlli(s) Is trascinato_ins AndAlso Game.memorizza(, , , , , , , True) = 1 Then
                    trascinato_ins.Left += x - presa_x_ins
                    trascinato_ins.Top += y - presa_y_ins
                End If
            Case "mouseup"
                trascinato_ins = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' True when the centre of c lies inside the ellipse of set k recorded by p_elliss, p_2elliss
    ''' or p_sh.
    ''' </summary>
    Private Function dentro_insieme(c As Control, k As Integer) As Boolean
        Dim a = insieme_larg(k) / 2, b = insieme_alt(k) / 2
        Dim dx = ((c.Left + c.Width / 2) / Scale - insieme_x(k) - a) / a
        Dim dy = ((c.Top + c.Height / 2) / FontScale - insieme_y(k) - b) / b
        Return dx * dx + dy * dy <= 1
    End Function
End Module
