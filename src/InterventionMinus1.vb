''' <summary>
''' Shows the program's first screen: a title, a rich-text panel and six buttons. A button press
''' becomes the next screen number in n_intervento, and everything is then reloaded through
''' entrata.comincia. prep_int resets the shared exercise state, derives the computer's
''' identification number once and lays out the screen; ritorno_int passes each event to
''' esercizio01. Avanti leads to the menu only when the number stored in codice.dll matches the code
''' looked up from that identification number. prep_stato, prep_chiudi and ritorno_chiudi are also
''' used by the other one-step screens to reset state, add a Chiudi button and come back here.
''' </summary>
Module InterventionMinus1
    Private Sub esercizio01()
        Dim t3, t1 As Object
        t3 = Game.memorizza(, , , , , , , , , , , True, , , , , , , )
        'sono le stringhe assegnate ai tasti
        t1 = Game.memorizza(, , , , , , , , True, , , , , , , , , , )
        'sono i numeri dei tasti premuti
        If t3 <> "c" Then Exit Sub
        ' t1 is the button's position, from 1, in the list laid out by prep_intervento: Chiudi
        ' closes the window, Istruzioni goes to -6, Avanti goes to 0 or -5, Obiettivi goes to -2,
        ' Ripasso goes to -3 and Schede goes to -7.
        Select Case t1
            Case 1
                MainForm.Close()
                Exit Sub
            Case 2
                variabili_public.n_intervento = -6
            Case 3
                'si va al menu solo se codice.dll contiene il codice di questo computer
                If codice_valido() Then
                    variabili_public.n_intervento = 0
                Else
                    variabili_public.n_intervento = -5
                End If
            Case 4
                variabili_public.n_intervento = -2
            Case 5
                variabili_public.n_intervento = -3
            Case 6
                variabili_public.n_intervento = -7
            Case Else
                Exit Sub
        End Select
        Game.scarica_tutto()
        entrata.comincia()
    End Sub
    Private Function codice_valido() As Boolean
        Dim cod_letto As Integer
        Dim cod_dig_esatto As Object
        ' The expected code is looked up from the last two digits of the identification number
        ' alone.
        cod_dig_esatto = int_codice.trova_codice(Right(variabili_public.n_identificativo_vero, 2))
        If Not IO.File.Exists("codice.dll") Then Return False
        Dim nf = FreeFile()
        FileOpen(nf, "codice.dll", OpenMode.Binary, OpenAccess.Read)
        ' FileGet into an Integer reads the first four bytes of the file as one number.
        FileGet(nf, cod_letto)
        FileClose(nf)
        ' A stored 0 is never accepted, even when it equals the expected code.
        Return cod_letto <> 0 And cod_letto = cod_dig_esatto
    End Function
    Private Sub identificativo()
        'numero dell'identificativo ricavato dal nome del computer: uguale a ogni avvio, finisce fra 10 e 99
        Dim somma As Integer
        For Each c In Environment.MachineName
            ' Taking Mod 900000 at each step keeps somma below 900000, so somma * 31 plus a
            ' character code stays inside the Integer range for a name of any length.
            somma = (somma * 31 + AscW(c)) Mod 900000
        Next
        ' The result has six digits, from 100000 to 999999; for example, the name AB gives 65 * 31
        ' + 66 = 2081, which becomes 102081 and ends in 81.
        somma = 100000 + somma
        ' An ending below 10 is raised by 10, so that 100005 becomes 100015.
        If somma Mod 100 < 10 Then somma = somma + 10
        variabili_public.n_identificativo_vero = somma
    End Sub
    Public Sub inizio()
        Game.scarica_tutto()
        prep_int()
    End Sub
    Public Sub prep_int() 'preparazione di questo intervento
        prep_stato()
        ' The number is derived only while it is unset, so coming back to this screen keeps it.
        If IsNothing(variabili_public.n_identificativo_vero) Then identificativo()
        prep_intervento()
    End Sub
    ''' <summary>
    ''' The state of a one-step screen, shared with the screens -2, -3, -6 and -7.
    ''' </summary>
    Friend Sub prep_stato()
        variabili_public.eserc(1) = 1
        For i = 2 To 12
            variabili_public.eserc(i) = 0
        Next
        variabili_public.ult_eserc = 1
        variabili_public.esercx = 1
        variabili_public.CurrentExercise = 1
        variabili_public.sotto_es = 1
        variabili_public.sotto_sotto_es = 1
        variabili_public.NumberCount = 0
        MainForm.Show()
        MainForm.WindowState = FormWindowState.Maximized
    End Sub
    ''' <summary>
    ''' The button Chiudi of the screens -2, -3, -6 and -7, which ritorno_chiudi takes back here.
    ''' </summary>
    Friend Sub prep_chiudi()
        Dim x0, x1, x2, x3, x4, x5, x6 As Object
        x0 = {New Font("arial", 12 * variabili_public.FontScale, FontStyle.Bold)}
        x1 = {80}
        x2 = {30}
        x3 = {710}
        x4 = {550}
        x5 = {Color.LightGray}
        x6 = {"Chiudi"}
        prep_cb.p_c(x2, x1, x6, x3, x4, x5, x0)
    End Sub
    Friend Sub ritorno_chiudi()
        MainForm.conta_es.text = variabili_public.ult_eserc - variabili_public.esercx
        ' Only the single button made by prep_chiudi, number 1 with the stored string "c", goes
        ' back; other events are ignored.
        If Game.memorizza(, , , , , , , , , , , True) = "c" And Game.memorizza(, , , , , , , , True) = 1 Then
            variabili_public.n_intervento = -1 'torna alla prima schermata
            Game.scarica_tutto()
            entrata.comincia()
        End If
    End Sub
    Private Sub prep_intervento() 'preparazione dell'intervento
        Dim x0, x1, x2, x3, x4, x6, x7, x8, x9, x10 As Object
        x2 = {70}
        x1 = {700}
        x3 = {50}
        x4 = {20}
        x6 = {"Esercizi di matematica"}
        x0 = {New Font("arial", 30 * variabili_public.FontScale, FontStyle.Bold)}
        x9 = {2}
        x10 = {0}
        x8 = {Color.White}
        x7 = {Color.DarkBlue}
        prep_la.p_l_trasp(x2, x1, x6, x3, x4, x0, x9, x10, x8, x7)
        prep_rtbox.p_rtb(220, 700, 50, 100, Color.LightYellow, "s_r_inizio", "f.i.n.e.1.a")
        Dim f12, f16 As Font
        f12 = New Font("arial", 12 * variabili_public.FontScale, FontStyle.Bold)
        f16 = New Font("arial", 16 * variabili_public.FontScale, FontStyle.Bold)
        x0 = {f12, f12, f16, f12, f12, f12}
        x1 = {80, 120, 200, 120, 120, 120}
        x2 = {30, 35, 50, 35, 35, 35}
        x3 = {710, 70, 300, 250, 430, 610}
        x4 = {550, 440, 350, 440, 440, 440}
        x8 = {Color.LightGray, Color.LightGray, Color.LightGreen, Color.LightGray, Color.LightGray, Color.LightGray}
        x6 = {"Chiudi", "Istruzioni", "Avanti", "Obiettivi", "Ripasso", "Schede"}
        prep_cb.p_c(x2, x1, x6, x3, x4, x8, x0)
    End Sub
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno() 'ritorno a questo intervento
        MainForm.conta_es.text = variabili_public.ult_eserc - variabili_public.esercx
        Select Case variabili_public.esercx
            Case 1
                esercizio01()
        End Select
    End Sub
End Module
