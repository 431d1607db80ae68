''' <summary>
''' Runs a series of exercises on dividing a sum by a number and on the distributive property. Each
''' exercise is drawn by a private routine that ritorno picks from the shared esercx counter.
''' prep_int sets the eserc table and the esercx, CurrentExercise and sotto_es counters, then hands
''' off to ScreenPreparer.prep_intervento. inizio either prepares the screen or unloads everything
''' and redraws through ritorno. On the first sub-step each routine builds its layout only when
''' memorizza returns "inizio": p_cons8 shows the instruction, calc_posx and calc_posy give
''' positions, p_t, p_c_6 or p_l1_11 place the cards, and an att_ routine receives the expected
''' answers.
''' </summary>
Module ExerciseRunner3
    ''' <summary>
    ''' Exercise 1 shows one worked example and four expressions of the form (a+b):c, where the
    ''' pupil works out the parenthesis first. Only CurrentExercise 1 is handled, which matches
    ''' eserc(1) = 1 in prep_int.
    ''' </summary>
    Private Sub esercizio01()
        ' Any other CurrentExercise value leaves the screen untouched, because this exercise has a
        ' single part.
        If CurrentExercise = 1 Then
            ' sotto_es separates the first sub-step, which builds the layout, from any later
            ' sub-step. Zero or negative values match neither case and do nothing.
            Select Case sotto_es
                Case 1
                    ' The layout is built only when memorizza returns "inizio". It is called with
                    ' every argument Nothing except the twelfth, which is True. Any other result
                    ' skips the whole setup block.
                    Dim cliccato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    If cliccato = "inizio" Then
                        ' These are declared inside the If, so each setup builds fresh arrays and
                        ' nothing from an earlier layout is reused.
                        Dim addestr As String, col() As Color, pos_y() As Integer, pos_x As Object, coord_x As Object, coord_y As Object, fonts() As Font

                        ' inizio sottoesercizio
                        addestr = "Risolvi le seguenti espressioni eseguendo prima l'operazione dentro la parentesi, come nell'esempio."
                        ' p_cons8 gets the instruction and the explanation text
                        ' prep_testo.spieg_scrivi_tab_t_3. The fifth argument is 1 in exercises 1,
                        ' 2 and 6 to 10, and 6 in exercises 3 to 5.
                        p_cons8(addestr, 100, 16, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)

                        '___________________________________________________________________________________________________________________________________________________________
                        col = {Color.Black}
                        ' The font size is multiplied by FontScale, so 18 becomes 27 when
                        ' FontScale is 1.5. A new Font object is created on every setup.
                        fonts = {New Font("arial", 18 * FontScale, FontStyle.Bold)}
                        ' pos_y, pos_x, col and fonts each hold a single element, even though five
                        ' card texts follow.
                        pos_y = {240}
                        pos_x = {40}
                        ' The product of the last two arguments, 5 × 1, equals the number of texts
                        ' passed to p_t. calc_posy receives the same 5 and 1 so the two coordinate
                        ' sets agree in size.
                        coord_x = calc_posx(150, 220, 5, 1)
                        coord_y = calc_posy(150, 80, 5, 1)

                        ' The first text is a worked example with every step filled in. The other
                        ' four end at "=" for the pupil to complete. The att_scrivi_tab_t_3 call
                        ' that follows lists the expected writing for cards 2 to 5, so (8+4):2=
                        ' expects 12:2=6.
                        p_t(pos_x, pos_y, {"(6+4):2=10:2=5", "(8+4):2=", "(9+6):3=", "(10+6):2=", "(12+9):3="}, coord_x, coord_y, {Color.Yellow}, col, fonts)

                        '___________________________________________________________________________________
                        att_scrivi_tab_t_3({"12:2=6", "15:3=5", "16:2=8", "21:3=7"}, {2, 3, 4, 5}, TableData, True)
                    End If
                ' Every sub-step after the first calls att_scrivi_tab_t_3 with all four arguments
                ' 0. It skips the memorizza check and draws nothing.
                Case Is > 1
                    att_scrivi_tab_t_3(0, 0, 0, 0)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Uses the same layout as exercise 1, but each expression divides both terms first,
    ''' (a:c)+(b:c). Cards 2 to 5 expect the sum of the two quotients, so (9:3)+(6:3)= expects
    ''' 3+2=5.
    ''' </summary>
    Private Sub esercizio02()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Dim cliccato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    If cliccato = "inizio" Then
                        Dim addestr As String, col() As Color, pos_y() As Integer, pos_x As Object, coord_x As Object, coord_y As Object, fonts() As Font

                        ' inizio sottoesercizio
                        addestr = "Risolvi le seguenti espressioni eseguendo prima l'operazione dentro la parentesi, come nell'esempio."
                        p_cons8(addestr, 100, 16, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)

                        '___________________________________________________________________________________________________________________________________________________________
                        col = {Color.Black}
                        fonts = {New Font("arial", 18 * FontScale, FontStyle.Bold)}
                        ' Cards start at y 260 here instead of 240 as in exercise 1. calc_posx and
                        ' calc_posy start at 140 instead of 150.
                        pos_y = {260}
                        pos_x = {40}
                        coord_x = calc_posx(140, 220, 5, 1)
                        coord_y = calc_posy(140, 80, 5, 1)

                        ' The example shows both steps, 4+1=5. The expected list repeats 3+2=5 for
                        ' the second and third cards, because (9:3)+(6:3) and (6:2)+(4:2) both
                        ' give the quotients 3 and 2.
                        p_t(pos_x, pos_y, {"(8:2)+(2:2)=4+1=5", "(9:3)+(6:3)=", "(6:2)+(4:2)=", "(10:2)+(8:2)=", "(12:3)+(9:3)="}, coord_x, coord_y, {Color.Yellow}, col, fonts)

                        '___________________________________________________________________________________
                        att_scrivi_tab_t_3({"3+2=5", "3+2=5", "5+4=9", "4+3=7"}, {2, 3, 4, 5}, TableData, True)
                    End If
                Case Is > 1
                    att_scrivi_tab_t_3(0, 0, 0, 0)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Only the final result is expected here, not the intermediate step. Cards 2 to 5 expect 7,
    ''' 10, 8 and 5; for example, (12+9):3 gives 21:3 = 7.
    ''' </summary>
    Private Sub esercizio03()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Dim cliccato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    If cliccato = "inizio" Then
                        Dim addestr As String, col() As Color, pos_y() As Integer, pos_x As Object, coord_x As Object, coord_y As Object, fonts() As Font

                        ' inizio sottoesercizio
                        addestr = "Risolvi le seguenti espressioni mettendo direttamente il risultato come nell'esempio."
                        ' The fifth argument of p_cons8 is 6 here, next to an instruction that
                        ' asks for the result directly.
                        p_cons8(addestr, 100, 16, 12, 6, True, prep_testo.spieg_scrivi_tab_t_3, 1)

                        '___________________________________________________________________________________________________________________________________________________________
                        col = {Color.Black}
                        fonts = {New Font("arial", 18 * FontScale, FontStyle.Bold)}
                        pos_y = {260}
                        pos_x = {40}
                        coord_x = calc_posx(140, 220, 5, 1)
                        coord_y = calc_posy(140, 80, 5, 1)

                        ' The example (10+8):2=9 skips the 18:2 step, showing the pupil the
                        ' expected form of answer.
                        p_t(pos_x, pos_y, {"(10+8):2=9", "(12+9):3=", "(12+8):2=", "(15+9):3=", "(12+8):4="}, coord_x, coord_y, {Color.Yellow}, col, fonts)

                        '___________________________________________________________________________________
                        att_scrivi_tab_t_3({"7", "10", "8", "5"}, {2, 3, 4, 5}, TableData, True)
                    End If
                Case Is > 1
                    att_scrivi_tab_t_3(0, 0, 0, 0)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Works like exercise 3 but with (a:c)+(b:c) expressions. (15:3)+(6:3) expects 5+2 = 7, and
    ''' the other three cards each expect 5.
    ''' </summary>
    Private Sub esercizio04()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Dim cliccato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    If cliccato = "inizio" Then
                        Dim addestr As String, col() As Color, pos_y() As Integer, pos_x As Object, coord_x As Object, coord_y As Object, fonts() As Font

                        ' inizio sottoesercizio
                        addestr = "Risolvi le seguenti espressioni mettendo direttamente il risultato come nell'esempio."
                        p_cons8(addestr, 100, 16, 12, 6, True, prep_testo.spieg_scrivi_tab_t_3, 1)

                        '___________________________________________________________________________________________________________________________________________________________
                        col = {Color.Black}
                        fonts = {New Font("arial", 18 * FontScale, FontStyle.Bold)}
                        pos_y = {240}
                        pos_x = {40}
                        coord_x = calc_posx(140, 220, 5, 1)
                        coord_y = calc_posy(140, 80, 5, 1)

                        ' The example (14:2)+(6:2)=10 comes from 7+3. It is the only card drawn
                        ' with its result already shown.
                        p_t(pos_x, pos_y, {"(14:2)+(6:2)=10", "(9:3)+(6:3)=", "(6:2)+(4:2)=", "(15:3)+(6:3)=", "(8:2)+(2:2)="}, coord_x, coord_y, {Color.Yellow}, col, fonts)

                        '___________________________________________________________________________________
                        att_scrivi_tab_t_3({"5", "5", "7", "5"}, {2, 3, 4, 5}, TableData, True)
                    End If
                Case Is > 1
                    att_scrivi_tab_t_3(0, 0, 0, 0)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Has six parts chosen by CurrentExercise, matching eserc(5) = 6 in prep_int. Part 1 computes
    ''' both forms of one expression; parts 2 to 6 are choice questions that compare those forms.
    ''' </summary>
    Private Sub esercizio05()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Dim cliccato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    If cliccato = "inizio" Then
                        Dim addestr As String, col() As Color, pos_y() As Integer, pos_x As Object, coord_x As Object, coord_y As Object, fonts() As Font

                        ' inizio sottoesercizio
                        addestr = "Risolvi queste due espressioni mettendo direttamente il risultato."
                        p_cons8(addestr, 100, 16, 12, 6, True, prep_testo.spieg_scrivi_tab_t_3, 1)

                        '___________________________________________________________________________________________________________________________________________________________
                        col = {Color.Black}
                        ' Uses a font size of 24 instead of 18, because only two cards are shown.
                        fonts = {New Font("arial", 24 * FontScale, FontStyle.Bold)}
                        pos_y = {250}
                        pos_x = {50}
                        ' The 1 × 2 grid holds the two forms (10+4):2 and (10:2)+(4:2). Both
                        ' expect 7, at positions 1 and 2 of the att_scrivi_tab_t_3 call.
                        coord_x = calc_posx(10, 280, 1, 2)
                        coord_y = calc_posy(140, 80, 1, 2)

                        p_t(pos_x, pos_y, {"(10+4):2=", "(10:2)+(4:2)="}, coord_x, coord_y, {Color.Yellow}, col, fonts)

                        '___________________________________________________________________________________
                        att_scrivi_tab_t_3({"7", "7"}, {1, 2}, TableData, True)
                    End If
                Case Is > 1
                    att_scrivi_tab_t_3(0, 0, 0, 0)
            End Select
        Else
            ' The nested Else chain tests CurrentExercise 2 to 6 in turn. A value above 6 matches
            ' none of them, and nothing is drawn.
            If CurrentExercise = 2 Then
                Select Case sotto_es
                    Case 1
                        Dim cliccato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If cliccato = "inizio" Then
                            ' These parts place choice buttons with p_c_6 instead of written
                            ' cards, so the declarations switch to op and fontSizes.
                            Dim addestr As String, op() As Integer, fontSizes() As Integer, pos_x As Object, coord_x As Object, coord_y As Object
                            ' inizio sottoesercizio
                            addestr = "Confronta il risultato dell'espressione di sinistra con quello di destra.  Sono uguali? Scegli la giusta risposta."
                            p_cons8(addestr, 100, 16, 12, 6, True, prep_testo.spieg_scrivi_tab_t_3, 1)

                            '___________________________________________________________________________________________________________________________________________________________
                            op = {100}
                            ' op and fontSizes each hold one value, 100 and 40, while two options
                            ' are placed.
                            fontSizes = {40}

                            ' calc_posx(200, 100, 1, 2) and calc_posy(430, 60, 1, 2) give a 1 × 2
                            ' grid, one slot for each of the two options.
                            coord_x = calc_posx(200, 100, 1, 2)
                            coord_y = calc_posy(430, 60, 1, 2)

                            p_c_6(fontSizes, op, coord_x, coord_y, 18, {"Sì", "No"})

                            ' The first argument 1 is the position of "Sì" in the option list.
                            ' That is the correct option, because both expressions give 7.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        ' After the first sub-step, att_risposta_c receives zeros, with 0 in place
                        ' of the True passed during setup.
                        att_risposta_c(0, 0)
                End Select
            Else
                If CurrentExercise = 3 Then
                    Select Case sotto_es
                        Case 1
                            Dim cliccato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            If cliccato = "inizio" Then
                                Dim addestr As String, op() As Integer, fontSizes() As Integer, pos_x As Object, coord_x As Object, coord_y As Object
                                ' inizio sottoesercizio
                                addestr = "Quante parentesi ci sono nell'espressione di destra? Scegli al giusta ridposta."
                                ' Passes an empty explanation where the other parts pass
                                ' prep_testo.spieg_scrivi_tab_t_3.
                                p_cons8(addestr, 100, 16, 12, 6, True, "", 1)

                                ' Sets visible to False on ct(1) and ct(2) before the new options
                                ' are placed.
                                For LoopIndex = 1 To 2
                                    ct(LoopIndex).visible = False

                                Next
                                '___________________________________________________________________________________________________________________________________________________________
                                op = {100}
                                fontSizes = {40}

                                coord_x = calc_posx(200, 100, 1, 2)
                                coord_y = calc_posy(430, 60, 1, 2)

                                ' The options are the counts "1" and "2". The right-hand
                                ' expression (10:2)+(4:2) has two parentheses, so att_risposta_c
                                ' receives 2.
                                p_c_6(fontSizes, op, coord_x, coord_y, 18, {"1", "2"})

                                att_risposta_c(2, True)
                            End If
                        Case Is > 1
                            att_risposta_c(0, 0)
                    End Select
                Else
                    If CurrentExercise = 4 Then
                        Select Case sotto_es
                            Case 1
                                Dim cliccato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                                If cliccato = "inizio" Then
                                    Dim addestr As String, op() As Integer, fontSizes() As Integer, pos_x As Object, coord_x As Object, coord_y As Object
                                    ' inizio sottoesercizio
                                    addestr = "Quante parentesi ci sono nell'espressione di sinistra? Scegli al giusta ridposta."
                                    ' Uses the same setup as part 3, but the question asks about
                                    ' the left expression.
                                    p_cons8(addestr, 100, 16, 12, 6, True, "", 1)

                                    For LoopIndex = 1 To 2
                                        ct(LoopIndex).visible = False

                                    Next
                                    '___________________________________________________________________________________________________________________________________________________________
                                    op = {100}
                                    fontSizes = {40}

                                    coord_x = calc_posx(200, 100, 1, 2)
                                    coord_y = calc_posy(430, 60, 1, 2)

                                    p_c_6(fontSizes, op, coord_x, coord_y, 18, {"1", "2"})

                                    ' (10+4):2 has one parenthesis, so the expected option is 1.
                                    att_risposta_c(1, True)
                                End If
                            Case Is > 1
                                att_risposta_c(0, 0)
                        End Select
                    Else
                        If CurrentExercise = 5 Then
                            Select Case sotto_es
                                Case 1
                                    Dim cliccato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                                    If cliccato = "inizio" Then
                                        Dim addestr As String, op() As Integer, fontSizes() As Integer, pos_x As Object, coord_x As Object, coord_y As Object
                                        ' inizio sottoesercizio
                                        addestr = "Nel passaggio dalla prima alla seconda espressione dove si sono trasferiti i  3 termini(numeri)? Scegli le giuste risposte."
                                        ' Asks where each of the three numbers of (10+4):2 moved
                                        ' in (10:2)+(4:2), which is the first question with more
                                        ' than one correct option.
                                        p_cons8(addestr, 100, 16, 12, 6, True, "", 1)

                                        For LoopIndex = 1 To 2
                                            ct(LoopIndex).visible = False

                                        Next
                                        '___________________________________________________________________________________________________________________________________________________________
                                        op = {550}
                                        ' op is 550 here instead of 100, and fontSizes is 45.
                                        ' Together with a text size of 12 in the p_c_6 call, this
                                        ' fits six sentence-length options.
                                        fontSizes = {45}

                                        ' calc_posx(5, 100, 6, 1) and calc_posy(230, 40, 6, 1)
                                        ' give a 6 × 1 grid, one row per statement.
                                        coord_x = calc_posx(5, 100, 6, 1)
                                        coord_y = calc_posy(230, 40, 6, 1)

                                        ' le risposte sono tre
                                        p_c_6(fontSizes, op, coord_x, coord_y, 12, {"Il numero 10 (primo addendo)si è trasferito nella prima parentesi.", "Il numero 10 (primo addendo)si è trasferito nella seconda parentesi.", "Il numero 4 (secondo addendo)si è trasferito nella prima parentesi.", "Il numero 4 (secondo addendo)si è trasferito nella seconda parentesi.", "Il numero 2 (il divisore)si è trasferito nella prima parentesi.", "Il numero 2 (il divisore)si è trasferito in ognuna delle due parentesi."})

                                        ' Options 1, 4 and 6 are correct: 10 moved into the first
                                        ' parenthesis, 4 into the second, and the divisor 2 into
                                        ' both. This part passes an array to att_risposte_c, where
                                        ' the other parts pass a single index to att_risposta_c.
                                        att_risposte_c({1, 4, 6}, True)
                                    End If
                                Case Is > 1
                                    ' Later sub-steps pass zeros to att_risposte_c, the same
                                    ' routine used in the setup above.
                                    att_risposte_c(0, 0)
                            End Select
                        Else
                            If CurrentExercise = 6 Then
                                Select Case sotto_es
                                    Case 1
                                        Dim cliccato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                                        If cliccato = "inizio" Then
                                            Dim addestr As String, op() As Integer, fontSizes() As Integer, pos_x As Object, coord_x As Object, coord_y As Object
                                            ' inizio sottoesercizio
                                            addestr = "Quando si trasforma un'espressione come quella di sinistra in un'altra come quella di destra si dice che è stata applicata la PROPRIETA' DISTRIBUTIVA della divisione rispetto all'addizione." & vbLf & " Applicando questa proprietà il risultato cambia?"
                                            ' Passes 12 as the third argument, where the other
                                            ' parts of this exercise pass 16. The instruction here
                                            ' is longer and split into two lines with vbLf.
                                            p_cons8(addestr, 100, 12, 12, 6, True, "", 1)

                                            ' Sets visible to False on ct(1) to ct(6), where parts
                                            ' 3 to 5 hide only ct(1) and ct(2).
                                            For LoopIndex = 1 To 6
                                                ct(LoopIndex).visible = False

                                            Next
                                            '___________________________________________________________________________________________________________________________________________________________
                                            op = {100}
                                            fontSizes = {40}

                                            coord_x = calc_posx(200, 100, 1, 2)
                                            coord_y = calc_posy(430, 60, 1, 2)

                                            p_c_6(fontSizes, op, coord_x, coord_y, 18, {"Sì", "No"})

                                            ' Applying the distributive property leaves the result
                                            ' at 7, so the expected option is 2, "No".
                                            att_risposta_c(2, True)
                                        End If
                                    Case Is > 1
                                        att_risposta_c(0, 0)
                                End Select

                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ten cards in two columns pair each (a+b):c with its distributed form, leaving one
    ''' parenthesis as (..). Four hint labels say which addend and divisor belong in the blank.
    ''' att_scrivi_tab_mezzo_t_6 receives the missing contents for cards 4, 6, 8 and 10.
    ''' </summary>
    Private Sub esercizio06()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Dim cliccato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    If cliccato = "inizio" Then
                        ' p, declared here, holds the first of the four hint texts below.
                        Dim addestr As String, col() As Color, pos_y() As Integer, pos_x As Object, coord_x As Object, coord_y As Object, fonts() As Font, p As String

                        ' inizio sottoesercizio
                        addestr = "Completa le espressioni della colonna di destra sapendo che sono equivalenti a quelle della colonna di sinistra in quanto è stata applicata la proprietà distributiva (osserva l'esempio e leggi le spiegazioni poste sotto ai cartellini)."
                        ' Passes 12 as the third argument, as exercise 5 part 6 does, next to the
                        ' longest instruction among the table exercises.
                        p_cons8(addestr, 100, 12, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                        '___________________________________________________________________________________________________________________________________________________________
                        col = {Color.Black}
                        fonts = {New Font("arial", 16 * FontScale, FontStyle.Bold)}
                        pos_y = {200}
                        pos_x = {40}
                        ' The product 5 × 2 matches the ten texts. Odd positions hold the original
                        ' expression and even positions its distributed form.
                        coord_x = calc_posx(30, 250, 5, 2)
                        coord_y = calc_posy(120, 90, 5, 2)

                        ' The blank alternates between the two parentheses: (15:3)+(..) needs 6:3,
                        ' while (..)+(12:3) needs 18:3.
                        p_t(pos_x, pos_y, {"(10+4):2=", "(10:2)+(4:2)=", "(15+6):3=", "(15:3)+(..)=", "(18+12):3=", "(..)+(12:3)=", "(20+12):4=", "(20:4)+(..)=", "(30+20):5=", "(..)+(20:5)="}, coord_x, coord_y, {Color.Yellow}, col, fonts)
                        '_________________________________________________________________________________________________________________________________________________________________
                        Dim pos_y2() As Integer, pos_x2 As Object, font2() As Font
                        Dim a() As Integer, rip() As Integer
                        Dim col2() As Color, colt() As Color, t() As String

                        ' The hints use their own starting values, y 60 and x 200, separate from
                        ' the card block.
                        pos_y2 = {60}
                        pos_x2 = {200}
                        p = "Nella seconda parentesi devi inserire il secondo addendo(6) e il divisore(3)"
                        Dim p2 As String = "Nella prima parentesi devi inserire il primo addendo(18) e il divisore(3)"
                        Dim p3 As String = "Nella seconda parentesi devi inserire il secondo addendo(12) e il divisore(4)"
                        Dim p4 As String = "Nella prima parentesi devi inserire il primo addendo(30) e il divisore(5)"
                        ' The hints follow the order of cards 4, 6, 8 and 10. For example, p2
                        ' names 18 and 3 for (18+12):3, where the first parenthesis is blank.
                        t = {p, p2, p3, p4}
                        ' The product 4 × 1 matches the four hint texts in t.
                        coord_x = calc_posx(281, 200, 4, 1)
                        coord_y = calc_posy(250, 90, 4, 1)
                        font2 = {New Font("arial", 10 * FontScale, FontStyle.Bold)}
                        a = {1}
                        rip = {0}
                        col2 = {Color.Black}
                        ' colt is Transparent, while col2 is Black. Both are passed to p_l1_11
                        ' together with the one-element a and rip arrays.
                        colt = {Color.Transparent}

                        ' The next call gives att_scrivi_tab_mezzo_t_6 the expected contents 6:3,
                        ' 18:3, 12:4 and 30:5 for cards 4, 6, 8 and 10. It also passes a further
                        ' string per card and a count of 2 per card, as given.
                        p_l1_11(pos_y2, pos_x2, t, coord_x, coord_y, font2, a, rip, col2, colt)
                        '_________________________________________________________________________________________________________________________________________________________________
                        att_scrivi_tab_mezzo_t_6({"6:3", "18:3", "12:4", "30:5"}, {4, 6, 8, 10}, TableData, {"22", "999999999", "22", "999999999"}, {2, 2, 2, 2}, True)
                    End If
                Case Is > 1
                    ' Later sub-steps pass six zeros, one for each argument of the setup call.
                    att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Uses the same card layout as exercise 6 but without the hint labels. The blanks in (14+6):2,
    ''' (18+12):2, (18+12):6 and (24+8):4 expect 6:2, 18:2, 12:6 and 24:4.
    ''' </summary>
    Private Sub esercizio07()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Dim cliccato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    If cliccato = "inizio" Then
                        Dim addestr As String, col() As Color, pos_y() As Integer, pos_x As Object, coord_x As Object, coord_y As Object, fonts() As Font

                        ' inizio sottoesercizio
                        addestr = "Completa le espressioni della colonna di destra applicando la proprietà distributiva, senza l'aiuto delle indicazioni."
                        p_cons8(addestr, 100, 16, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)

                        '___________________________________________________________________________________________________________________________________________________________
                        col = {Color.Black}
                        fonts = {New Font("arial", 16 * FontScale, FontStyle.Bold)}
                        pos_y = {200}
                        pos_x = {40}
                        coord_x = calc_posx(30, 250, 5, 2)
                        coord_y = calc_posy(120, 90, 5, 2)

                        ' The blank moves between the second and first parenthesis on each row,
                        ' the same pattern as in exercise 6.
                        p_t(pos_x, pos_y, {"(10+4):2=", "(10:2)+(4:2)=", "(14+6):2=", "(14:2)+(..)=", "(18+12):2=", "(..)+(12:2)=", "(18+12):6=", "(18:6)+(..)=", "(24+8):4=", "(..)+(8:4)="}, coord_x, coord_y, {Color.Yellow}, col, fonts)

                        '___________________________________________________________________________________
                        att_scrivi_tab_mezzo_t_6({"6:2", "18:2", "12:6", "24:4"}, {4, 6, 8, 10}, TableData, {"**", "999999999", "22", "88888888"}, {2, 2, 2, 2}, True)

                    End If
                Case Is > 1
                    att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Cards 4, 6, 8 and 10 are empty strings, so the pupil writes the whole distributed form. For
    ''' example, (21+9):3= expects (21:3)+(9:3)=, with no result.
    ''' </summary>
    Private Sub esercizio08()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Dim cliccato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    If cliccato = "inizio" Then
                        Dim addestr As String, col() As Color, pos_y() As Integer, pos_x As Object, coord_x As Object, coord_y As Object, fonts() As Font

                        ' inizio sottoesercizio
                        addestr = "Riscrivi da solo le espressioni applicando la proprietà distributiva."
                        ' Passes 14 as the third argument here and in exercises 9 and 10.
                        p_cons8(addestr, 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)

                        '___________________________________________________________________________________________________________________________________________________________
                        col = {Color.Black}
                        fonts = {New Font("arial", 16 * FontScale, FontStyle.Bold)}
                        pos_y = {200}
                        pos_x = {40}
                        coord_x = calc_posx(30, 250, 5, 2)
                        coord_y = calc_posy(120, 90, 5, 2)

                        ' Only the example row fills both columns. Every other even position is
                        ' "", marking where the pupil writes.
                        p_t(pos_x, pos_y, {"(10+4):2=", "(10:2)+(4:2)=", "(21+9):3=", "", "(40+20):2=", "", "(20+16):4=", "", "(25+15):5=", ""}, coord_x, coord_y, {Color.Yellow}, col, fonts)

                        '___________________________________________________________________________________
                        att_scrivi_tab_t_3({"(21:3)+(9:3)=", "(40:2)+(20:2)=", "(20:4)+(16:4)=", "(25:5)+(15:5)="}, {4, 6, 8, 10}, TableData, True)
                    End If
                Case Is > 1
                    att_scrivi_tab_t_3(0, 0, 0, 0)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Works like exercise 8, but each expected string ends with the result, which equals the value
    ''' on the left card. (30+12):6=7 expects (30:6)+(12:6)=7, because 5+2 = 7.
    ''' </summary>
    Private Sub esercizio09()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Dim cliccato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    If cliccato = "inizio" Then
                        Dim addestr As String, col() As Color, pos_y() As Integer, pos_x As Object, coord_x As Object, coord_y As Object, fonts() As Font

                        ' inizio sottoesercizio
                        addestr = "Riscrivi da solo le espressioni con il risultato applicando la proprietà distributiva."
                        p_cons8(addestr, 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)

                        '___________________________________________________________________________________________________________________________________________________________
                        col = {Color.Black}
                        fonts = {New Font("arial", 16 * FontScale, FontStyle.Bold)}
                        pos_y = {200}
                        pos_x = {40}
                        coord_x = calc_posx(30, 250, 5, 2)
                        coord_y = calc_posy(120, 90, 5, 2)

                        ' The left cards already show their result here, so the pupil can check
                        ' the distributed sum against it. (40+40):2=40 expects 20+20.
                        p_t(pos_x, pos_y, {"(21+14):7=5", "(21:7)+(14:7)=5", "(30+12):6=7", "", "(24+16):8=5", "", "(40+40):2=40", "", "(30+18):6=8", ""}, coord_x, coord_y, {Color.Yellow}, col, fonts)

                        '___________________________________________________________________________________
                        att_scrivi_tab_t_3({"(30:6)+(12:6)=7", "(24:8)+(16:8)=5", "(40:2)+(40:2)=40", "(30:6)+(18:6)=8"}, {4, 6, 8, 10}, TableData, True)
                    End If
                Case Is > 1
                    att_scrivi_tab_t_3(0, 0, 0, 0)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The left cards omit the result, but the expected right-hand strings include it, so the pupil
    ''' must compute it. (8+4):4 expects (8:4)+(4:4)=3, from 2+1.
    ''' </summary>
    Private Sub esercizio10()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Dim cliccato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    If cliccato = "inizio" Then
                        Dim addestr As String, col() As Color, pos_y() As Integer, pos_x As Object, coord_x As Object, coord_y As Object, fonts() As Font

                        ' inizio sottoesercizio
                        addestr = "Riscrivi da solo le espressioni con il risultato applicando la proprietà distributiva."
                        p_cons8(addestr, 100, 14, 12, 1, True, prep_testo.spieg_scrivi_tab_t_3, 1)

                        '___________________________________________________________________________________________________________________________________________________________
                        col = {Color.Black}
                        fonts = {New Font("arial", 16 * FontScale, FontStyle.Bold)}
                        pos_y = {200}
                        pos_x = {40}
                        coord_x = calc_posx(30, 250, 5, 2)
                        coord_y = calc_posy(120, 90, 5, 2)

                        ' Only the example's distributed card carries a result, 8, from 6+2.
                        p_t(pos_x, pos_y, {"(18+6):3=", "(18:3)+(6:3)=8", "(8+4):4=", "", "(21+9):3=", "", "(40+30):10=", "", "(36+18):6=", ""}, coord_x, coord_y, {Color.Yellow}, col, fonts)

                        '___________________________________________________________________________________
                        att_scrivi_tab_t_3({"(8:4)+(4:4)=3", "(21:3)+(9:3)=10", "(40:10)+(30:10)=7", "(36:6)+(18:6)=9"}, {4, 6, 8, 10}, TableData, True)
                    End If
                Case Is > 1
                    att_scrivi_tab_t_3(0, 0, 0, 0)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Has no body. prep_int gives it eserc(11) = 0, and ritorno still calls it when esercx is 11.
    ''' </summary>
    Private Sub esercizio11()

    End Sub

    ''' <summary>
    ''' Has no body either. prep_int gives it eserc(12) = 0, and ritorno calls it when esercx is 12.
    ''' </summary>
    Private Sub esercizio12()

    End Sub

    ''' <summary>
    ''' When ResultPanel is hidden, only ScreenPreparer.p_schermo runs. When it is showing,
    ''' n_intervento is reset to 0 and scarica_tutto runs before ritorno, so the current exercise is
    ''' redrawn after the unload.
    ''' </summary>
    Sub inizio()
        'apre la pagina di scrittura dell'intervento
        If MainForm.ResultPanel.Visible = False Then
            'apertura delle form che mancano
            ScreenPreparer.p_schermo()

        ElseIf MainForm.ResultPanel.Visible = True Then
            'scarica la form f e quella di scrittura dell'intervento
            n_intervento = 0
            ' scarica_tutto must come before ritorno, because ritorno redraws from esercx and the
            ' sub-step counters that stay as they are.
            scarica_tutto()
            ritorno()

        End If
    End Sub

    ''' <summary>
    ''' Each eserc entry equals the number of CurrentExercise parts its routine handles. esercizio05
    ''' branches on values 1 to 6, the other exercises on 1 only, and the two empty routines get 0.
    ''' </summary>
    Sub prep_int()
        'prepara i riferimenti all'esercizio
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 6
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 1
        eserc(10) = 1
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc is 10, the last routine with content. ritorno shows ult_eserc - esercx, so the
        ' display reads 9 at the start and 0 on exercise 10.
        ult_eserc = 10

        'prepara gli esercizi nella lista
        esercx = 1
        ' Starting at 1 makes the exercise routines take their setup branch, because they test
        ' CurrentExercise = 1 and sotto_es = 1.
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0
        ' Called last, after all counters are reset to their starting values.
        ScreenPreparer.prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry point to the private ritorno, with no further steps.
    ''' </summary>
    Sub ritorno_int()
        ritorno()

    End Sub
    ''' <summary>
    ''' Writes the Integer ult_eserc - esercx into a text property, then redraws the exercise
    ''' selected by esercx. Esercx 11 would show -1.
    ''' </summary>
    Private Sub ritorno()
        'ristabilisce tutto quanto tranne che le risposte date che vengono scaricate
        MainForm.conta_es.text = ult_eserc - esercx

        ' An esercx value outside 1 to 12 matches no case, so only the counter text changes.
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
