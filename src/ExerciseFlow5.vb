''' <summary>
''' Runs a click-and-answer lesson on multiples of 2, 3 and 5 within 40, stepping through it with
''' the shared counters CurrentExercise and sotto_es. prep_int resets those counters and then calls
''' ScreenPreparer.prep_intervento. inizio either calls p_schermo or clears the screen and re-enters
''' through ritorno, which dispatches on esercx. In esercizio01, exercises 1, 3 and 5 check clicks
''' on a 40-number grid against the field wf. Exercises 2, 4, 6 and 7 show question cards and pass
''' their expected answers to att_scrivi_tab_ucase_t_3. Every handler reads the latest event through
''' memorizza and compares it with fixed strings such as "inizio", "l2", "ok" and "mouseup".
''' </summary>
Module ExerciseFlow5

    ''' <summary>
    ''' Numbers the current click exercise accepts. Each click-exercise start replaces it,
    ''' val_x_incl_y tests every click against it, and its length (UBound + 1) is the count the Ok
    ''' check requires.
    ''' </summary>
    Private wf As Object
    ''' <summary>
    ''' Set to True at the start of each click exercise and passed to p_inizio when the Ok check
    ''' succeeds; nothing in this module gives it any other value.
    ''' </summary>
    Private wg As Object

    ''' <summary>
    ''' Handles one event per call. The outer branch picks the exercise and sotto_es picks the
    ''' sub-step: 1 builds the screen on "inizio", and 2 (in click exercises) checks clicks and the
    ''' Ok press.
    ''' </summary>
    Private Sub esercizio01()


        If CurrentExercise = 1 Then

            
            If sotto_es = 1 Then

                ' Setup runs only when the stored event is "inizio", so any other event reaching
                ' sub-step 1 leaves the screen and sotto_es unchanged.
                If memorizza(, , , , , , , , , , , True) = "inizio" Then

                    Call scarica_es()

                    Dim s1 As String = "Quelli che vedi qui sotto sono i primi 40 numeri naturali. Indica con un clic quelli che appartengono alla tabellina del 2 (escluso il 2) fino al 40. Schiaccia 'Invio' quando hai finito."
                    Dim s2 As String = ""
                    Call p_cons8(s1, 110, 14, 12, 9, True, s2, 1)

                    ' Labels for the 40 grid cells: index i gets CStr(i + 1), so ass(0) = "1" and
                    ' ass(39) = "40".
                    Dim ass(39) As Object
                    Dim nla() As Integer = New Integer() {2}
                    Dim nln() As Integer = New Integer() {1}
                    Dim cola() As Color = New Color() {Color.Black}
                    Dim fo() As Font = New Font() {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                    Dim m() As Integer = New Integer() {30}
                    Dim md() As Integer = New Integer() {25}
                    Dim px As Object
                    ' This first layer and the three below use offsets 20/130, 15/125, 10/120,
                    ' 5/115 and sizes 30, 40, 50, 60 (md 25, 35, 45, 55), with the same 65 spacing
                    ' and 5, 8 arguments. Each later layer therefore sits 5 further up and left
                    ' and is 10 larger, framing the cell of the layer before.
                    px = calc_posx(20, 65, 5, 8)
                    Dim py As Object
                    py = calc_posy(130, 65, 5, 8)
                    Dim tco() As Color = New Color() {Color.Yellow}
                    Dim ur As Integer = UBound(ass)
                    For LoopIndex = 0 To ur Step 1
                        ass(LoopIndex) = CStr(LoopIndex + 1)
                    Next
                    p_l2(md, m, ass, px, py, fo, nla, nln, tco, cola)

                    ' Second layer, red, built through p_l with an empty text array.
                    nla = New Integer() {2}
                    nln = New Integer() {1}
                    cola = New Color() {Color.Black}
                    fo = New Font() {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                    m = New Integer() {40}
                    md = New Integer() {35}
                    px = calc_posx(15, 65, 5, 8)
                    py = calc_posy(125, 65, 5, 8)
                    tco = New Color() {Color.Red}
                    Dim ass1() As String = New String() {""}
                    p_l(md, m, ass1, px, py, tco, fo, nla, nln, cola)

                    ' Hidden first, so a cell appears only after a correct click in exercise 1
                    ' makes it visible.
                    For LoopIndex = 1 To 40
                        lt(LoopIndex).visible = False
                    Next

                    ' Sent to the back so that, once shown, these items sit behind the numbered
                    ' layer instead of covering it.
                    For LoopIndex = 1 To 40
                        lt(LoopIndex).SendToBack()
                    Next

                    ' Third layer, green-yellow, whose l1_t items are revealed by correct clicks
                    ' in exercise 3.
                    nla = New Integer() {2}
                    nln = New Integer() {1}
                    cola = New Color() {Color.GreenYellow}
                    fo = New Font() {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                    m = New Integer() {50}
                    md = New Integer() {45}
                    px = calc_posx(10, 65, 5, 8)
                    py = calc_posy(120, 65, 5, 8)
                    tco = New Color() {Color.GreenYellow}
                    ass1 = New String() {""}
                    p_l1_11(md, m, ass1, px, py, fo, nla, nln, cola, tco)

                    For LoopIndex = 1 To 40
                        l1_t(LoopIndex).visible = False
                    Next

                    For LoopIndex = 1 To 40
                        l1_t(LoopIndex).SendToBack()
                    Next

                    ' Fourth and largest layer, magenta, whose l3_t items are revealed by correct
                    ' clicks in exercise 5.
                    nla = New Integer() {2}
                    nln = New Integer() {1}
                    cola = New Color() {Color.GreenYellow}
                    fo = New Font() {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                    m = New Integer() {60}
                    md = New Integer() {55}
                    px = calc_posx(5, 65, 5, 8)
                    py = calc_posy(115, 65, 5, 8)
                    tco = New Color() {Color.Magenta}
                    ass1 = New String() {""}
                    p_l3(md, m, ass1, px, py, fo, nla, nln, tco, cola)

                    For LoopIndex = 1 To 40
                        l3_t(LoopIndex).Visible = False
                    Next

                    For LoopIndex = 1 To 40
                        l3_t(LoopIndex).SendToBack()
                    Next

                    ' Nineteen even numbers from 4 to 40, leaving out 2 as the prompt asks, so the
                    ' Ok check needs UBound 18 + 1 = 19 visible cells.
                    wf = New Integer() {4, 6, 8, 10, 12, 14, 16, 18, 20, 22, 24, 26, 28, 30, 32, 34, 36, 38, 40}
                    wg = True

                    ' Swaps the start button for Ok. AcceptButton lets the Enter key ("Invio" in
                    ' the prompt) press Ok, and the focus call makes it react at once.
                    MainForm.inizio.Text = ""
                    MainForm.inizio.Enabled = False
                    MainForm.ok.Visible = True
                    MainForm.ok.Enabled = True
                    MainForm.AcceptButton = MainForm.ok
                    MainForm.ok.Focus()

                    ' From now on, events for this exercise go to the checking branch below.
                    sotto_es = 2

                End If


            ElseIf sotto_es = 2 Then

                Dim ris As Object
                Dim ris1 As Object
                Dim ris2 As Object

                ' The three reads differ only in which optional argument is True. Below, ris is
                ' compared with event names, ris1 is used as a number and as an index, and ris2 is
                ' compared with "mouseup".
                ris = memorizza(, , , , , , , , , , , True)
                ris1 = memorizza(, , , , , , , , True)
                ris2 = memorizza(, , , , , , , , , , , , , True)

                If ris = "l2" Then

                    ' Only a mouse-up on the grid is judged, so other events from the grid are
                    ' ignored.
                    If ris2 = "mouseup" Then

                        Dim vx As Object
                        ' Example: clicking 14 finds it in wf, so esatto runs and its cell is
                        ' shown; clicking 2 or 15 finds nothing, so errore runs and nothing is
                        ' shown.
                        vx = val_x_incl_y(ris1, wf)

                        If vx = True Then
                            Call esatto()
                            ' Indexing by ris1 relies on each item's index being the number it
                            ' displays.
                            lt(ris1).Visible = True

                        End If

                        If vx = False Then
                            Call errore()
                        End If

                    End If

                End If

                If ris = "ok" Then

                    ' Counts shown cells. A repeated correct click sets Visible again without
                    ' adding a cell, and a wrong click never shows one, so the count reaches 19
                    ' only when every multiple has been found.
                    Dim se As Object
                    Dim se1 As Object
                    For LoopIndex = 1 To 40
                        If lt(LoopIndex).Visible = True Then
                            se += 1
                        End If
                    Next

                    If se = UBound(wf) + 1 Then
                        se1 = True
                    End If
                    If se1 <> True Then
                        Call errore()
                    End If
                    If se1 = True Then
                        Call esatto()
                        ' Success is the only place this exercise calls p_inizio.
                        Call p_inizio(2, wg)
                    End If

                End If


                ' Pressing the start control during checking calls Finish instead of continuing.
                If ris = "inizio" Then
                    Call Finish()
                End If

            End If


        ElseIf CurrentExercise = 2 Then

            Select Case sotto_es

                Case 1


                    Dim ris As Object
                    ris = memorizza(, , , , , , , , , , , True)

                    If ris = "inizio" Then

                        Dim s1 As String = "I numeri che hai evidenziato sono detti MULTIPLI di due perchè contengono il due esattamente, cioè senza lasciare resto. Si dice anche che sono DIVISIBILI per 2. Dopo aver osservato la tabella rispondi alle domande scritte nei cartellini."
                        ' Unlike the click exercises, which pass an empty string, the question
                        ' exercises pass spieg_scrivi_tab_t_3 as the second text.
                        Dim s2 As Object = spieg_scrivi_tab_t_3
                        Call p_cons8(s1, 110, 12, 12, 9, True, s2, 1)

                        Dim s As String = "Il numero 7 è un multiplo di due (sì/no)?  "
                        Dim s3 As String = "Il numero 42 è un multiplo di due?  "
                        Dim s4 As String = "Se dividiamo per due un multiplo di due, quale resto otteniamo?  "

                        ' The 3, 1 arguments to calc_posx and calc_posy match the three questions
                        ' in s1t; qx and qm each hold one value here.
                        Dim qx() As Integer = New Integer() {550}
                        Dim qm() As Integer = New Integer() {30}
                        Dim pkx
                        pkx = calc_posx(5, 68, 3, 1)
                        Dim pky
                        pky = calc_posy(450, 40, 3, 1)
                        Dim tco() As Color = New Color() {Color.Yellow}
                        Dim s1t = New Object() {s, s3, s4}
                        Call p_t_7(qm, qx, pkx, pky, s1t, 12, tco)

                        ' rur(k) pairs with rut(k): question 1 expects "no" (7 is odd), question 2
                        ' "sì" (42 = 2 × 21), and question 3 "0".
                        Dim rur() As Integer = New Integer() {1, 2, 3}
                        Dim rut = New String() {"no", "sì", "0"}
                        Call att_scrivi_tab_ucase_t_3(rut, rur, TableData, True)

                    End If


                ' This method never raises sotto_es for the question exercises, so this branch
                ' runs only once sotto_es has been advanced outside this method; it passes zeros
                ' for every argument.
                Case Is > 1

                    Call att_scrivi_tab_ucase_t_3(0, 0, 0, 0)

            End Select

        ElseIf CurrentExercise = 3 Then

            Select Case sotto_es

                Case 1

                    Dim ris As Object
                    ris = memorizza(, , , , , , , , , , , True)

                    If ris = "inizio" Then

                        Dim s1 As String = "Indica con un clic i numeri che appartengono alla tabellina del 3 (escluso il 3) fino al 40. Schiaccia 'Invio' quando hai finito."
                        Dim s2 As String = ""
                        Call p_cons8(s1, 110, 14, 12, 9, True, s2, 1)

                        ' Hides the three answer boxes left by exercise 2 before the grid round
                        ' starts.
                        For LoopIndex = 1 To 3
                            TableData(LoopIndex).visible = False
                        Next

                        ' Twelve multiples of 3 from 6 to 39, leaving out 3, so the Ok check needs
                        ' UBound 11 + 1 = 12 visible cells.
                        wf = New Integer() {6, 9, 12, 15, 18, 21, 24, 27, 30, 33, 36, 39}
                        wg = True

                        MainForm.inizio.Text = ""
                        MainForm.inizio.Enabled = False
                        MainForm.ok.Visible = True
                        MainForm.ok.Enabled = True
                        MainForm.AcceptButton = MainForm.ok
                        MainForm.ok.Focus()
                        sotto_es = 2

                    End If

                Case 2

                    Dim ris As Object
                    Dim ris1 As Object
                    Dim ris2 As Object

                    ris = memorizza(, , , , , , , , , , , True)
                    ris1 = memorizza(, , , , , , , , True)
                    ris2 = memorizza(, , , , , , , , , , , , , True)

                    If ris = "l2" Then

                        If ris2 = "mouseup" Then

                            Dim vx As Object
                            vx = val_x_incl_y(ris1, wf)

                            If vx = True Then
                                Call esatto()
                                ' Correct clicks in this exercise reveal the green-yellow l1_t
                                ' layer, not the red one from exercise 1, so both sets of frames
                                ' stay on screen together.
                                l1_t(ris1).Visible = True

                            End If

                            If vx = False Then
                                Call errore()
                            End If

                        End If

                    End If

                    If ris = "ok" Then

                        Dim se As Object
                        Dim se1 As Object
                        For LoopIndex = 1 To 40
                            If l1_t(LoopIndex).Visible = True Then
                                se += 1
                            End If
                        Next

                        ' The same counting rule as exercise 1, now over l1_t, so 12 found cells
                        ' are required.
                        If se = UBound(wf) + 1 Then
                            se1 = True
                        End If
                        If se1 <> True Then
                            Call errore()
                        End If
                        If se1 = True Then
                            Call esatto()
                            Call p_inizio(2, wg)
                        End If

                    End If

                    If ris = "inizio" Then
                        Call Finish()
                    End If

            End Select


        ElseIf CurrentExercise = 4 Then
            Select Case sotto_es

                Case 1

                    Dim ris As Object
                    ris = memorizza(, , , , , , , , , , , True)

                    If ris = "inizio" Then

                        Dim s1 As String = "I numeri che hai evidenziato sono detti MULTIPLI di tre perchè contengono il tre esattamente, cioè senza lasciare resto. Si dice anche che sono DIVISIBILI per 3. Dopo aver osservato la tabella rispondi alle domande scritte nei cartellini."
                        Dim s2 As Object = spieg_scrivi_tab_t_3
                        Call p_cons8(s1, 110, 12, 12, 9, True, s2, 1)

                        ' Expected answers: 10 is not a multiple (10 = 3 × 3 + 1), 12 is (3 × 4),
                        ' and the remainder is 0.
                        Dim s As String = "Il numero 10 è un multiplo di tre (sì/no)?  "
                        Dim s3 As String = "Il numero 12 è un multiplo di tre?  "
                        Dim s4 As String = "Se dividiamo per 3 un multiplo di 3, quale resto otteniamo?  "

                        Dim qx() As Integer = New Integer() {550}
                        Dim qm() As Integer = New Integer() {30}
                        Dim pkx
                        pkx = calc_posx(5, 68, 3, 1)
                        Dim pky
                        pky = calc_posy(450, 40, 3, 1)
                        Dim tco() As Color = New Color() {Color.Yellow}
                        Dim s1t = New Object() {s, s3, s4}
                        Call p_t_7(qm, qx, pkx, pky, s1t, 12, tco)

                        Dim rur() As Integer = New Integer() {1, 2, 3}
                        Dim rut = New String() {"no", "sì", "0"}
                        Call att_scrivi_tab_ucase_t_3(rut, rur, TableData, True)

                    End If


                Case Is > 1

                    Call att_scrivi_tab_ucase_t_3(0, 0, 0, 0)

            End Select

        ElseIf CurrentExercise = 5 Then
            Select Case sotto_es

                Case 1

                    Dim ris As Object
                    ris = memorizza(, , , , , , , , , , , True)

                    If ris = "inizio" Then

                        ' As in exercise 3, the answer boxes from the previous question exercise
                        ' are hidden first.
                        For LoopIndex = 1 To 3
                            TableData(LoopIndex).visible = False
                        Next

                        Dim s1 As String = "indica con un clic quelli che appartengono alla tabellina del 5 (escluso il 5) fino al 40. schiaccia 'invio' quando hai finito."
                        Dim s2 As String = ""
                        Call p_cons8(s1, 110, 14, 12, 9, True, s2, 1)

                        ' Seven multiples of 5 from 10 to 40, leaving out 5, so the Ok check needs
                        ' UBound 6 + 1 = 7 visible cells.
                        wf = New Integer() {10, 15, 20, 25, 30, 35, 40}
                        wg = True

                        MainForm.inizio.Text = ""
                        MainForm.inizio.Enabled = False
                        MainForm.ok.Visible = True
                        MainForm.ok.Enabled = True
                        MainForm.AcceptButton = MainForm.ok
                        MainForm.ok.Focus()
                        sotto_es = 2

                    End If


                Case 2

                    Dim ris As Object
                    Dim ris1 As Object
                    Dim ris2 As Object

                    ris = memorizza(, , , , , , , , , , , True)
                    ris1 = memorizza(, , , , , , , , True)
                    ris2 = memorizza(, , , , , , , , , , , , , True)

                    If ris = "l2" Then

                        If ris2 = "mouseup" Then

                            Dim vx As Object
                            vx = val_x_incl_y(ris1, wf)

                            If vx = True Then
                                Call esatto()
                                ' Correct clicks reveal the magenta l3_t layer, the outermost
                                ' frame.
                                l3_t(ris1).Visible = True

                            End If

                            If vx = False Then
                                Call errore()
                            End If

                        End If

                    End If

                    If ris = "ok" Then

                        Dim se As Object
                        Dim se1 As Object
                        For LoopIndex = 1 To 40
                            If l3_t(LoopIndex).Visible = True Then
                                se += 1
                            End If
                        Next

                        If se = UBound(wf) + 1 Then
                            se1 = True
                        End If
                        If se1 <> True Then
                            Call errore()
                        End If
                        If se1 = True Then
                            Call esatto()
                            Call p_inizio(2, wg)
                        End If

                    End If

                    If ris = "inizio" Then
                        Call Finish()
                    End If

            End Select

        ElseIf CurrentExercise = 6 Then


            Select Case sotto_es

                Case 1


                    Dim ris As Object
                    ris = memorizza(, , , , , , , , , , , True)

                    If ris = "inizio" Then

                        Dim s1 As String = "I numeri che hai evidenziato sono detti MULTIPLI di cinque perchè contengono il cinque esattamente, cioè senza lasciare resto. Si dice anche che sono DIVISIBILI per 5. Dopo aver osservato la tabella rispondi alle domande scritte nei cartellini."
                        Dim s2 As Object = spieg_scrivi_tab_t_3
                        Call p_cons8(s1, 110, 12, 12, 9, True, s2, 1)

                        ' Expected answers: 12 is not a multiple (remainder 2), 25 is (5 × 5), and
                        ' the remainder is 0.
                        Dim s As String = "Il numero 12 è un multiplo di 5 (sì/no)?  "
                        Dim s3 As String = "Il numero 25 è un multiplo di 5?  "
                        Dim s4 As String = "Se dividiamo per 5 un multiplo di 5, quale resto otteniamo?  "

                        Dim qx() As Integer = New Integer() {550}
                        Dim qm() As Integer = New Integer() {30}
                        Dim pkx
                        pkx = calc_posx(5, 68, 3, 1)
                        Dim pky
                        pky = calc_posy(450, 40, 3, 1)
                        Dim tco() As Color = New Color() {Color.Yellow}
                        Dim s1t = New Object() {s, s3, s4}
                        Call p_t_7(qm, qx, pkx, pky, s1t, 12, tco)

                        Dim rur() As Integer = New Integer() {1, 2, 3}
                        Dim rut = New String() {"no", "sì", "0"}
                        Call att_scrivi_tab_ucase_t_3(rut, rur, TableData, True)

                    End If


                Case Is > 1

                    Call att_scrivi_tab_ucase_t_3(0, 0, 0, 0)

            End Select

        ElseIf CurrentExercise = 7 Then

            Select Case sotto_es

                Case 1

                    Dim ris As Object
                    ris = memorizza(, , , , , , , , , , , True)

                    If ris = "inizio" Then

                        ' Exercise 7 reuses the frames revealed in exercises 1, 3 and 5, so only
                        ' the answer boxes are cleared.
                        For LoopIndex = 1 To 3
                            TableData(LoopIndex).visible = False
                        Next

                        Dim s1 As String = "Osserva la tabella e rispondi alle domande."
                        Dim s2 As Object = spieg_scrivi_tab_t_3
                        Call p_cons8(s1, 110, 14, 12, 9, True, s2, 1)

                        Dim s As String = "Quanti sono i numeri multipli di 2 (quelli con la cornice rossa)?  "
                        Dim s3 As String = "Quanti sono i multipli di 3 (quelli con la cornice verde)?  "
                        Dim s4 As String = "Quanti sono i numeri che sono multipli sia di 2 che di 3(quelli con le cornici rossa e verde?  "
                        Dim s5 As String = "Qual è l'unico numero di questa tabella che è multiplo di 2, di 3 e di 5?  "

                        Dim qx() As Integer = New Integer() {550}
                        ' Four cards instead of three; the third gets 42 rather than 28, matching
                        ' its longer question, and calc_posx and calc_posy receive 4 rows.
                        Dim qm() As Integer = New Integer() {28, 28, 42, 28}
                        Dim pkx
                        pkx = calc_posx(5, 68, 4, 1)
                        Dim pky
                        pky = calc_posy(435, 42, 4, 1)
                        Dim tco() As Color = New Color() {Color.Yellow}
                        Dim s1t = New Object() {s, s3, s4, s5}
                        Call p_t_7(qm, qx, pkx, pky, s1t, 10, tco)

                        Dim rur() As Integer = New Integer() {1, 2, 3, 4}
                        ' The expected answers follow from the three wf sets: 19 even numbers from
                        ' 4 to 40; 12 multiples of 3 from 6 to 39; 6 in both (6, 12, 18, 24, 30,
                        ' 36); and 30, the only number up to 40 divisible by 2, 3 and 5.
                        Dim rut = New String() {"19", "12", "6", "30"}
                        Call att_scrivi_tab_ucase_t_3(rut, rur, TableData, True)

                    End If


                Case Is > 1

                    Call att_scrivi_tab_ucase_t_3(0, 0, 0, 0)

            End Select

        End If

    End Sub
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
    ''' If ResultPanel is hidden, the screen is built with p_schermo. Otherwise n_intervento is
    ''' reset, scarica_tutto runs, and ritorno re-dispatches the current exercise.
    ''' </summary>
    Public Sub inizio()

        If MainForm.ResultPanel.Visible = False Then
            Call p_schermo()
        Else
            If MainForm.ResultPanel.Visible = True Then
                n_intervento = 0
                Call scarica_tutto()
                Call ritorno()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Resets the lesson before ScreenPreparer.prep_intervento runs. Only eserc(1) is nonzero, set
    ''' to 7, and esercizio01 has branches for CurrentExercise 1 through 7.
    ''' </summary>
    Public Sub prep_int()

        eserc(1) = 7
        eserc(2) = 0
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


        ' With ult_eserc and esercx both 1, ritorno dispatches to esercizio01, and the counter
        ' text it sets becomes 1 - 1 = 0.
        ult_eserc = 1
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0


        Call ScreenPreparer.prep_intervento()


    End Sub

    ''' <summary>
    ''' Public entry that lets other code re-enter the private dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()

        ' Shows ult_eserc minus esercx, which is 0 after prep_int.
        MainForm.conta_es.text = ult_eserc - esercx
        ' esercx selects the routine; a value outside 1 to 12 matches no case, and the call does
        ' nothing beyond updating the counter.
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
