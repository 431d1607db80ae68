Module int_istr
    Private Sub esercizio01()
        Dim t3, t1 As Object
        t3 = Game.memorizza(, , , , , , , , , , , True, , , , , , , )
        'sono le stringhe assegnate ai tasti
        t1 = Game.memorizza(, , , , , , , , True, , , , , , , , , , )
        'sono i numeri dei tasti premuti
        If t3 = "c" And t1 = 1 Then
            variabili_public.n_intervento = -1 'torna alla prima schermata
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
        prep_intervento()
    End Sub
    Private Sub prep_intervento() 'preparazione dell'intervento
        MainForm.Show()
        MainForm.WindowState = FormWindowState.Maximized
        prep_rtbox.p_rtb(480, 700, 50, 40, Color.LightYellow, "s_istruzioni", "f.i.n.e.istr")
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
