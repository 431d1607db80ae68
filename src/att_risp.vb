Module att_risp

    'variabili a livello di modulo: risposta giusta, controlli cliccabili, giuste ancora da trovare,
    'controlli segnati con il loro colore di prima
    Private giuste_r, cliccabili_r, da_trovare
    Private segnati As New Dictionary(Of Control, Color)

    ''' <summary>
    ''' One ct button is the answer: a click on it is right, a click on any other is wrong.
    ''' </summary>
    Public Sub att_risposta_c(Optional giusto = Nothing, Optional azzera = Nothing)
        Select Case sotto_es
            Case 1
                giuste_r = giusto
                prepara()
            Case 2
                If Game.memorizza(, , , , , , , , , , , True) = "c" AndAlso Game.memorizza(, , , , , , , , , , , , , True) = "mousedown" Then
                    If Game.memorizza(, , , , , , , , True) = giuste_r Then
                        Game.esatto()
                        ScreenPreparer.p_inizio(3, True)
                    Else
                        Game.errore()
                    End If
                End If
            Case 3
                If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then Game.Finish()
        End Select
    End Sub

    ''' <summary>
    ''' Several ct buttons are right, in any order: each one found is coloured and disabled, any
    ''' other button is wrong. The second argument is accepted and not used.
    ''' </summary>
    Public Sub att_risposte_c(Optional giusti = Nothing, Optional flag = Nothing)
        If sotto_es = 1 Then
            cliccabili_r = Nothing
            inizia_risposte(giusti)
        Else
            controlla_clic("c", ct)
        End If
    End Sub

    ''' <summary>
    ''' The same for pt pictures: only the pictures listed in cliccabili count.
    ''' </summary>
    Public Sub att_risposte_im(Optional cliccabili = Nothing, Optional giuste = Nothing, Optional flag3 = Nothing, Optional flag4 = Nothing)
        If sotto_es = 1 Then
            cliccabili_r = cliccabili
            inizia_risposte(giuste)
        Else
            controlla_clic("im", pt)
        End If
    End Sub

    ''' <summary>
    ''' The same for the t4_t cells, clicked with the mouse; the cells found turn green.
    ''' </summary>
    Public Sub att_risposte_t4(Optional celle = Nothing, Optional azzera = Nothing)
        If sotto_es = 1 Then
            cliccabili_r = Nothing
            inizia_risposte(celle)
        Else
            controlla_clic("t4", t4_t)
        End If
    End Sub

    Private Sub prepara()
        MainForm.inizio.Text = ""
        MainForm.inizio.Enabled = False
        sotto_es = 2
    End Sub

    Private Sub inizia_risposte(giuste)
        'i segni lasciati da una domanda precedente si tolgono
        For Each c In segnati.Keys
            c.Enabled = True
            If c.BackColor = Color.Lime Then c.BackColor = segnati(c)
        Next
        segnati.Clear()
        da_trovare = New List(Of Integer)
        For Each g In giuste
            If Not da_trovare.Contains(g) Then da_trovare.Add(g)
        Next
        prepara()
    End Sub

    Private Sub controlla_clic(tipo As String, controlli As Array)
        Dim controllo = Game.memorizza(, , , , , , , , , , , True)
        If sotto_es = 3 Then
            If controllo = "inizio" Then Game.Finish()
            Exit Sub
        End If
        Dim evento = Game.memorizza(, , , , , , , , , , , , , True)
        If controllo <> tipo Or evento <> If(tipo = "t4", "mouseup", "mousedown") Then Exit Sub
        Dim n As Integer = Game.memorizza(, , , , , , , , True)
        If cliccabili_r IsNot Nothing AndAlso Array.IndexOf(cliccabili_r, n) < 0 Then Exit Sub
        Dim c As Control = controlli(n)
        If segnati.ContainsKey(c) Then Exit Sub
        If da_trovare.Contains(n) Then
            da_trovare.Remove(n)
            segnati(c) = c.BackColor
            c.BackColor = Color.Lime
            If tipo <> "t4" Then c.Enabled = False
            Game.esatto()
            If da_trovare.Count = 0 Then ScreenPreparer.p_inizio(3, True)
        Else
            Game.errore()
        End If
    End Sub
End Module
