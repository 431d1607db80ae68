Module attiva_scrivi

    'variabili a livello di modulo: le caselle da riempire in ordine, per ognuna le risposte accettate,
    'il testo stampato prima della risposta e la coda dopo; la casella corrente e quanto vi è già scritto
    Private caselle_s(), risposte_s(), prefissi(), code() As Object
    Private n_corrente As Integer
    Private scritto As String
    Private maiuscole, spazi As Boolean

    ''' <summary>
    ''' Each answer typed after the text already in its box, key by key: the next expected
    ''' character is written, any other is an error; Invio passes to the next box.
    ''' </summary>
    Public Sub att_scrivi_tab_t_3(Optional risposte = Nothing, Optional indici = Nothing, Optional caselle = Nothing, Optional azzera = Nothing)
        scrivi_tab(risposte, indici, caselle, Nothing, Nothing, False)
    End Sub

    ''' <summary>
    ''' As att_scrivi_tab_t_3, capitals and small letters alike.
    ''' </summary>
    Public Sub att_scrivi_tab_ucase_t_3(Optional risposte = Nothing, Optional indici = Nothing, Optional caselle = Nothing, Optional azzera = Nothing)
        scrivi_tab(risposte, indici, caselle, Nothing, Nothing, True)
    End Sub

    ''' <summary>
    ''' The answer takes the place of the lungh(i) characters (the dots) just before the last
    ''' Len(nometext(i)) characters of the box, which stay after it.
    ''' </summary>
    Public Sub att_scrivi_tab_mezzo_t_6(Optional risposta = Nothing, Optional riga = Nothing, Optional caselle = Nothing, Optional nometext = Nothing, Optional lungh = Nothing, Optional azzera_tutto = Nothing)
        scrivi_tab(risposta, riga, caselle, nometext, lungh, False)
    End Sub

    ''' <summary>
    ''' One answer in TableData(n_casella), in place of the n_punti dots before coda.
    ''' </summary>
    Public Sub att_scrivi_etich_mezzo_t_5(Optional risposta = Nothing, Optional n_casella = Nothing, Optional coda = Nothing, Optional n_punti = Nothing, Optional azzera = Nothing)
        att_scrivi_tab_mezzo_t_6({risposta}, {n_casella}, TableData, {coda}, {n_punti}, azzera)
    End Sub

    ''' <summary>
    ''' The white card t2_t(n_cartellino) takes any one of the accepted answers.
    ''' </summary>
    Public Sub att_scrivi_etich_mult_t2_3(Optional accettate = Nothing, Optional n_cartellino = Nothing, Optional azzera = Nothing)
        scrivi_etich(accettate, n_cartellino, False)
    End Sub

    ''' <summary>
    ''' As att_scrivi_etich_mult_t2_3; spaces may be typed anywhere and count for nothing.
    ''' </summary>
    Public Sub att_scrivi_etich_mult_spazio_t2_3(Optional accettate = Nothing, Optional n_cartellino = Nothing, Optional azzera = Nothing)
        scrivi_etich(accettate, n_cartellino, True)
    End Sub

    Public Sub att_scrivi_etich_mult_t2_2(Optional accettate = Nothing, Optional n_cartellino = Nothing)
        scrivi_etich(accettate, n_cartellino, False)
    End Sub

    ''' <summary>
    ''' As att_scrivi_tab_t_3 on the t4_t boxes.
    ''' </summary>
    Public Sub att_scrivi_tab_t4_3(Optional risposte = Nothing, Optional indici = Nothing, Optional azzera = Nothing)
        att_scrivi_tab_t_3(risposte, indici, t4_t, azzera)
    End Sub

    Private Sub scrivi_tab(risposte, indici, caselle, nometext, lungh, ucase)
        If sotto_es <> 1 Then
            controlla()
            Return
        End If
        'le risposte possono essere meno degli indici: contano le risposte
        Dim n = UBound(risposte)
        ReDim caselle_s(n), risposte_s(n), prefissi(n), code(n)
        For i = 0 To n
            Dim testo As String = caselle(indici(i)).Text
            Dim l_coda = 0, l_punti = 0
            If nometext IsNot Nothing Then
                l_coda = Math.Min(Len(CStr(nometext(i))), Len(testo))
                l_punti = Math.Min(CInt(lungh(i)), Len(testo) - l_coda)
            End If
            caselle_s(i) = caselle(indici(i))
            risposte_s(i) = New String() {CStr(risposte(i))}
            code(i) = Right(testo, l_coda)
            prefissi(i) = Left(testo, Len(testo) - l_coda - l_punti)
        Next
        avvia(ucase, False)
    End Sub

    Private Sub scrivi_etich(accettate, n_cartellino, con_spazi)
        If sotto_es <> 1 Then
            controlla()
            Return
        End If
        Dim a(UBound(accettate)) As String
        For i = 0 To UBound(a)
            a(i) = CStr(accettate(i))
        Next
        caselle_s = {t2_t(n_cartellino)}
        risposte_s = {a}
        prefissi = {t2_t(n_cartellino).Text}
        code = {""}
        avvia(False, con_spazi)
    End Sub

    Private Sub avvia(ucase, con_spazi)
        maiuscole = ucase
        spazi = con_spazi
        n_corrente = 0
        scritto = ""
        MainForm.inizio.Text = ""
        MainForm.inizio.Enabled = False
        'un AcceptButton rimasto da un'altra schermata prenderebbe l'Invio destinato alle caselle
        MainForm.AcceptButton = Nothing
        sotto_es = 2
        fuoco()
    End Sub

    Private Sub fuoco()
        Dim c As TextBox = caselle_s(n_corrente)
        c.Enabled = True
        c.Focus()
        c.SelectionStart = Len(c.Text) - Len(code(n_corrente))
    End Sub

    Private Sub controlla()
        Dim controllo = memorizza(, , , , , , , , , , , True)
        Dim evento = memorizza(, , , , , , , , , , , , , True)
        If sotto_es = 3 Then
            If controllo = "inizio" Then Game.Finish()
            Return
        End If
        If sotto_es <> 2 Then Return
        Select Case controllo
            Case "tt", "t2", "t4", "t6", "t7", "t8"
                If evento = "keypress" Then
                    tasto(ChrW(memorizza(, , , , , , , , , , , , , , , , , True)))
                ElseIf evento = "mouseup" Then
                    fuoco()
                End If
        End Select
    End Sub

    Private Sub tasto(c As String)
        If c = vbCr Then
            If Array.IndexOf(risposte_s(n_corrente), pulito(scritto)) < 0 Then
                Game.errore()
                Return
            End If
            n_corrente += 1
            scritto = ""
            If n_corrente > UBound(caselle_s) Then
                Game.esatto()
                ScreenPreparer.p_inizio(3, True)
            Else
                fuoco()
            End If
            Return
        End If
        'backspace e gli altri tasti di controllo non contano
        If AscW(c) < 32 Then Return
        If spazi And c = " " Then
            scritto &= c
        Else
            Dim atteso = prossimo(c)
            If atteso = "" Then
                Game.errore()
                Return
            End If
            scritto &= atteso
        End If
        Dim casella As TextBox = caselle_s(n_corrente)
        casella.Text = prefissi(n_corrente) & scritto & code(n_corrente)
        casella.SelectionStart = Len(casella.Text) - Len(code(n_corrente))
    End Sub

    ''' <summary>
    ''' The character that follows what is written in some accepted answer and that the key c
    ''' stands for, or "" when there is none.
    ''' </summary>
    Private Function prossimo(c As String) As String
        Dim fatto = pulito(scritto)
        For Each r As String In risposte_s(n_corrente)
            If Len(r) > Len(fatto) AndAlso Left(r, Len(fatto)) = fatto Then
                Dim atteso = Mid(r, Len(fatto) + 1, 1)
                If stesso_tasto(c, atteso) Then Return atteso
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' A key stands for its own character, for the same letter with an accent (i for ì on
    ''' keyboards without it); a point stands for the decimal comma and e for €. In the ucase
    ''' checker either case will do.
    ''' </summary>
    Private Function stesso_tasto(c As String, atteso As String) As Boolean
        If maiuscole Then
            c = UCase(c)
            atteso = UCase(atteso)
        End If
        If c = atteso Then Return True
        If atteso = "," Then Return c = "."
        If atteso = "€" Then Return UCase(c) = "E"
        Return c = Left(atteso.Normalize(System.Text.NormalizationForm.FormD), 1)
    End Function

    Private Function pulito(s As String) As String
        If spazi Then Return Replace(s, " ", "")
        Return s
    End Function
End Module
