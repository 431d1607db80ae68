''' <summary>
''' Runs a drag-and-drop ordering exercise in which phrase labels are placed into the slots of a
''' bath-preparation flow diagram. The code is driven by shared state: prep_int resets the exercise
''' counters, inizio and ritorno_int call ritorno, and ritorno dispatches on esercx. Within
''' esercizio01, CurrentExercise and sotto_es pick the step, and the string returned by memorizza
''' picks the phase. The first phase builds the screen, a later step checks the answer, and the last
''' step calls Finish.
''' </summary>
Module ExerciseRunner20
    Private Sub esercizio01()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Builds the screen: the instruction text, the diagram image, 11
                                ' empty target slots (labels 1 to 11), and then 11 draggable
                                ' phrases in shuffled order (labels 12 to 22).
                                p_cons8("Questo è il diagramma di flusso delle operazioni che Luca compie per prepararsi il bagno. Completa il diagramma di flusso inserendo le frasi mancanti al posto giusto e poi premi 'Invio'.", 95, 12, 12, 1, True, spieg_spost_im, 2)
                                p_im({490}, {380}, {1}, {100}, {mag_imm_picturebox(507).image}, {1}, {0})
                                ' The slot labels are created with the correct phrases and then
                                ' cleared. Only their positions are used later.
                                p_l1_11({20}, {200}, {"Inizio", "Metto il tappo alla vasca", "Apro tutto il rubinetto dell'acqua calda", "Apro un pochino il rubinetto dell'acqua fredda", "Controllo la temperatura dell'acqua", "E' troppo calda?", "Aspetto", "Controllo la quantità di acqua nella vasca", "E' giusta la quantità d'acqua?", "Chiudo i rubinetti", "Fine"}, calc_posx(55, 200, 11, 1), calc_posy(106, 46, 11, 1), {New Font("arial", 6 * FontScale, FontStyle.Bold)}, {2}, {0}, {Color.Black}, {Color.Transparent})
                                For LoopIndex = 1 To 11
                                    l1_t(LoopIndex).text = ""
                                Next
                                For LoopIndex = 1 To 11
                                    l1_t(LoopIndex).bringtofront()
                                Next
                                ' Slot 4 comes pre-filled, so its matching phrase, label 22 (the
                                ' last entry of the shuffled list), is hidden. Only labels 12 to
                                ' 21 are made draggable.
                                l1_t(4).text = "Apro un pochino il rubinetto dell'acqua fredda"
                                p_l1_11({20}, {175}, {"Apro tutto il rubinetto dell'acqua calda", "Aspetto", "Inizio", "Controllo la temperatura dell'acqua", "Controllo la quantità di acqua nella vasca", "Fine", "E' giusta la quantità d'acqua?", "E' troppo calda?", "Chiudo i rubinetti", "Metto il tappo alla vasca", "Apro un pochino il rubinetto dell'acqua fredda"}, calc_posx(380, 200, 11, 1), calc_posy(104, 46, 11, 1), {New Font("arial", 6 * FontScale, FontStyle.Bold)}, {2}, {0}, {Color.Black}, {Color.Transparent})
                                l1_t(22).Visible = False
                                att_spost_l1({12, 13, 14, 15, 16, 17, 18, 19, 20, 21})
                        End Select
                    Case 2
                        ' Steps 2 and 3 only enable dragging again, for example after a wrong
                        ' answer resets sotto_es to 2.
                        att_spost_l1({12, 13, 14, 15, 16, 17, 18, 19, 20, 21})
                    Case 3
                        att_spost_l1({12, 13, 14, 15, 16, 17, 18, 19, 20, 21})
                    Case 4
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "ok"
                                ' x(i-1) is the position of slot i's correct phrase in the
                                ' shuffled list, and g = 11 offsets it to a label index. For
                                ' example, slot 1 ("Inizio") expects label 3+11 = 14, which is
                                ' "Inizio", and slot 2 expects label 10+11 = 21, which is "Metto
                                ' il tappo alla vasca".
                                Dim x As Object = {3, 10, 1, 11, 4, 8, 2, 5, 7, 9, 6}
                                Dim c As Object = l1_t, b As Object = l1_t
                                Dim g As Object = UBound(x) + 1, h As Integer = 40, o As Integer = 50, d As Integer = 0, e As Object = False
                                For LoopIndex = 1 To 11
                                    ' A phrase counts as placed when it is less than 40 pixels
                                    ' from its slot vertically and less than 50 pixels
                                    ' horizontally. It is then snapped exactly onto the slot.
                                    If (Math.Abs(c(LoopIndex).Top - b(x(LoopIndex - 1) + g).Top) < h And Math.Abs(c(LoopIndex).Left - b(x(LoopIndex - 1) + g).Left) < o) Then
                                        b(x(LoopIndex - 1) + g).Top = c(LoopIndex).Top
                                        b(x(LoopIndex - 1) + g).Left = c(LoopIndex).Left
                                        e += 1
                                    End If
                                Next
                                ' Success needs e = 10, one match for each draggable phrase. Any
                                ' other count flags an error and sends the exercise back to step
                                ' 2. The two tests are complementary, so exactly one branch runs.
                                If (e) <> UBound(x) + 1 - 1 Then
                                    Game.errore()
                                    sotto_es = 2
                                End If
                                If e = UBound(x) + 1 - 1 Then
                                    MessageBox.Show("Esatto")
                                    p_inizio(5, True)
                                End If

                        End Select
                    Case 5
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                Finish()
                        End Select
                End Select
        End Select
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
    ''' If the result panel is hidden, the screen is prepared. Otherwise the intervention counter is
    ''' reset, scarica_tutto runs, and the current exercise is replayed.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.ResultPanel.Visible
            Case False
                p_schermo()
            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub

    Public Sub prep_int()
        ' Only exercise 1 is marked active. With ult_eserc and esercx both 1, ritorno later shows
        ' 0 remaining.
        eserc(1) = 1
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
        ult_eserc = 1
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0
        prep_intervento()
    End Sub

    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many exercises remain after the current one, then runs the exercise that
        ' esercx selects.
        MainForm.conta_es.text = ult_eserc - esercx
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
