''' <summary>
''' Builds a run of yes/no reading exercises and picks which one to show from shared module state.
''' prep_int sets that state (the eserc flags, ult_eserc, esercx, CurrentExercise and sotto_es) and
''' then hands over to ScreenPreparer. ritorno writes the remaining-exercise count to
''' MainForm.conta_es and calls the exercise procedure whose number equals esercx. inizio either
''' asks ScreenPreparer to prepare the screen or clears it and calls ritorno, depending on whether
''' MainForm.ResultPanel is visible. Each built exercise checks CurrentExercise and sotto_es, lays
''' out a prompt, a text box, a label and three answer texts, and passes its three expected answers
''' with TableData to att_scrivi_tab_mezzo_t_6. Within this module only prep_int assigns esercx.
''' </summary>
Module ExerciseController

    ''' <summary>
    ''' Builds exercise 1, and acts only while CurrentExercise is 1. With sotto_es 1 the screen is
    ''' built only when memorizza returns "inizio"; any other result does nothing. With sotto_es
    ''' above 1, att_scrivi_tab_mezzo_t_6 is called with zeros instead. With sotto_es 0 or below,
    ''' nothing happens. Exercises 2 to 6 follow the same pattern and differ only in the prompt, the
    ''' name suffix and the answers.
    ''' </summary>
    Private Sub esercizio01()

        ' Within this module only prep_int assigns CurrentExercise, always to 1. The same test
        ' opens each of the six built exercise procedures, so if other code moves CurrentExercise
        ' away from 1, every one of them does nothing.
        If CurrentExercise = 1 Then
            ' sotto_es, like CurrentExercise, is set to 1 by prep_int and by nothing else in this
            ' module. After prep_int, the Case 1 branch below is therefore the one taken.
            Select Case sotto_es
                Case 1
                    ' Only the twelfth argument is given; the other eleven take memorizza's
                    ' defaults. The result is matched as text, and all six exercise procedures
                    ' make this identical call, so memorizza alone decides whether a screen gets
                    ' built.
                    Select Case memorizza(, , , , , , , , , , , True)
                        Case "inizio"

                            Dim attiva_proc 'parte comune a tutti gli esercizi

                            ' ****TESTO****

                            Dim testo_domanda = "Leggi il problema e rispondi alle 3 domande con sì/no. Dopo ogni risposta premi 'Invio'."
                            ' spieg_scrivi_tab_mezzo_t_6 is read at this point on every build, and
                            ' its value reaches p_cons8 as the seventh argument.
                            Dim attiva = spieg_scrivi_tab_mezzo_t_6
                            ' Every exercise procedure passes the same numbers and flag to
                            ' p_cons8; only testo_domanda differs. A layout change made here has
                            ' to be repeated in the other five procedures to keep the screens
                            ' alike.
                            p_cons8(testo_domanda, 80, 14, 12, 1, True, attiva, 3)

                            ' ****TEXTBOX****

                            Dim txtnome = "probl_01"
                            ' The two-digit suffix shared by txtnome and txttag follows the
                            ' exercise number: 01 here, and 02 to 06 in the procedures below. Keep
                            ' the two suffixes equal when copying a procedure for a new exercise.
                            Dim txttag = "f.i.n.e.01"
                            ' The size and position numbers and the white background are identical
                            ' in all six procedures; only the name and tag passed here change
                            ' between exercises.
                            p_rtb(260, 560, 0, 80, Color.White, txtnome, txttag)

                            ' ****LABEL****

                            Dim lblaltezza = {100}
                            ' Each label argument is a one-element array, so p_l2_7 is given
                            ' exactly one label, "Risposte", at the literal position 230, 370.
                            ' lblfont is the only label argument passed as a plain number rather
                            ' than an array.
                            Dim lblbordo = {20}
                            ' lblposx and lblposy are typed As Object, so later in this procedure
                            ' they can hold whatever calc_posx and calc_posy return, not just the
                            ' Integer arrays they start with.
                            Dim lblposx As Object = {230}
                            Dim lblposy As Object = {370}
                            Dim lblcolfondo = {Color.LightCyan}
                            Dim lblnome = {"Risposte"}
                            Dim lblfont = 10
                            p_l2_7(lblbordo, lblaltezza, lblposx, lblposy, lblnome, lblfont, lblcolfondo)

                            ' ****TEXTS****

                            Dim nometxt1 As Object = "Risp 1      "
                            ' The three names are declared As Object, so nometesti below is
                            ' inferred as an Object array. All three end in the same run of
                            ' trailing spaces, and the other exercise procedures use them
                            ' unchanged.
                            Dim nometxt2 As Object = "Risp 2      "
                            Dim nometxt3 As Object = "Risp 3      "
                            Dim colortesti = {Color.Black}
                            ' The size follows FontScale: 12 points at scale 1, 15 at scale 1.25.
                            Dim fonttesto = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                            ' lblaltezza and lblbordo are reused for the answer texts. The label
                            ' call above has already taken the earlier values, so these
                            ' assignments must stay after it.
                            lblaltezza = {150}
                            lblbordo = {30}
                            ' Positions for the answer texts are computed here, while the label
                            ' got literal coordinates. calc_posx and calc_posy receive the same
                            ' third and fourth arguments, and each of the six procedures uses
                            ' exactly these values.
                            lblposx = calc_posx(205, 68, 3, 1)
                            lblposy = calc_posy(420, 38, 3, 1)
                            Dim colorebordo = {Color.Yellow}
                            Dim nometesti = {nometxt1, nometxt2, nometxt3}
                            ' p_t receives the reassigned sizes (150 and 30 instead of the label's
                            ' 100 and 20) and the computed positions. colortesti, fonttesto and
                            ' colorebordo hold one element each, while nometesti holds three.
                            p_t(lblbordo, lblaltezza, nometesti, lblposx, lblposy, colorebordo, colortesti, fonttesto)

                            ' ****SCRIVI RUN TABELLA ****

                            Dim risposta = {"no", "sì", "no"}
                            ' riga numbers the rows 1 to 3 in question order. risposta, riga,
                            ' nometext and lungh each have three elements, matching the three
                            ' questions in the prompt.
                            Dim riga = {1, 2, 3}
                            Dim nometext = {"", "", ""}
                            ' 2 is the length of both "sì" and "no".
                            Dim lungh = {2, 2, 2}
                            Dim azzera_tutto = True
                            ' The expected answers sent here are no, sì, no, using the accented
                            ' "sì" exactly as the prompt spells it. TableData is the only argument
                            ' that is not a local of this procedure. azzera_tutto is True here, as
                            ' it is in every exercise.
                            att_scrivi_tab_mezzo_t_6(risposta, riga, TableData, nometext, lungh, azzera_tutto)

                        Case Else
                    End Select



                Case Is > 1
                    ' All six parameters receive 0 here instead of arrays and TableData. This is
                    ' the only other way the module calls att_scrivi_tab_mezzo_t_6, and the call
                    ' is the same in every exercise procedure.
                    att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)

                Case Else
            End Select



        End If



    End Sub

    ''' <summary>
    ''' Runs the same steps as esercizio01. It differs in three places: the prompt adds that this
    ''' problem changes only one letter from the previous one, the names are probl_02 and
    ''' f.i.n.e.02, and the expected answers are sì, sì, sì.
    ''' </summary>
    Private Sub esercizio02()

        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Select Case memorizza(, , , , , , , , , , , True)
                        Case "inizio"

                            Dim attiva_proc 'parte comune a tutti gli esercizi

                            ' ****TESTO****

                            Dim testo_domanda = "Leggi il problema e rispondi alle 3 domande con sì/no. Dopo ogni risposta premi 'Invio'. (Questo problema è quasi uguale al precedente: è cambiata solo la 'e' che è diventata una 'o'.)"
                            Dim attiva = spieg_scrivi_tab_mezzo_t_6
                            ' The prompt points back to the previous problem, so it depends on
                            ' ritorno calling this procedure for esercx 2, right after esercizio01
                            ' at esercx 1. Reordering the cases in ritorno would make the remark
                            ' refer to a different exercise.
                            p_cons8(testo_domanda, 80, 14, 12, 1, True, attiva, 3)

                            ' ****TEXTBOX****

                            Dim txtnome = "probl_02"
                            Dim txttag = "f.i.n.e.02"
                            p_rtb(260, 560, 0, 80, Color.White, txtnome, txttag)

                            ' ****LABEL****

                            Dim lblaltezza = {100}
                            Dim lblbordo = {20}
                            Dim lblposx As Object = {230}
                            Dim lblposy As Object = {370}
                            Dim lblcolfondo = {Color.LightCyan}
                            Dim lblnome = {"Risposte"}
                            Dim lblfont = 10
                            p_l2_7(lblbordo, lblaltezza, lblposx, lblposy, lblnome, lblfont, lblcolfondo)

                            ' ****TEXTS****

                            Dim nometxt1 As Object = "Risp 1      "
                            Dim nometxt2 As Object = "Risp 2      "
                            Dim nometxt3 As Object = "Risp 3      "
                            Dim colortesti = {Color.Black}
                            Dim fonttesto = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                            lblaltezza = {150}
                            lblbordo = {30}
                            lblposx = calc_posx(205, 68, 3, 1)
                            lblposy = calc_posy(420, 38, 3, 1)
                            Dim colorebordo = {Color.Yellow}
                            Dim nometesti = {nometxt1, nometxt2, nometxt3}
                            p_t(lblbordo, lblaltezza, nometesti, lblposx, lblposy, colorebordo, colortesti, fonttesto)

                            ' ****SCRIVI RUN TABELLA ****

                            Dim risposta = {"sì", "sì", "sì"}
                            Dim riga = {1, 2, 3}
                            Dim nometext = {"", "", ""}
                            Dim lungh = {2, 2, 2}
                            Dim azzera_tutto = True
                            ' All three expected answers are sì. In esercizio01, which has the
                            ' same question structure, the first and third answers were no.
                            att_scrivi_tab_mezzo_t_6(risposta, riga, TableData, nometext, lungh, azzera_tutto)

                        Case Else
                    End Select



                Case Is > 1
                    att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)

                Case Else
            End Select



        End If

    End Sub

    ''' <summary>
    ''' Runs the same steps as esercizio01. Its shorter prompt drops the instruction to press Invio
    ''' after each answer, the names are probl_03 and f.i.n.e.03, and the expected answers are no,
    ''' no, sì.
    ''' </summary>
    Private Sub esercizio03()

        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Select Case memorizza(, , , , , , , , , , , True)
                        Case "inizio"

                            Dim attiva_proc 'parte comune a tutti gli esercizi

                            ' ****TESTO****

                            Dim testo_domanda = "Leggi il problema e rispondi alle 3 domande con sì/no."
                            Dim attiva = spieg_scrivi_tab_mezzo_t_6
                            p_cons8(testo_domanda, 80, 14, 12, 1, True, attiva, 3)

                            ' ****TEXTBOX****

                            Dim txtnome = "probl_03"
                            Dim txttag = "f.i.n.e.03"
                            p_rtb(260, 560, 0, 80, Color.White, txtnome, txttag)

                            ' ****LABEL****

                            Dim lblaltezza = {100}
                            Dim lblbordo = {20}
                            Dim lblposx As Object = {230}
                            Dim lblposy As Object = {370}
                            Dim lblcolfondo = {Color.LightCyan}
                            Dim lblnome = {"Risposte"}
                            Dim lblfont = 10
                            p_l2_7(lblbordo, lblaltezza, lblposx, lblposy, lblnome, lblfont, lblcolfondo)

                            ' ****TEXTS****

                            Dim nometxt1 As Object = "Risp 1      "
                            Dim nometxt2 As Object = "Risp 2      "
                            Dim nometxt3 As Object = "Risp 3      "
                            Dim colortesti = {Color.Black}
                            Dim fonttesto = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                            lblaltezza = {150}
                            lblbordo = {30}
                            lblposx = calc_posx(205, 68, 3, 1)
                            lblposy = calc_posy(420, 38, 3, 1)
                            Dim colorebordo = {Color.Yellow}
                            Dim nometesti = {nometxt1, nometxt2, nometxt3}
                            p_t(lblbordo, lblaltezza, nometesti, lblposx, lblposy, colorebordo, colortesti, fonttesto)

                            ' ****SCRIVI RUN TABELLA ****

                            Dim risposta = {"no", "no", "sì"}
                            Dim riga = {1, 2, 3}
                            Dim nometext = {"", "", ""}
                            Dim lungh = {2, 2, 2}
                            Dim azzera_tutto = True
                            att_scrivi_tab_mezzo_t_6(risposta, riga, TableData, nometext, lungh, azzera_tutto)

                        Case Else
                    End Select


                Case Is > 1
                    att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)

                Case Else
            End Select


        End If

    End Sub

    ''' <summary>
    ''' Runs the same steps as esercizio01. It reuses esercizio02's prompt, which again calls this
    ''' problem a one-letter change from the previous one. The names are probl_04 and f.i.n.e.04,
    ''' and the expected answers are sì, sì, no.
    ''' </summary>
    Private Sub esercizio04()

        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Select Case memorizza(, , , , , , , , , , , True)
                        Case "inizio"

                            Dim attiva_proc 'parte comune a tutti gli esercizi

                            ' ****TESTO****

                            Dim testo_domanda = "Leggi il problema e rispondi alle 3 domande con sì/no. Dopo ogni risposta premi 'Invio'. (Questo problema è quasi uguale al precedente: è cambiata solo la 'e' che è diventata una 'o'.)"
                            Dim attiva = spieg_scrivi_tab_mezzo_t_6
                            ' Here the "previous" problem in the prompt is esercizio03, the one
                            ' ritorno runs at esercx 3. This holds only while the case order in
                            ' ritorno stays as it is.
                            p_cons8(testo_domanda, 80, 14, 12, 1, True, attiva, 3)

                            ' ****TEXTBOX****

                            Dim txtnome = "probl_04"
                            Dim txttag = "f.i.n.e.04"
                            p_rtb(260, 560, 0, 80, Color.White, txtnome, txttag)

                            ' ****LABEL****

                            Dim lblaltezza = {100}
                            Dim lblbordo = {20}
                            Dim lblposx As Object = {230}
                            Dim lblposy As Object = {370}
                            Dim lblcolfondo = {Color.LightCyan}
                            Dim lblnome = {"Risposte"}
                            Dim lblfont = 10
                            p_l2_7(lblbordo, lblaltezza, lblposx, lblposy, lblnome, lblfont, lblcolfondo)

                            ' ****TEXTS****

                            Dim nometxt1 As Object = "Risp 1      "
                            Dim nometxt2 As Object = "Risp 2      "
                            Dim nometxt3 As Object = "Risp 3      "
                            Dim colortesti = {Color.Black}
                            Dim fonttesto = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                            lblaltezza = {150}
                            lblbordo = {30}
                            lblposx = calc_posx(205, 68, 3, 1)
                            lblposy = calc_posy(420, 38, 3, 1)
                            Dim colorebordo = {Color.Yellow}
                            Dim nometesti = {nometxt1, nometxt2, nometxt3}
                            p_t(lblbordo, lblaltezza, nometesti, lblposx, lblposy, colorebordo, colortesti, fonttesto)

                            ' ****SCRIVI RUN TABELLA ****

                            Dim risposta = {"sì", "sì", "no"}
                            Dim riga = {1, 2, 3}
                            Dim nometext = {"", "", ""}
                            Dim lungh = {2, 2, 2}
                            Dim azzera_tutto = True
                            att_scrivi_tab_mezzo_t_6(risposta, riga, TableData, nometext, lungh, azzera_tutto)

                        Case Else
                    End Select



                Case Is > 1
                    att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)

                Case Else
            End Select



        End If

    End Sub

    ''' <summary>
    ''' Runs the same steps as esercizio01. The prompt is the short one from esercizio03, the names
    ''' are probl_05 and f.i.n.e.05, and the expected answers are no, sì, no, the same as
    ''' esercizio01's.
    ''' </summary>
    Private Sub esercizio05()

        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Select Case memorizza(, , , , , , , , , , , True)
                        Case "inizio"

                            Dim attiva_proc 'parte comune a tutti gli esercizi

                            ' ****TESTO****

                            Dim testo_domanda = "Leggi il problema e rispondi alle 3 domande con sì/no."
                            Dim attiva = spieg_scrivi_tab_mezzo_t_6
                            p_cons8(testo_domanda, 80, 14, 12, 1, True, attiva, 3)

                            ' ****TEXTBOX****

                            Dim txtnome = "probl_05"
                            Dim txttag = "f.i.n.e.05"
                            p_rtb(260, 560, 0, 80, Color.White, txtnome, txttag)

                            ' ****LABEL****

                            Dim lblaltezza = {100}
                            Dim lblbordo = {20}
                            Dim lblposx As Object = {230}
                            Dim lblposy As Object = {370}
                            Dim lblcolfondo = {Color.LightCyan}
                            Dim lblnome = {"Risposte"}
                            Dim lblfont = 10
                            p_l2_7(lblbordo, lblaltezza, lblposx, lblposy, lblnome, lblfont, lblcolfondo)

                            ' ****TEXTS****

                            Dim nometxt1 As Object = "Risp 1      "
                            Dim nometxt2 As Object = "Risp 2      "
                            Dim nometxt3 As Object = "Risp 3      "
                            Dim colortesti = {Color.Black}
                            Dim fonttesto = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                            lblaltezza = {150}
                            lblbordo = {30}
                            lblposx = calc_posx(205, 68, 3, 1)
                            lblposy = calc_posy(420, 38, 3, 1)
                            Dim colorebordo = {Color.Yellow}
                            Dim nometesti = {nometxt1, nometxt2, nometxt3}
                            p_t(lblbordo, lblaltezza, nometesti, lblposx, lblposy, colorebordo, colortesti, fonttesto)

                            ' ****SCRIVI RUN TABELLA ****

                            Dim risposta = {"no", "sì", "no"}
                            Dim riga = {1, 2, 3}
                            Dim nometext = {"", "", ""}
                            Dim lungh = {2, 2, 2}
                            Dim azzera_tutto = True
                            att_scrivi_tab_mezzo_t_6(risposta, riga, TableData, nometext, lungh, azzera_tutto)

                        Case Else
                    End Select



                Case Is > 1
                    att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)

                Case Else
            End Select



        End If


    End Sub

    ''' <summary>
    ''' Runs the same steps as esercizio01. It reuses esercizio02's prompt, the names are probl_06
    ''' and f.i.n.e.06, and the expected answers are sì, sì, no, the same as esercizio04's.
    ''' </summary>
    Private Sub esercizio06()

        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Select Case memorizza(, , , , , , , , , , , True)
                        Case "inizio"

                            Dim attiva_proc 'parte comune a tutti gli esercizi

                            ' ****TESTO****

                            Dim testo_domanda = "Leggi il problema e rispondi alle 3 domande con sì/no. Dopo ogni risposta premi 'Invio'. (Questo problema è quasi uguale al precedente: è cambiata solo la 'e' che è diventata una 'o'.)"
                            Dim attiva = spieg_scrivi_tab_mezzo_t_6
                            ' The prompt's "previous" problem is esercizio05, which ritorno
                            ' reaches at esercx 5. The one-letter remark depends on those two
                            ' procedures staying adjacent in the dispatch.
                            p_cons8(testo_domanda, 80, 14, 12, 1, True, attiva, 3)

                            ' ****TEXTBOX****

                            Dim txtnome = "probl_06"
                            Dim txttag = "f.i.n.e.06"
                            p_rtb(260, 560, 0, 80, Color.White, txtnome, txttag)

                            ' ****LABEL****

                            Dim lblaltezza = {100}
                            Dim lblbordo = {20}
                            Dim lblposx As Object = {230}
                            Dim lblposy As Object = {370}
                            Dim lblcolfondo = {Color.LightCyan}
                            Dim lblnome = {"Risposte"}
                            Dim lblfont = 10
                            p_l2_7(lblbordo, lblaltezza, lblposx, lblposy, lblnome, lblfont, lblcolfondo)

                            ' ****TEXTS****

                            Dim nometxt1 As Object = "Risp 1      "
                            Dim nometxt2 As Object = "Risp 2      "
                            Dim nometxt3 As Object = "Risp 3      "
                            Dim colortesti = {Color.Black}
                            Dim fonttesto = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                            lblaltezza = {150}
                            lblbordo = {30}
                            lblposx = calc_posx(205, 68, 3, 1)
                            lblposy = calc_posy(420, 38, 3, 1)
                            Dim colorebordo = {Color.Yellow}
                            Dim nometesti = {nometxt1, nometxt2, nometxt3}
                            p_t(lblbordo, lblaltezza, nometesti, lblposx, lblposy, colorebordo, colortesti, fonttesto)

                            ' ****SCRIVI RUN TABELLA ****

                            Dim risposta = {"sì", "sì", "no"}
                            Dim riga = {1, 2, 3}
                            Dim nometext = {"", "", ""}
                            Dim lungh = {2, 2, 2}
                            Dim azzera_tutto = True
                            att_scrivi_tab_mezzo_t_6(risposta, riga, TableData, nometext, lungh, azzera_tutto)

                        Case Else
                    End Select



                Case Is > 1
                    att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)

                Case Else
            End Select



        End If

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


    '###################################################################################################

    Public Sub inizio()
        ' The Boolean result picks the branch. A hidden panel prepares the screen; a visible one
        ' rebuilds the current exercise.
        Select Case MainForm.ResultPanel.Visible = True
            Case False
                ' This branch does not call ritorno, so no exercise procedure runs and conta_es is
                ' not rewritten here.
                ScreenPreparer.p_schermo()

            Case True
                ' n_intervento is zeroed and scarica_tutto runs before ritorno, so the exercise is
                ' rebuilt only after both.
                n_intervento = 0
                scarica_tutto()
                ' inizio never changes esercx, so the exercise rebuilt is whichever one esercx
                ' already names. With prep_int's value 1, that is esercizio01, and the counter
                ' shows 5.
                ritorno()
        End Select

    End Sub

    ''' <summary>
    ''' Resets the module state that ritorno and the exercise procedures read, then calls
    ''' ScreenPreparer.prep_intervento. The counter, the choice of exercise and the branch taken
    ''' inside each procedure all come from the values assigned here.
    ''' </summary>
    Public Sub prep_int() 'inserisci
        ' Indexes 1 to 12 of eserc are written, one for each case in ritorno's dispatch.
        eserc(1) = 1 '0 = non fatto, 1 = fatto
        eserc(2) = 1 '0 = non fatto, 1 = fatto
        eserc(3) = 1 '0 = non fatto, 1 = fatto
        eserc(4) = 1 '0 = non fatto, 1 = fatto
        eserc(5) = 1 '0 = non fatto, 1 = fatto
        eserc(6) = 1 '0 = non fatto, 1 = fatto
        eserc(7) = 2 '0 = non fatto, 1 = fatto
        eserc(8) = 3 '0 = non fatto, 1 = fatto
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0 '0 = non fatto, 1 = fatto
        eserc(12) = 0 '0 = non fatto, 1 = fatto
        ' The remaining count in ritorno is ult_eserc minus esercx, so this value sets the
        ' exercise at which the counter reaches 0.
        ult_eserc = 6
        ' ritorno reads esercx both for the counter and for the dispatch. A ritorno call after
        ' this point therefore runs esercizio01 and shows 6 minus 1, which is 5.
        esercx = 1 'valorizzare il primo esercizio
        ' Every exercise procedure does nothing unless CurrentExercise is 1.
        CurrentExercise = 1
        ' With sotto_es 1, an exercise procedure takes its screen-building branch; values above 1
        ' take the other branch.
        sotto_es = 1
        ' sotto_sotto_es and NumberCount are reset here with the rest of the state, but nothing in
        ' this module reads them.
        sotto_sotto_es = 1
        NumberCount = 0
        'attiva la preparazione schermo sopra definita
        ScreenPreparer.prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry that redraws the current exercise without touching the state set in prep_int.
    ''' </summary>
    Public Sub ritorno_int() 'attiva
        ' Goes straight to ritorno. Unlike the visible-panel branch of inizio, it neither zeroes
        ' n_intervento nor calls scarica_tutto first.
        ritorno()
    End Sub

    ''' <summary>
    ''' Reached from inizio and ritorno_int. It reads esercx and ult_eserc but changes neither, so
    ''' calling it twice in a row writes the same counter and calls the same exercise procedure.
    ''' </summary>
    Private Sub ritorno()

        ' The counter shows how many exercises remain after the current one. With ult_eserc 6 it
        ' shows 5 at esercx 1 and 0 at esercx 6. It is written before the dispatch, so it still
        ' changes when esercx is outside 1 to 12 and no exercise runs.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Only values 1 to 12 call an exercise procedure; any other esercx leaves the screen as it
        ' is.
        Select Case esercx
            ' Each case calls the procedure whose two-digit suffix equals esercx. To add an
            ' exercise, the matching case, the eserc entry and ult_eserc in prep_int have to
            ' agree.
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
