''' <summary>
''' Runs a short series of multiplication drills on the distributive property, with one routine per
''' exercise chosen by the shared esercx index. prep_int sets the eserc flags, ult_eserc and the
''' exercise, sub-exercise and counter fields, then calls prep_intervento. inizio calls p_schermo
''' when MainForm.ResultPanel is hidden; when it is shown, inizio resets n_intervento, calls
''' scarica_tutto and re-enters through ritorno. ritorno writes ult_eserc - esercx to
''' MainForm.conta_es and calls the routine matching esercx. Only esercizio01 to esercizio03 contain
''' code: on sub-step 1 each shows an instruction, draws a table of prompts with p_t and passes the
''' expected answers to att_scrivi_tab_t_3.
''' </summary>
Module MultiplicationExercises
    Private Sub esercizio01()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The table is built only when this memorizza call, whose twelfth argument
                        ' alone is True, returns "inizio"; for any other result sub-step 1 does
                        ' nothing here.
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim txt As String = "Scomponi il moltiplicando e poi risolvi l'espressione " &
        "applicando la proprietà distributiva, come nell'esempio."
                            p_cons8(txt, 95, 14, 12, 8, True, spieg_scrivi_tab_t_3, 1)
                            Dim col() As Color = {Color.Black}
                            Dim f() As Font = {New Font("arial", 18 * FontScale, FontStyle.Bold)}
                            Dim martot() As Integer = {400}
                            Dim mar() As Integer = {40}
                            ' The 6 passed to calc_posx and calc_posy equals the number of
                            ' esempio_t strings, so one position is computed per prompt row.
                            Dim x As Object = calc_posx(80, 68, 6, 1)
                            Dim y As Object = calc_posy(130, 70, 6, 1)
                            Dim col1() As Color = {Color.Yellow}
                            ' The first string is the solved example; the five after it are the
                            ' prompts the pupil completes.
                            Dim esempio_t() As String = {"13x2=(10+3)x2=20+6=26", "14x2=(10+4)x2=", "18x2=", "34x3=", "25x4=", "27x3="}
                            p_t(mar, martot, esempio_t, x, y, col1, col, f)
                            ' Answers follow the rows after the example in order, e.g.
                            ' "14x2=(10+4)x2=" expects "20+8=28" and "18x2=" expects
                            ' "(10+8)x2=20+16=36".
                            Dim scrivere_t() As String = {"20+8=28", "(10+8)x2=20+16=36", "(30+4)x3=90+12=102", "(20+5)x4=80+20=100", "(20+7)x3=60+21=81"}
                            ' nx holds 2 to 6, one entry per answer, matching prompt rows 2 to 6
                            ' since row 1 is the example.
                            Dim nx() As Integer = {2, 3, 4, 5, 6}
                            att_scrivi_tab_t_3(scrivere_t, nx, TableData, True)
                        End If
                    Case Is > 1
                        ' Every sub-step after the first calls att_scrivi_tab_t_3 with four zeros
                        ' instead of building the table again.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio02()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim txt As String = "Scomponi il moltiplicando mentalmente e poi risolvi l'espressione, " &
        "come nell'esempio."
                            p_cons8(txt, 95, 14, 12, 8, True, spieg_scrivi_tab_t_3, 1)
                            Dim col() As Color = {Color.Black}
                            Dim f() As Font = {New Font("arial", 18 * FontScale, FontStyle.Bold)}
                            Dim martot() As Integer = {400}
                            Dim mar() As Integer = {40}
                            Dim x As Object = calc_posx(80, 68, 6, 1)
                            Dim y As Object = calc_posy(130, 70, 6, 1)
                            Dim col1() As Color = {Color.Yellow}
                            ' The example skips the written split: 23x2 goes straight to 40+6=46,
                            ' the tens and units each multiplied by 2.
                            Dim esempio_t() As String = {"23x2=40+6=46", "14x4=", "18x3=", "34x4=", "55x4=", "27x5="}
                            p_t(mar, martot, esempio_t, x, y, col1, col, f)
                            ' The same split gives each answer, e.g. "14x4=" expects 40+16=56 and
                            ' "55x4=" expects 200+20=220.
                            Dim scrivere_t() As String = {"40+16=56", "30+24=54", "120+16=136", "200+20=220", "100+35=135"}
                            Dim nx() As Integer = {2, 3, 4, 5, 6}
                            att_scrivi_tab_t_3(scrivere_t, nx, TableData, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio03()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            Dim txt As String = "Adesso scomponi, moltiplica e addiziona tutto mentalmente e poi scrivi " &
                                "il risultato, come nell'esempio."
                            p_cons8(txt, 95, 14, 12, 3, True, spieg_scrivi_tab_t_3, 1)
                            Dim col() As Color = {Color.Black}
                            Dim f() As Font = {New Font("arial", 20 * FontScale, FontStyle.Bold)}
                            Dim martot() As Integer = {200}
                            Dim mar() As Integer = {40}
                            ' Ten rows here, so both position calls take 10, matching the ten
                            ' esempio_t strings.
                            Dim x As Object = calc_posx(155, 68, 10, 1)
                            Dim y As Object = calc_posy(120, 45, 10, 1)
                            Dim col1() As Color = {Color.Yellow}
                            Dim esempio_t() As String = {"12 x 4 = 48", "15 x 5 = ", "15 x 6 = ", "25 x 6 = ", "40 x 4 = ",
                                "28 x 3 = ", "24 x 6 =", "17 x 5 = ", "22 x 6 = ", "33 x 3 = "}
                            p_t(mar, martot, esempio_t, x, y, col1, col, f)
                            ' Nine bare results for rows 2 to 10, e.g. "15 x 5 = " expects 75
                            ' (50+25) and "33 x 3 = " expects 99; row 1, "12 x 4 = 48", is the
                            ' given example.
                            Dim scrivere_t() As String = {"75", "90", "150", "160", "84", "144", "85", "132", "99"}
                            Dim nx() As Integer = {2, 3, 4, 5, 6, 7, 8, 9, 10}
                            att_scrivi_tab_t_3(scrivere_t, nx, TableData, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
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
    Public Sub inizio()
        Select Case MainForm.ResultPanel.Visible
            Case Is = False
                p_schermo()
            Case Is = True
                ' n_intervento is zeroed before scarica_tutto and ritorno run.
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub
    Public Sub prep_int()

        ' Exercises 1 to 3, the routines with code, are flagged 1; exercises 4 to 12 are flagged
        ' 0.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' With ult_eserc 3 and esercx 1, ritorno writes 3 - 1 = 2 to conta_es.
        ult_eserc = 3

        ' Exercise, sub-step and counter fields are reset before prep_intervento runs, so the
        ' session starts at exercise 1, sub-step 1.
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
        ' The value falls by one each time esercx grows, reaching 0 when esercx equals ult_eserc.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no case, so no exercise routine is called.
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
