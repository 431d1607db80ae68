''' <summary>
''' Runs a short series of timed multiplication drills through shared module-level state. prep_int
''' resets the counters and flags, and ritorno routes to the drill numbered by esercx, first writing
''' how many drills remain into conta_es. Drills 1 and 3 each pose ten products, and drills 2 and 4
''' repeat the same ten in shuffled order with a smaller first argument to att_calc_vel (100 to 80,
''' 140 to 120). A drill acts only while CurrentExercise is 1: on sotto_es 1 it loads its questions
''' once memorizza returns "inizio", and on any higher sotto_es it calls att_calc_vel(0, 0). inizio
''' either calls p_schermo or, when ResultPanel is visible, clears state and re-enters through
''' ritorno.
''' </summary>
Module ExerciseRunner14
    Private Sub esercizio01()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(, , , , , , , , , , , True) = "inizio" Then
                        scarica_es()
                        p_cons8("Metti il risultato a queste moltiplicazioni nel tempo stabilito (leggi le spiegazioni a fianco).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                        ' The questions are matched by position with the answer array passed to
                        ' att_calc_vel below, so the two arrays must keep the same length and
                        ' order.
                        p_calc_vel(New Object() {"80x4=", "70x5=", "80x6=", "50x8=", "90x4=", "60x3=", "70x6=", "70x7=", "70x8=", "90x7="}, 140)
                        ' Each answer sits at the index of its question, for example "80x4=" at
                        ' index 0 pairs with "320" at index 0.
                        att_calc_vel(100, New Object() {"320", "350", "480", "400", "360", "180", "420", "490", "560", "630"})
                    End If
                Case Is > 1
                    ' Any later sub-step passes zeros, so the question and answer arrays are
                    ' supplied only at sotto_es 1.
                    att_calc_vel(0, 0)
            End Select
        End If
    End Sub
    Private Sub esercizio02()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(, , , , , , , , , , , True) = "inizio" Then
                        scarica_es()
                        p_cons8("Stesse operazioni di prima, in minor tempo (leggi le spiegazioni a fianco).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                        p_calc_vel(New Object() {"70x7=", "70x5=", "80x6=", "60x3=", "90x7=", "50x8=", "70x6=", "80x4=", "70x8=", "90x4="}, 140)
                        ' These answers follow the shuffled question order, so "70x7=" at index 0
                        ' pairs with "490" rather than with exercise 1's first answer.
                        att_calc_vel(80, New Object() {"490", "350", "480", "180", "630", "400", "420", "320", "560", "360"})
                    End If
                Case Is > 1
                    att_calc_vel(0, 0)
            End Select
        End If
    End Sub
    Private Sub esercizio03()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(, , , , , , , , , , , True) = "inizio" Then
                        scarica_es()
                        p_cons8("Metti il risultato a queste moltiplicazioni nel tempo stabilito (leggi le spiegazioni a fianco).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                        p_calc_vel(New Object() {"26x2=", "34x3=", "47x2=", "25x3=", "23x4=", "35x3=", "27x2=", "13x5=", "18x4=", "48x2="}, 140)
                        att_calc_vel(140, New Object() {"52", "102", "94", "75", "92", "105", "54", "65", "72", "96"})
                    End If
                Case Is > 1
                    att_calc_vel(0, 0)
            End Select
        End If
    End Sub
    Private Sub esercizio04()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(, , , , , , , , , , , True) = "inizio" Then
                        scarica_es()
                        p_cons8("Stesse operazioni di prima, in minor tempo (leggi le spiegazioni a fianco).", 80, 18, 10, 1, True, spieg_cal_vel, 5)
                        p_calc_vel(New Object() {"25x3=", "13x5=", "47x2=", "26x2=", "23x4=", "35x3=", "48x2=", "34x3=", "18x4=", "27x2="}, 140)
                        ' The order is shuffled again here, with "25x3=" first and "75" first.
                        att_calc_vel(120, New Object() {"75", "65", "94", "52", "92", "105", "96", "102", "72", "54"})
                    End If
                Case Is > 1
                    att_calc_vel(0, 0)
            End Select
        End If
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
    Public Sub inizio()
        ' If ResultPanel is hidden, the screen is prepared. If it is visible, n_intervento is
        ' reset and scarica_tutto runs before the drill is re-entered.
        If MainForm.ResultPanel.Visible = False Then
            p_schermo()
        ElseIf MainForm.ResultPanel.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub
    Public Sub prep_int()
        ' Only slots 1 to 4 are set to 1, which agrees with ult_eserc being 4.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 4
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0
        ' Every counter is set before prep_intervento runs.
        prep_intervento()
    End Sub
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Gives the number of drills left after the current one: with ult_eserc 4 and esercx 1 it
        ' shows 3, and on the last drill it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Any esercx outside 1 to 12 matches no case, so no drill runs.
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
