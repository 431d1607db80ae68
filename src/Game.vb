''' <summary>
''' The event memory, the progression over items, exercises and lessons, and the clearing of screens.
''' </summary>
Module Game
    'ultimo evento registrato: le posizioni sono quelle di scrittura (2 pulsante, 3 controllo, 4 indice,
    '5-6 x e y, 13 evento, 15 codice del tasto, 17 codice del carattere)
    Private evento(19) As Object
    Public errori As Integer

    ''' <summary>
    ''' With True first, every later argument replaces the record. With True at a read position,
    ''' returns that field: 8 button, 9 index, 10-11 x and y, 12 control, 14 event, 16 key code,
    ''' 18 character code.
    ''' </summary>
    Public Function memorizza(Optional scrivi = Nothing, Optional bottone = Nothing, Optional controllo = Nothing, Optional indice = Nothing, Optional px = Nothing, Optional py = Nothing, Optional v7 = Nothing, Optional l_bottone = Nothing, Optional l_indice = Nothing, Optional l_px = Nothing, Optional l_py = Nothing, Optional l_controllo = Nothing, Optional nome_evento = Nothing, Optional l_evento = Nothing, Optional tasto = Nothing, Optional l_tasto = Nothing, Optional carattere = Nothing, Optional l_carattere = Nothing, Optional v19 = Nothing) As Object
        Dim arg() As Object = {Nothing, scrivi, bottone, controllo, indice, px, py, v7, l_bottone, l_indice, l_px, l_py, l_controllo, nome_evento, l_evento, tasto, l_tasto, carattere, l_carattere, v19}
        If vero(scrivi) Then
            For i = 2 To 19
                evento(i) = arg(i)
            Next
            Return Nothing
        End If
        Dim lettura() As Integer = {0, 0, 0, 0, 0, 0, 0, 0, 2, 4, 5, 6, 3, 0, 13, 0, 15, 0, 17, 0}
        For i = 8 To 18
            If lettura(i) > 0 AndAlso vero(arg(i)) Then Return evento(lettura(i))
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Writes a mouse event of a control (its kind, its slot, the button and the point in the
    ''' control) and hands it to the screen.
    ''' </summary>
    Public Sub evento_mouse(tipo As String, indice As Object, e As MouseEventArgs, nome_evento As String)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2
        memorizza(True, bott_int, tipo, indice, e.X, e.Y, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, nome_evento, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        entrata.ritorno()
    End Sub

    Private Function vero(v As Object) As Boolean
        Return TypeOf v Is Boolean AndAlso CBool(v)
    End Function

    ''' <summary>
    ''' Positions of rows x cols items from the top left, row by row, in 800x600 design units.
    ''' </summary>
    Public Function calc_posx(inizio, passo, righe, colonne) As Object
        Dim pos(righe * colonne - 1) As Double
        For k = 0 To UBound(pos)
            pos(k) = inizio + (k Mod colonne) * passo
        Next
        Return pos
    End Function

    Public Function calc_posy(inizio, passo, righe, colonne) As Object
        Dim pos(righe * colonne - 1) As Double
        For k = 0 To UBound(pos)
            pos(k) = inizio + (k \ colonne) * passo
        Next
        Return pos
    End Function

    ''' <summary>
    ''' As calc_posx and calc_posy, column by column.
    ''' </summary>
    Public Function calc4_posx(inizio, passo, righe, colonne) As Object
        Dim pos(righe * colonne - 1) As Double
        For k = 0 To UBound(pos)
            pos(k) = inizio + (k \ righe) * passo
        Next
        Return pos
    End Function

    Public Function calc4_posy(inizio, passo, righe, colonne) As Object
        Dim pos(righe * colonne - 1) As Double
        For k = 0 To UBound(pos)
            pos(k) = inizio + (k Mod righe) * passo
        Next
        Return pos
    End Function

    ''' <summary>
    ''' Clears the exercise screen: every shared control hidden, the sheet emptied. The event memory,
    ''' the result panel, conta_es and the inizio button stay as they are.
    ''' </summary>
    Public Sub scarica_es()
        For Each arr As Array In New Array() {ct, lt, l1_t, SetTwoLabels, l3_t, TableData, t1_t, t2_t, t3_t, t4_t, t5_t, t6_t, t7_t, t8_t, pt, p1_t, p2_t, p3_t, pat, op_t, LineLabels, elliss_t, st, s1_t}
            For Each c As Control In arr
                If c IsNot Nothing Then c.Visible = False
            Next
        Next
        For Each p As PictureBox In pt
            If p IsNot Nothing Then p.Image = Nothing
        Next
        With MainForm
            .ResultLabel.Visible = False
            .ang.Visible = False
            .curs.Visible = False
            .rtb.Visible = False
            .t.Visible = False
            .Button1.Visible = False
            .KeyPreview = False
            .ok.Visible = False
            .AcceptButton = Nothing
            .timer.Enabled = False
            .SourceControl.Image = Nothing
            .SourceControl.BackgroundImage = Nothing
            .SourceControl.Visible = False
            .Refresh()
        End With
        dipingi()
    End Sub

    ''' <summary>
    ''' Under Mono the areas just uncovered or shown are painted later: they are painted now, before
    ''' the screen draws on them; the event in memory stays as it was.
    ''' </summary>
    Public Sub dipingi()
        Dim salvato = evento.Clone()
        Application.DoEvents()
        evento = salvato
    End Sub

    ''' <summary>
    ''' Clears everything before another screen opens, the event memory and the result panel too.
    ''' </summary>
    Public Sub scarica_tutto()
        scarica_es()
        Array.Clear(evento, 0, evento.Length)
        With MainForm
            .ResultPanel.Visible = False
            .ok.Enabled = False
            .inizio.Enabled = False
            .inizio.Visible = False
            .porta_cons.Visible = False
            .porta_spieg.Visible = False
        End With
    End Sub

    Public Sub esatto()
        MainForm.conta_es.BackColor = Color.LightGreen
    End Sub

    Public Sub errore()
        errori += 1
        MainForm.conta_es.BackColor = Color.Salmon
        Beep()
    End Sub

    Public Sub fine()
        Finish()
    End Sub

    ''' <summary>
    ''' Moves on to the next item, or after the last item to the next exercise on a cleared screen;
    ''' after the last exercise the lesson ends and the menu opens. The "inizio" still in memory
    ''' builds the next screen.
    ''' </summary>
    Public Sub Finish()
        CurrentExercise += 1
        sotto_es = 1
        sotto_sotto_es = 1
        If CurrentExercise > eserc(esercx) Then
            esercx += 1
            CurrentExercise = 1
            scarica_es()
        End If
        MainForm.inizio.Text = ""
        MainForm.inizio.Enabled = False
        MainForm.AcceptButton = Nothing
        If esercx > ult_eserc Then
            MainForm.conta_es.Text = ""
            n_intervento = 0
            scarica_tutto()
            entrata.comincia()
        Else
            entrata.ritorno()
        End If
    End Sub
End Module
