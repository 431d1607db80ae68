''' <summary>
''' Runs two step-by-step word problems that the learner solves on screen, plus ten empty exercise
''' slots. Control enters through inizio or ritorno_int. Both reach ritorno, which picks an
''' esercizio routine from esercx, and that routine branches on the shared globals CurrentExercise
''' (the step) and sotto_es (the sub-step). prep_int must run first: it fills eserc with each
''' exercise's step count, sets ult_eserc and resets the step counters before prep_intervento. Every
''' step does its screen setup only when memorizza returns "inizio", then hands input checking to an
''' att_ routine.
''' </summary>
Module ExerciseController4

    ''' <summary>
    ''' Seven steps, one per CurrentExercise value. The worked numbers give the problem: sides 30
    ''' and 20, so the perimeter is 30+30+20+20 = 100, and 100 - 3 for the opening leaves 97. The
    ''' learner fills in the data, writes both operations and then both answers.
    ''' </summary>
    Private Sub esercizio01()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        ' memorizza is called with only its twelfth argument set to True. The
                        ' drawing below runs only when it returns "inizio", and any other result
                        ' leaves this sub-step without effect. Every step in this module uses this
                        ' same guard.
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"

                                ' Opening step: it shows the instructions, the problem text, one
                                ' picture, the data lines, two empty answer labels and the column
                                ' titles, then waits through att_niente.
                                Dim dati As String = "Risolvi questo problema a due operazioni. Premi 'Continua' per incominciare."
                                p_cons8(dati, 90, 14, 12, 9, True, "", 3)

                                '*********************************** STAMPA DEL TESTO ****************************************************************

                                p_rtb(120, 560, 0, 90, Color.Yellow, "probl_15", "f.i.n.e.15")

                                '*********************************** STAMPA DELLE IMMAGINI *****************************************************

                                Dim indici(0), indici2(0), pos_x_im(0), pos_y(0) As Integer
                                ' This is a Double here, so the picture is scaled by 0.9;
                                ' esercizio02 declares the same array as Integer with 1.
                                Dim dimens_y_im(0) As Double

                                ' The four one-element arrays are parallel, and element 0 of each
                                ' describes the single picture passed to p_im2. indici2 keeps its
                                ' default 0.
                                pos_x_im(0) = 310
                                pos_y(0) = 340
                                dimens_y_im(0) = 0.9

                                indici(0) = 417

                                p_im2(pos_x_im, pos_y, indici, dimens_y_im, indici2)

                                '********************************************* STAMPA TESTO SU RETTANGOLO **************************************************

                                Dim a1 As String = "Apertura dell'orto =  "
                                Dim a2 As String = "Lunghezza dell'orto = "
                                Dim a3 As String = "Larghezza dell'orto = "
                                ' The dotted gaps in a4 and a5 line up with the answers asked for
                                ' at steps 5 and 6, which end in " metri." and " metri di rete
                                ' metallica." with the values 100 and 97.
                                Dim a4 As String = "Il perimetro dell'orto misura ....... metri."
                                Dim a5 As String = "Per recintare l'orto servono ....... metri di rete metallica."

                                Dim fonts() As Font = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                                Dim colore(0) As Color
                                colore(0) = Color.Black
                                Dim colore_sfondo(0) As Color
                                colore_sfondo(0) = Color.Yellow
                                ' Entries match frasi by index: a1 to a3 take 300 and a4 to a5
                                ' take 550, while pos_x moves 30 between neighbouring lines.
                                ' fonts, colors and dimens_x have one element each, shared by all
                                ' five lines.
                                Dim dimens_y() As Integer = {300, 300, 300, 550, 550}
                                Dim dimens_x() As Integer = {28}
                                Dim rettang() As Integer = {1, 1, 1, 1, 1}
                                Dim pos_x() As Integer = {250, 280, 310, 540, 570}
                                Dim frasi() As Object = {a1, a2, a3, a4, a5}
                                p_t(dimens_x, dimens_y, frasi, rettang, pos_x, colore_sfondo, colore, fonts)


                                '******************************* STAMPA TESTO SU CASELLE ETICHETTE******************************************************

                                dimens_y = {250}
                                dimens_x = {30}
                                rettang = {1, 1}
                                pos_x = {419, 454}
                                colore_sfondo = {Color.White}
                                Dim aa(1) As String
                                aa(0) = "" : aa(1) = ""
                                Dim font_size As Integer = 14

                                p_t2_7(dimens_y, dimens_x, rettang, pos_x, colore_sfondo, aa, font_size)

                                '********************************* SCRITTE DEI TITOLI ***********************************************************

                                dimens_y = {100}
                                dimens_x = {20}
                                rettang = {1, 1, 1}
                                pos_x = {230, 400, 520}
                                Dim frasi1 As String() = {"Dati", "Operazioni", "Risposte"}
                                Dim colore_prim() As Color = {Color.LightCyan}
                                Dim font_p As Integer = 10

                                p_l2_7(dimens_x, dimens_y, rettang, pos_x, frasi1, font_p, colore_prim)

                                '**************************** FINE problema ************************************************

                                att_niente()

                        End Select
                    ' Sub-steps past the first only call att_niente again and redraw nothing.
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                Dim dati As String = "Completa la sezione dati scrivendo il numero relativo a quel dato e l'eventuale marca."
                                p_cons3(dati, spieg_scrivi, 2)
                                Dim indici1() As Integer = {1, 2, 3}
                                Dim [let] As String() = {"3m", "30m", "20m"}
                                Dim correz As Boolean = True

                                att_scrivi_tab_t_3([let], indici1, TableData, correz)


                        End Select
                    ' Later sub-steps call the same checker with zeros instead of the arrays given
                    ' at sub-step 1.
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)

                End Select
            ' Step 3 accepts any of the six orderings of two 30s and two 20s (4!/(2!·2!) = 6),
            ' each one summing to 100.
            Case 3
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                Dim dati As String = "Scrivi nel cartellino bianco la prima operazione con il risultato e poi premi 'Invio'."
                                p_cons1(dati)

                                Dim [let](5) As String
                                [let](0) = "30+30+20+20=100" : [let](1) = "30+20+30+20=100" : [let](2) = "30+20+20+30=100" : [let](3) = "20+20+30+30=100"
                                [let](4) = "20+30+20+30=100" : [let](5) = "20+30+30+20=100"

                                ' The second argument picks the target label: 1 here for the first
                                ' operation, 2 at step 4.
                                att_scrivi_etich_mult_t2_3([let], 1, True)

                        End Select

                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"

                                Dim dati As String = "Scrivi nel secondo cartellino bianco la seconda operazione con il risultato e poi premi 'Invio'."
                                p_cons3(dati, "", 3)

                                Dim [let](1) As String
                                ' Both accepted forms are the same string, 100-3=97.
                                [let](0) = "100-3=97" : [let](1) = "100-3=97"
                                att_scrivi_etich_mult_t2_3([let], 2, True)


                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            ' Steps 5 and 6 take the two answers into TableData(4) and TableData(5), the lines
            ' placed by a4 and a5. Unlike most steps, the later sub-step repeats the full call
            ' with the same arguments.
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                Dim dati As String = "Completa il cartellino con la prima risposta."
                                Dim dati1 As String = spieg_scrivi_etich_mezzo_t
                                p_cons3(dati, dati1, 1)
                                Dim dati2 = "100" : Dim dati3 = " metri."
                                att_scrivi_etich_mezzo_t(dati2, TableData(4), dati3, 7, True)


                        End Select
                    Case Is > 1
                        Dim dati = "100" : Dim dati1 = " metri."
                        att_scrivi_etich_mezzo_t(dati, TableData(4), dati1, 7, True)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                Dim dati As String = "Completa il cartellino con la seconda risposta."
                                Dim dati1 As String = spieg_scrivi_etich_mezzo_t
                                p_cons3(dati, dati1, 1)
                                Dim dati2 = "97" : Dim dati3 = " metri di rete metallica."
                                att_scrivi_etich_mezzo_t(dati2, TableData(5), dati3, 7, True)


                        End Select
                    Case Is > 1
                        Dim dati = "97" : Dim dati1 = " metri di rete metallica."
                        att_scrivi_etich_mezzo_t(dati, TableData(5), dati1, 7, True)
                End Select
            ' Final step: it only shows the closing message and waits.
            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"

                                Dim dati As String = "Il problema  è finito, puoi procedere."
                                p_cons1(dati)

                                att_niente()

                        End Select
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Eight steps. From the accepted answers, a square side of 76 gives 76x4 = 304, and taking
    ''' away the 8,5 opening gives 304 - 8,5 = 295,5. Decimals are written with a comma throughout.
    ''' Steps 4 and 6 run each operation digit by digit on a grid.
    ''' </summary>
    Private Sub esercizio02()
        Select Case CurrentExercise
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                Dim dati As String = "Risolvi questo problema a due operazioni. Premi 'Continua' per incominciare."
                                p_cons8(dati, 90, 18, 12, 9, True, "", 3)

                                '*********************************** STAMPA DEL TESTO **********************************************************

                                p_rtb(120, 560, 0, 90, Color.Yellow, "probl_16", "f.i.n.e.16")

                                '*********************************** STAMPA DELLE IMMAGINI *****************************************************

                                Dim indici(0), indici2(0), pos_x_im(0), pos_y(0) As Integer
                                ' Declared Integer with scale 1, against the Double 0.9 in
                                ' esercizio01.
                                Dim dimens_y_im(0) As Integer

                                pos_x_im(0) = 340
                                pos_y(0) = 350
                                dimens_y_im(0) = 1

                                indici(0) = 418

                                p_im2(pos_x_im, pos_y, indici, dimens_y_im, indici2)

                                '********************************************* STAMPA TESTO SU RETTANGOLO **************************************************

                                Dim a1 As String = "Apertura =  "
                                Dim a2 As String = "Lato = "
                                Dim a3 As String = "Guadagno di 1 kg di pane = "
                                Dim a5 As String = "Per recintare la piazza servono ....... metri di rete metallica."

                                Dim fonts() As Font = {New Font("arial", 12 * FontScale, FontStyle.Bold)}
                                Dim colore(0) As Color
                                colore(0) = Color.Black
                                Dim colore_sfondo(0) As Color
                                colore_sfondo(0) = Color.Yellow
                                ' Only four phrase lines are drawn: the data lines a1 to a3 and
                                ' the a5 answer line at 550.
                                Dim dimens_y() As Integer = {250, 250, 250, 550}
                                Dim dimens_x() As Integer = {28}
                                Dim rettang() As Integer = {1, 1, 1, 1}
                                Dim pos_x() As Integer = {250, 280, 310, 540}
                                Dim frasi() As Object = {a1, a2, a3, a5}
                                p_t(dimens_x, dimens_y, frasi, rettang, pos_x, colore_sfondo, colore, fonts)


                                '******************************* STAMPA TESTO SU CASELLE ETICHETTE******************************************************

                                TableData(3).Visible = False


                                dimens_y = {250}
                                dimens_x = {30}
                                rettang = {1, 1}
                                pos_x = {419, 454}
                                colore_sfondo = {Color.White}
                                Dim aa(1) As String
                                aa(0) = "" : aa(1) = ""
                                Dim font_size As Integer = 14

                                p_t2_7(dimens_y, dimens_x, rettang, pos_x, colore_sfondo, aa, font_size)

                                '********************************* SCRITTE DEI TITOLI ***********************************************************

                                dimens_y = {100}
                                dimens_x = {20}
                                rettang = {1, 1, 1}
                                pos_x = {230, 400, 520}
                                ' "Risposta" is singular because this problem asks for one answer
                                ' line.
                                Dim frasi1 As String() = {"Dati", "Operazioni", "Risposta"}
                                Dim colore_prim() As Color = {Color.LightCyan}
                                Dim font_p As Integer = 10

                                p_l2_7(dimens_x, dimens_y, rettang, pos_x, frasi1, font_p, colore_prim)

                                '**************************** FINE problema ************************************************

                                att_niente()


                        End Select
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                Dim dati As String = "Completa la sezione dati scrivendo il numero relativo a quel dato."
                                p_cons3(dati, spieg_scrivi, 2)
                                Dim indici1() As Integer = {1, 2, 3}
                                ' Decimal data use a comma, as in "8,5m", so the learner's entry
                                ' is compared in that form.
                                Dim [let]() As String = {"8,5m", "76m"}
                                Dim correz As Boolean = True

                                att_scrivi_tab_ucase_t_3([let], indici1, TableData, correz)


                        End Select
                    Case Is > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)

                End Select
            Case 3
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                Dim dati As String = "Scrivi nel cartellino bianco la prima operazione senza risultato e poi premi 'Invio'."
                                ' Sets the console font to 14 pt times FontScale before this
                                ' instruction is printed. Later steps keep whatever font this
                                ' leaves.
                                MainForm.porta_cons.Font = New Font("arial", 14 * FontScale, FontStyle.Bold)
                                p_cons1(dati)

                                Dim [let](3) As String
                                ' Accepts the product in either order, with or without a trailing
                                ' "=": 76x4, 76x4=, 4x76 or 4x76=.
                                [let](0) = "76x4=" : [let](1) = "76x4" : [let](2) = "4x76=" : [let](3) = "4x76"

                                att_scrivi_etich_mult_t2_3([let], 1, True)

                        End Select
                    ' Unlike the other steps, later sub-steps pass the same four accepted forms
                    ' again instead of zeros.
                    Case Is > 1
                        Dim [let](3) As String
                        [let](0) = "76x4=" : [let](1) = "76x4" : [let](2) = "4x76=" : [let](3) = "4x76"


                        att_scrivi_etich_mult_t2_3([let], 1, True)
                End Select

            Case 4
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"

                                Dim dati As String = "Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco)."
                                Dim dati1 = spieg_operaz
                                p_cons3(dati, dati1, 1)

                                ' Lays out "76 x 4 =" on the grid. Each string in let goes to the
                                ' cell given by the same index in pos_x and pos_y, so "7" is at
                                ' (3,2), "6" at (4,2), "x" at (5,2), "4" at (4,3) and "=" at
                                ' (5,3).
                                Dim [let]() As String = {"7", "6", "x", "4", "="}
                                Dim pos_x() As Integer = {3, 4, 5, 4, 5}
                                Dim pos_y() As Integer = {2, 2, 2, 3, 3}
                                Dim indici() As Integer = {2}
                                Dim vel() As Integer = {4}
                                Dim ind_sim() As Integer = {4}
                                Dim es As Integer = 1
                                Dim dimens_x As Integer = 18
                                Dim sfondo As Integer = 6
                                Dim colore_car As Integer = 5


                                p_operaz(330, 350, 30, 30, sfondo, colore_car, [let], pos_x, pos_y, indici, vel, ind_sim, dimens_x, es)


                                Dim frase_correz2 As String = "Scrivi il risultato"
                                ' The result digits are listed units first: "4" goes to column 4,
                                ' "0" to 3 and "3" to 2, all on row 4. Read left to right, that
                                ' gives 304.
                                [let] = {"4", "0", "3"}
                                pos_x = {4, 3, 2}
                                pos_y = {4, 4, 4}


                                ' no_err1 and fr_em1 each hold a single zero; fr_correz1 holds the
                                ' one correction prompt.
                                Dim no_err1(0) As Integer
                                Dim fr_correz1() As Object = {frase_correz2}
                                Dim fr_em1(0) As Integer

                                att_operaz([let], pos_x, pos_y, no_err1, fr_correz1, fr_em1, sfondo, colore_car, es)

                        End Select
                    Case Is > 1
                        att_operaz(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                ' Clears the grid from step 4 before moving on. It hides grid
                                ' cells 1 to 50 and line labels 1 to 10, empties the labels' tags
                                ' and hides the cursor. It then writes the finished first
                                ' operation into t2_t(1).
                                For LoopIndex = 1 To 50
                                    op_t(LoopIndex).visible = False
                                Next
                                For LoopIndex = 1 To 10
                                    LineLabels(LoopIndex).visible = False
                                Next
                                For LoopIndex = 1 To 10
                                    LineLabels(LoopIndex).tag = ""
                                Next
                                MainForm.curs.Visible = False
                                t2_t(1).Text = "76 x 4 = 304"
                                Dim dati As String = "Scrivi nel secondo cartellino bianco la seconda operazione senza il risultato e poi premi 'Invio'."
                                p_cons3(dati, "", 3)
                                Dim [let](1) As String

                                ' Accepts the subtraction with or without "=". The learner must
                                ' write the comma, as in 8,5.
                                [let](0) = "304-8,5" : [let](1) = "304-8,5="
                                att_scrivi_etich_mult_t2_3([let], 2, True)


                        End Select
                    Case Is > 1
                        att_scrivi_etich_mult_t2_3(0, 0, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                Dim dati As String = "Esegui l'operazione sul quadrettato (leggi le spiegazioni a fianco)."
                                Dim dati1 = spieg_operaz
                                p_cons3(dati, dati1, 1)

                                ' "8," takes a single cell, so the decimal comma sits with the 8
                                ' at column 4 and the 5 is at column 5. 304 is at columns 2 to 4
                                ' of row 2.
                                Dim [let]() As String = {"3", "0", "4", "-", "8,", "5", "="}
                                Dim pos_x() As Integer = {2, 3, 4, 6, 4, 5, 6}
                                Dim pos_y() As Integer = {2, 2, 2, 2, 3, 3, 3}
                                Dim indici() As Integer = {2}
                                Dim vel() As Integer = {4}
                                Dim ind_sim() As Integer = {5}
                                Dim es As Integer = 1
                                Dim dimens_x As Integer = 14
                                Dim sfondo As Integer = 7
                                Dim colore_car As Integer = 5

                                p_operaz(330, 350, 30, 30, sfondo, colore_car, [let], pos_x, pos_y, indici, vel, ind_sim, dimens_x, es)


                                Dim frase_correz2 As String = "Scrivi il risultato"
                                ' Units first again: 5 at column 5, 5 at 4, 9 at 3 and 2 at 2,
                                ' with the comma also at column 4. Read left to right this is
                                ' 295,5, which is 304 - 8,5.
                                [let] = {"5", "5", "9", "2", ","}
                                pos_x = {5, 4, 3, 2, 4}
                                pos_y = {4, 4, 4, 4, 4}


                                ' Unlike step 4, no_err1 holds 7 rather than 0. The call goes to
                                ' att_operaz_virgola, the comma-aware checker.
                                Dim no_err1() As Integer = {7}
                                Dim fr_correz1() As Object = {frase_correz2}
                                Dim fr_em1(0) As Integer
                                es = 1

                                att_operaz_virgola([let], pos_x, pos_y, no_err1, fr_correz1, fr_em1, sfondo, colore_car, es)

                        End Select
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                ' Hides grid cells 1 to 35 (step 5 hid 1 to 50) and line labels 1
                                ' to 10, then writes the second finished operation into t2_t(2).
                                For LoopIndex = 1 To 35
                                    op_t(LoopIndex).visible = False
                                Next
                                For LoopIndex = 1 To 10
                                    LineLabels(LoopIndex).visible = False
                                Next
                                MainForm.curs.Visible = False
                                t2_t(2).Text = "304 - 8,5 = 295,5"

                                Dim dati As String = "Completa il cartellino con la risposta."
                                Dim dati1 As String = spieg_scrivi_etich_mezzo_t
                                p_cons3(dati, dati1, 1)
                                Dim dati2 = "295,5" : Dim dati3 = " metri di rete metallica."
                                ' The target is given as the number 4, where esercizio01 passed
                                ' TableData(4) itself.
                                att_scrivi_etich_mezzo_t_5(dati2, 4, dati3, 7, True)
                        End Select
                    Case Is > 1
                        att_scrivi_etich_mezzo_t_5(0, 0, 0, 0, 0)
                End Select
            Case 8
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"

                                Dim dati As String = "Il problema  è finito, puoi procedere."
                                p_cons1(dati)

                                att_niente()

                        End Select
                    Case Is > 1
                        att_niente()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' esercizio03 to esercizio12 have no body, so selecting them in ritorno draws nothing.
    ''' prep_int gives them a step count of 0.
    ''' </summary>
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
    ''' When ResultPanel is hidden, this only calls p_schermo. When it is visible, it zeroes
    ''' n_intervento, calls scarica_tutto and re-enters the current exercise through ritorno.
    ''' </summary>
    Sub inizio()
        Select Case MainForm.ResultPanel.Visible
            Case False

                p_schermo()
            Case True

                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select

    End Sub
    Sub prep_int()
        ' Each count equals the number of CurrentExercise cases in that routine: esercizio01
        ' handles steps 1 to 7 and esercizio02 handles steps 1 to 8. The empty routines get 0.
        eserc(1) = 7 : eserc(2) = 8 : eserc(3) = 0 : eserc(4) = 0 : eserc(5) = 0 : eserc(6) = 0
        eserc(7) = 0 : eserc(8) = 0 : eserc(9) = 0 : eserc(10) = 0 : eserc(11) = 0 : eserc(12) = 0

        ' Two exercises are filled in. Starting at esercx = 1, the counter in ritorno shows 2 - 1
        ' = 1.
        ult_eserc = 2
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0
        ' prep_intervento runs last, after every counter above has been set.
        prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry point to the private ritorno.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()

        ' Shows how many exercises remain after the current one. With ult_eserc = 2 it reads 1
        ' during the first exercise and 0 during the second.
        MainForm.conta_es.text = ult_eserc - esercx
        ' esercx values outside 1 to 12 match no case, and nothing is drawn.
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
