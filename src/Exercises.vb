''' <summary>
''' Runs a lesson of five division exercises: splitting an array of objects into columns (how many
''' per column), putting it in rows of a given size (how many rows), then three single-screen sets
''' of sentences on sharing, grouping and writing the division. prep_int declares 4, 4, 1, 1 and 1
''' items with ult_eserc 5, and ritorno dispatches on esercx. Each exercise sub picks its item by
''' CurrentExercise; on step 1 it builds the screen only when the last recorded control is "inizio",
''' clearing the previous screen first with scarica_es. Later steps only call the item's activator
''' again with zeros.
''' </summary>
Module Exercises

    Private Sub esercizio01()
        ' ripartizione: gli oggetti dello schieramento divisi in colonne
        Select Case CurrentExercise
            ' Items 1 to 4 share one body. nr x nc objects in nc columns leave nr in each, so nr
            ' is the answer: item 3 gives 12 objects in 2 columns, answer 6.
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case Is = 1
                        ' Eleven empty arguments then True: the same read of the stored control as
                        ' Game.memorizza's position 12.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' Finish clears the screen only when the exercise changes, so each
                            ' item removes the previous item's array here.
                            scarica_es()
                            Dim testo As String
                            Dim r0x, nr, nc
                            ' Choose has four values, one for each item allowed by the Case above.
                            nc = Choose(CurrentExercise, 3, 4, 2, 5)
                            nr = Choose(CurrentExercise, 4, 2, 6, 3)
                            ' Only item 1 gets the full instructions; items 2 to 4 get a short
                            ' question.
                            If CurrentExercise = 1 Then
                                testo = "Questi " & nr * nc & " oggetti sono divisi in parti uguali in " & nc & " colonne. Scrivi nel cartellino giallo quanti oggetti ci sono in ogni colonna e poi premi il tasto 'Invio' della tastiera."
                            Else
                                testo = nr * nc & " oggetti divisi in " & nc & " colonne: quanti in ogni colonna?"
                            End If
                            p_cons8(testo, 90, 12, 12, 9, True, spieg_scrivi_tab_t_3, 2)
                            r0x = mag_imm_picturebox(401)
                            ' The array is nr by nc, drawn with the image from
                            ' mag_imm_picturebox(401) and the same key 401.
                            p_schier(50, 560, 60, 56, 8, 8, nr, nc, r0x, 0.7, Color.BlueViolet, Brushes.Black, 401, 10, 3)
                            p_t4({40}, {150}, {""}, {400}, {90}, {Color.Yellow}, {Color.Black}, {New Font("arial", 24 * FontScale, FontStyle.Bold)})
                            ' The single yellow box is slot 1, checked against nr as text.
                            att_scrivi_tab_t4_3({CStr(nr)}, {1}, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t4_3(0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Same body as esercizio01 with other sizes: nr x nc objects in rows of nc make nr rows, so
    ''' item 1 gives 12 objects in rows of 4, answer 3.
    ''' </summary>
    Private Sub esercizio02()
        ' contenenza: gli oggetti dello schieramento messi in file da nc
        Select Case CurrentExercise
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case Is = 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            Dim testo As String
                            Dim r0x, nr, nc
                            nc = Choose(CurrentExercise, 4, 6, 3, 5)
                            nr = Choose(CurrentExercise, 3, 2, 5, 4)
                            If CurrentExercise = 1 Then
                                testo = "Questi " & nr * nc & " oggetti sono messi in file da " & nc & ". Scrivi nel cartellino giallo quante file si formano e poi premi il tasto 'Invio' della tastiera."
                            Else
                                testo = nr * nc & " oggetti in file da " & nc & ": quante file?"
                            End If
                            p_cons8(testo, 90, 12, 12, 9, True, spieg_scrivi_tab_t_3, 2)
                            r0x = mag_imm_picturebox(402)
                            p_schier(50, 550, 55, 55, 8, 8, nr, nc, r0x, 0.2, Color.Red, Brushes.Black, 402, 10, 3)
                            p_t4({40}, {150}, {""}, {400}, {90}, {Color.Yellow}, {Color.Black}, {New Font("arial", 24 * FontScale, FontStyle.Bold)})
                            att_scrivi_tab_t4_3({CStr(nr)}, {1}, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t4_3(0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Single item: five sentences in one column, calc_posx(20, 0, 5, 1) giving x 20 for all and
    ''' calc_posy(150, 70, 5, 1) giving y 150, 220, 290, 360, 430. The answers 12:3=4, 10:2=5,
    ''' 20:4=5, 18:6=3, 16:2=8 go to slots 1 to 5.
    ''' </summary>
    Private Sub esercizio03()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case Is = 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            Dim testo As String = "Dividere vuol dire anche distribuire in parti uguali. Completa ogni frase con il numero giusto e premi 'Invio'."
                            p_cons8(testo, 110, 14, 12, 6, True, spieg_scrivi, 1)
                            p_t({40}, {520}, {"12 caramelle in 3 sacchetti: in ogni sacchetto ", "10 matite a 2 bambini: a ogni bambino ", "20 fiori in 4 vasi: in ogni vaso ", "18 biglie a 6 amici: a ogni amico ", "16 libri su 2 scaffali: su ogni scaffale "},
                                calc_posx(20, 0, 5, 1), calc_posy(150, 70, 5, 1),
                                {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * FontScale, FontStyle.Bold)})
                            att_scrivi_tab_t_3({"4", "5", "5", "3", "8"}, {1, 2, 3, 4, 5}, TableData, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Grouping by size, same layout: 15:5=3, 14:2=7, 24:6=4, 21:7=3, 30:10=3.
    ''' </summary>
    Private Sub esercizio04()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case Is = 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            Dim testo As String = "Dividere vuol dire anche raggruppare: trovare quante volte un numero è contenuto in un altro. Completa ogni frase e premi 'Invio'."
                            p_cons8(testo, 110, 14, 12, 6, True, spieg_scrivi, 1)
                            p_t({40}, {520}, {"15 uova in scatole da 5: le scatole sono ", "14 calze in paia da 2: le paia sono ", "24 bibite in casse da 6: le casse sono ", "21 bambini in squadre da 7: le squadre sono ", "30 euro in banconote da 10: le banconote sono "},
                                calc_posx(20, 0, 5, 1), calc_posy(150, 70, 5, 1),
                                {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * FontScale, FontStyle.Bold)})
                            att_scrivi_tab_t_3({"3", "7", "4", "3", "3"}, {1, 2, 3, 4, 5}, TableData, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio05()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case Is = 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            Dim testo As String = "Scrivi nella colonna di destra la divisione che risolve ogni situazione, con il risultato (esempio: 12:3=4)."
                            p_cons8(testo, 110, 14, 12, 6, True, spieg_scrivi_tab_t4_3, 1)
                            ' Eight texts in two columns: calc_posx(20, 340, 4, 2) alternates x 20
                            ' and 360, and calc_posy(150, 70, 4, 2) gives y 150, 150, 220, 220 and
                            ' so on. Odd slots hold the situations (width 330) and even slots are
                            ' empty boxes (width 180).
                            p_t({40}, {330, 180, 330, 180, 330, 180, 330, 180}, {"20 figurine fra 4 amici", "", "35 mele in cesti da 5", "", "27 fogli a 3 alunni", "", "32 ruote, 4 per auto", ""},
                                calc_posx(20, 340, 4, 2), calc_posy(150, 70, 4, 2),
                                {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * FontScale, FontStyle.Bold)})
                            ' Answers go to the empty slots 2, 4, 6, 8 as full divisions with
                            ' their result.
                            att_scrivi_tab_t_3({"20:4=5", "35:5=7", "27:3=9", "32:4=8"}, {2, 4, 6, 8}, TableData, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Empty: eserc(6) to eserc(12) are 0 and ult_eserc is 5, so Finish ends the lesson before
    ''' esercx reaches 6.
    ''' </summary>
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
    ''' Same flow as in the other lesson modules: p_schermo when the result panel is hidden,
    ''' otherwise clear everything and dispatch again.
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
        ' Counts match the branches: 4 items each in esercizio01 and esercizio02, one in each of
        ' esercizio03 to esercizio05.
        eserc(1) = 4
        eserc(2) = 4
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 5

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
        ' Exercises left after the current one, from 4 during esercizio01 down to 0 during
        ' esercizio05.
        MainForm.conta_es.text = ult_eserc - esercx
        Select Case esercx
            Case 1 : esercizio01()
            Case 2 : esercizio02()
            Case 3 : esercizio03()
            Case 4 : esercizio04()
            Case 5 : esercizio05()
            Case 6 : esercizio06()
            Case 7 : esercizio07()
            Case 8 : esercizio08()
            Case 9 : esercizio09()
            Case 10 : esercizio10()
            Case 11 : esercizio11()
            Case 12 : esercizio12()
        End Select
    End Sub
End Module
