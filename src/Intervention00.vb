Module Intervention00
    'vero mentre sullo schermo c'e' il menu degli interventi
    Private menu_attivo As Boolean
    Private Sub esercizio01()
        Dim t3, t1 As Object
        t3 = Game.memorizza(, , , , , , , , , , , True, , , , , , , )
        'sono le stringhe assegnate ai tasti
        t1 = Game.memorizza(, , , , , , , , True, , , , , , , , , , )
        'sono i numeri dei tasti premuti: da 1 a 60 gli interventi, 61 il ritorno alla prima schermata
        If t3 = "c" And t1 >= 1 And t1 <= 61 Then
            menu_attivo = False
            If t1 = 61 Then
                variabili_public.n_intervento = -1
            Else
                variabili_public.n_intervento = t1
            End If
            Game.scarica_tutto()
            entrata.comincia()
        End If
    End Sub
    Public Sub inizio()
        Game.scarica_tutto()
        prep_int()
    End Sub
    Public Sub prep_int() 'preparazione di questo intervento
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
        menu_attivo = True
        prep_intervento()
    End Sub
    Private Sub prep_intervento() 'preparazione dell'intervento
        MainForm.Show()
        MainForm.WindowState = FormWindowState.Maximized
        Dim x0, x1, x2, x3, x4, x6, x7, x8, x9, x10 As Object
        x2 = {30}
        x1 = {700}
        x3 = {50}
        x4 = {5}
        x6 = {"Scegli un intervento"}
        x0 = {New Font("arial", 16 * variabili_public.FontScale, FontStyle.Bold)}
        x9 = {2}
        x10 = {0}
        x8 = {Color.White}
        x7 = {Color.DarkBlue}
        prep_la.p_l_trasp(x2, x1, x6, x3, x4, x0, x9, x10, x8, x7)
        'quattro colonne di 15 interventi, numero e argomento; poi il ritorno
        Dim testi(60), pos_x(60), pos_y(60), larg(60), col(60) As Object
        Dim px, py As Object
        px = Game.calc_posx(5, 198, 15, 4)
        py = Game.calc_posy(40, 34, 15, 4)
        For k = 1 To 60
            testi(k - 1) = k & ". " & Trim(Left(variabili_public.contenuto(k), InStr(variabili_public.contenuto(k), "-") - 1))
            pos_x(k - 1) = px(k - 1)
            pos_y(k - 1) = py(k - 1)
            larg(k - 1) = 194
            col(k - 1) = Color.LightGray
        Next
        testi(60) = "Indietro"
        pos_x(60) = 699
        pos_y(60) = 560
        larg(60) = 100
        col(60) = Color.LightGreen
        x0 = {New Font("arial", 9 * variabili_public.FontScale, FontStyle.Bold)}
        x2 = {30}
        prep_cb.p_c(x2, larg, testi, pos_x, pos_y, col, x0)
    End Sub
    Public Sub ritorno_int()
        If Not menu_attivo Then
            'si arriva qui da un intervento che ha finito (n_intervento = 0): si rimette il menu
            Game.scarica_tutto()
            entrata.comincia()
            Exit Sub
        End If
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
