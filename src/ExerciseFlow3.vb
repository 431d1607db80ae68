''' <summary>
''' Runs a fixed series of classroom exercises that present subtraction as the inverse of addition.
''' prep_int fills the shared counters: eserc gives how many CurrentExercise values each step has,
''' ult_eserc is the last step, and esercx, CurrentExercise and sotto_es all start at 1. ritorno
''' then dispatches on esercx to one esercizioNN builder. Each builder reads CurrentExercise and
''' sotto_es and draws its screen only when sotto_es is 1 and Game.memorizza returns "inizio". It
''' writes instructions, an image and cards into the shared t8_t array, then passes the expected
''' answers to att_scrivi_tab_t_3 or att_operaz_2. For any sotto_es above 1, the builder calls that
''' same routine with zero placeholders and draws nothing.
''' </summary>
Module ExerciseFlow3
    Private Sub esercizio01()
        Dim a
        a = CurrentExercise

        ' Only CurrentExercise values 1 to 3 are handled, which matches eserc(1) = 3 in prep_int;
        ' any other value leaves the screen untouched. The guard also keeps every Choose below in
        ' range, since Choose returns Nothing for an index outside its list.
        If a <> 1 And a <> 2 And a <> 3 Then
            Exit Sub
        End If

        '------------------------SOTTO-ESERCIZIO-1------------------------
        Dim b
        ' sotto_es selects the phase. Phase 1 builds the screen and registers the answers. Any
        ' later phase is sent straight to the checking routine, and a value of 0 or below does
        ' nothing at all.
        b = sotto_es

        If b = 1 Then

            Dim d, s1
            ' The two memorizza calls differ only in which argument position carries True. The
            ' layout below is drawn only when the first call gives back the string "inizio".
            d = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            s1 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

            If d = "inizio" Then
                ' Called before anything is drawn, so each exercise starts from a fresh screen.
                Game.scarica_es()
                Dim str1 As String
                ' The three If blocks leave str1 as Nothing for any other exercise number, but the
                ' guard above already rules those out.
                If CurrentExercise = 1 Then
                    str1 = "In questo diagramma vengono svolte due operazioni, una addizione e una sottrazione per arrivare allo stesso numero di partenza. Partendo dal cartellino azzurro e seguendo le frecce completa i cartellini gialli."
                End If
                If CurrentExercise = 2 Then
                    str1 = "Da questo diagramma possiamo osservare che aggiungendo e poi togliendo lo stesso numero arriviamo al numero di partenza. Per questo motivo si dice che la sottrazione è l'OPERAZIONE INVERSA della addizione. Completa i cartellini vuoti."
                End If
                If CurrentExercise = 3 Then
                    str1 = "Completa queste due operazioni inverse."
                End If
                ' Shows the instruction text in a console. Apart from its text argument, the call
                ' is the same in esercizio01, 03 and 04, while 02 and 05 change the routine passed
                ' in, the last argument or the second number.
                prep_cons.p_cons8(str1, 130, 14, 12, 1, True, spieg_scrivi_tab_t_3, 2)

                '--------IMMAGINE---------
                p_im3_6(New Integer() {90}, New Integer() {410}, New Integer() {421}, New Double() {1.4}, New Integer(0) {}, New Boolean() {True})

                '-----TESTI-----------
                Dim x1, v1, c1, b1, b2, c0 As Integer
                Dim f1(0) As Integer

                Dim posy1() As Integer

                Dim posx0() As Object
                Dim posy0() As Object
                Dim tx(3) As String
                Dim f0(0) As Font
                Dim col1(3) As Color
                Dim col0(0) As Color

                c0 = 80
                b1 = 242
                b2 = 400

                c1 = 280
                x1 = 195
                v1 = 375
                ' f1 and posy1 are one-element arrays passed to p_t8 with the four-entry text,
                ' position and colour arrays.
                f1(0) = 50

                '---TAB_T (QUELLI GIALLI SOTTO)---
                ReDim posy1(0)
                posy1(0) = 34

                '---TAB_T (QUELLI LUNGHI IN CIMA)---
                ReDim posx0(3)
                ReDim posy0(3)
                ' The four cards sit at (80,280), (242,195), (400,280) and (242,375): left, top,
                ' right and bottom around a shared centre column at x 242. The left and right
                ' cards share y 280.
                posx0(0) = c0
                posx0(1) = b1
                posx0(2) = b2
                posx0(3) = b1

                posy0(0) = c1
                posy0(1) = x1
                posy0(2) = c1
                posy0(3) = v1

                Dim st, st2
                ' Example: CurrentExercise 2 puts 24 on the cyan card and 8 on the top card. The
                ' diagram then reads 24 + 8 = 32 and 32 - 8 = 24.
                st = Choose(CurrentExercise, "5", "24", "15")
                st2 = Choose(CurrentExercise, "4", "8", "14")
                tx(0) = st
                tx(1) = st2

                ' The right and bottom cards are left empty for the pupil to fill in. Their card
                ' numbers 3 and 4 are the im3 targets set further down.
                tx(2) = "" 'Scrive TAB_T (1I)
                tx(3) = ""
                ReDim f0(0)
                f0(0) = New Font("arial", 14 * FontScale, FontStyle.Bold)
                ReDim col1(3)
                ' Only the first card is cyan, marking the starting number; the other three are
                ' yellow.
                col1(0) = Color.Cyan
                col1(1) = Color.Yellow
                col1(2) = Color.Yellow
                col1(3) = Color.Yellow
                ReDim col0(0)
                col0(0) = Color.Black
                p_t8(posy1, f1, tx, posx0, posy0, col1, col0, f0)
                ' Brings six cards forward even though this p_t8 call builds four, so the loop
                ' assumes t8_t has at least six entries.
                For LoopIndex = 1 To 6
                    t8_t(LoopIndex).BringToFront()
                Next
                For LoopIndex = 1 To 4
                    ' Applies the same alignment value to the four diagram cards, t8_t(1) to
                    ' t8_t(4).
                    t8_t(LoopIndex).textalign = 2
                Next
                '---------------------------

                Dim s As String
                Dim c As String
                ' These are the expected answers, and they must agree with the given numbers
                ' above. For exercise 1, 5 + 4 = 9 and 9 - 4 = 5, so s is 9 and c is 4; likewise
                ' 24 + 8 = 32 and 15 + 14 = 29.
                s = Choose(CurrentExercise, "9", "32", "29")
                c = Choose(CurrentExercise, "4", "8", "14")

                Dim im3(1) As Integer
                Dim i(1) As String
                ' im3 and i are parallel arrays: i(k) is the text expected on card im3(k). Here
                ' that is the right card (3) and the bottom card (4), which are the ones left
                ' blank.
                im3(0) = 3
                im3(1) = 4
                i(0) = s
                i(1) = c

                'Scrive su tab_t
                att_scrivi_tab_t_3(i, im3, t8_t, True)

            End If

        ElseIf b > 1 Then
            ' The same routine, called with zero placeholders, handles every phase after the
            ' first.
            att_scrivi_tab_t_3(0, 0, 0, 0)
            Exit Sub
        End If


    End Sub


    Private Sub esercizio02()

        Dim a
        a = CurrentExercise

        ' Only CurrentExercise 1 and 2 are handled, which matches eserc(2) = 2 in prep_int. Unlike
        ' the other builders, this one never calls Game.scarica_es.
        If a = 1 Then
            '------------------------SOTTO-ESERCIZIO-1------------------------
            Dim b
            b = sotto_es

            If b = 1 Then

                Dim d, s1
                d = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                s1 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                If d = "inizio" Then
                    ' Step 1 asks the pupil to work out 238 + 125 as a column sum before filling
                    ' in the diagram.
                    Dim str1 As String = "Esegui sul quadrettato l'operazione che si deve fare per completare i cartellini del diagramma e poi premi 'Invio'."

                    '--------------ISTRUZIONI-------------
                    prep_cons.p_cons8(str1, 130, 14, 12, 1, True, spieg_operaz, 1)
                    '---------------------------------------

                    '--------IMMAGINE---------
                    p_im3_6(New Integer() {90}, New Integer() {410}, New Integer() {421}, New Double() {1.4}, New Integer(0) {}, New Boolean() {True})

                    '-----TESTI-----------
                    Dim x1, v1, c1, b1, b2, c0 As Integer
                    Dim f1(0) As Integer

                    Dim posy1() As Integer

                    Dim posx0() As Object
                    Dim posy0() As Object
                    Dim tx(3) As String
                    Dim f0(0) As Font
                    Dim col1(3) As Color
                    Dim col0(0) As Color

                    c0 = 80
                    b1 = 242
                    b2 = 400

                    c1 = 280
                    x1 = 195
                    v1 = 375
                    f1(0) = 50

                    '---TAB_T (QUELLI GIALLI SOTTO)---
                    ReDim posy1(0)
                    posy1(0) = 34

                    '---TAB_T (QUELLI LUNGHI IN CIMA)---
                    ReDim posx0(3)
                    ReDim posy0(3)
                    posx0(0) = c0
                    posx0(1) = b1
                    posx0(2) = b2
                    posx0(3) = b1

                    posy0(0) = c1
                    posy0(1) = x1
                    posy0(2) = c1
                    posy0(3) = v1

                    ' Fixed numbers for this step: the diagram starts at 238 on the cyan card with
                    ' 125 on the top card.
                    Dim st As String = "238"
                    Dim st2 As String = "125"

                    tx(0) = st
                    tx(1) = st2

                    tx(2) = "" 'Scrive TAB_T (1I)
                    tx(3) = ""
                    ReDim f0(0)
                    f0(0) = New Font("arial", 14 * FontScale, FontStyle.Bold)
                    ReDim col1(3)
                    col1(0) = Color.Cyan
                    col1(1) = Color.Yellow
                    col1(2) = Color.Yellow
                    col1(3) = Color.Yellow
                    ReDim col0(0)
                    col0(0) = Color.Black
                    p_t8(posy1, f1, tx, posx0, posy0, col1, col0, f0)
                    For LoopIndex = 1 To 6
                        t8_t(LoopIndex).BringToFront()
                    Next
                    For LoopIndex = 1 To 4
                        t8_t(LoopIndex).textalign = 2
                    Next
                    '---------------------------

                    'PARTE_OPERAZ.VB

                    '----devo fare opaz
                    Dim num As Integer
                    ' 238 + 125 = 363
                    Dim operaz() As String = {"2", "3", "8", "+", "1", "2", "5", "="}
                    ' x and y are parallel to operaz. The first operand's digits go in row 2 at
                    ' columns 2 to 4, with the plus sign at column 5. The second operand sits in
                    ' row 3 with the equals sign at column 5, so hundreds, tens and units line up
                    ' in columns 2, 3 and 4.
                    Dim x() As Integer = {2, 3, 4, 5, 2, 3, 4, 5}
                    Dim y() As Integer = {2, 2, 2, 2, 3, 3, 3, 3}
                    Dim larg() As Integer = {2}
                    Dim altz() As Integer = {4}
                    Dim q_lung() As Integer = {5}
                    Dim tipo As Integer = 1
                    Dim op As Integer
                    Dim dim_x As Integer = 18
                    num = 6
                    op = 5

                    ' Draws the column grid with the eight tokens. num, op and tipo are passed
                    ' here and again to att_operaz_2, so both calls must receive the same values.
                    p_operaz(300, 410, 30, 30, num, op, operaz, x, y, larg, altz, q_lung, dim_x, tipo)

                    '---RISULTATO
                    ' 238 + 125 = 363

                    Dim operaz_r() As String = {"3", "6", "3"}
                    ' The three digits of 363, the sum 238 + 125, each paired by index with one
                    ' y_r entry and one x_r entry. The three arrays must stay the same length.
                    Dim y_r() As Integer = {4, 3, 2}

                    Dim x_r() As Integer = {4, 4, 4}
                    Dim st_r As String = "Scrivi il risultato"

                    ' posxx and self_enter are one-element arrays left at their default zero,
                    ' paired with the single prompt in str.
                    Dim posxx(0) As Integer
                    Dim str(0) As String
                    str(0) = st_r

                    Dim self_enter(0) As Integer

                    ' Registers the expected result digits and the prompt "Scrivi il risultato"
                    ' for checking.
                    attiva.att_operaz_2(operaz_r, y_r, x_r, posxx, str, self_enter, num, op, tipo)


                End If

            ElseIf b > 1 Then
                ' Later phases of exercise 1 go to att_operaz_2 with nine zero placeholders.
                ' Exercise 2 goes to att_scrivi_tab_t_3 instead.
                att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                Exit Sub
            End If
        ElseIf a = 2 Then
            '------------------------SOTTO-ESERCIZIO-1------------------------
            Dim b
            b = sotto_es

            If b = 1 Then

                Dim d, s1
                d = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                s1 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                If d = "inizio" Then
                    ' Step 2 draws no cards. It relies on the t8_t cards built in step 1 still
                    ' being there, which is possible because this builder never calls scarica_es.
                    Dim str1 As String = "Ora completa il diagramma."

                    '--------------ISTRUZIONI-------------
                    prep_cons.p_cons8(str1, 130, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                    '---------------------------------------

                    '--------------SCRIVE TAB_T----------
                    Dim st As String = "363"
                    Dim st2 As String = "125"

                    Dim im3(1) As Integer, i(1) As String
                    im3(0) = 3
                    im3(1) = 4
                    i(0) = st
                    i(1) = st2

                    'Scrive su tab_t
                    att_scrivi_tab_t_3(i, im3, t8_t, True)

                End If

            ElseIf b > 1 Then
                att_scrivi_tab_t_3(0, 0, 0, 0)
                Exit Sub
            End If

        End If

    End Sub

    Private Sub esercizio03()
        Dim eq
        eq = CurrentExercise

        ' Handles CurrentExercise 1 to 3, which matches eserc(3) = 3.
        If eq <> 1 And eq <> 2 And eq <> 3 Then
            Exit Sub
        End If

        Dim b
        b = sotto_es

        If b = 1 Then

            Dim d, s1
            d = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            s1 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
            If d = "inizio" Then

                Game.scarica_es()

                '-----------ISTRUZIONI-----------
                Dim str As String = ""
                ' str starts empty rather than Nothing, so an unexpected exercise number would
                ' show a blank instruction.
                If CurrentExercise = 1 Then
                    str = "Osserva le due operazioni INVERSE scritte nei cartellini verdi e completa il grafico che le rappresenta."
                End If
                If CurrentExercise = 2 Then
                    str = "Rappresenta con il grafico le operazioni dei cartellini verdi."
                End If
                If CurrentExercise = 3 Then
                    str = "Rappresenta con il grafico le operazioni dei cartellini verdi."
                End If
                prep_cons.p_cons8(str, 130, 14, 12, 1, True, spieg_scrivi_tab_t_3, 2)
                '--------------------------------

                '--------IMMAGINE---------
                p_im3_6(New Integer() {90}, New Integer() {410}, New Integer() {421}, New Double() {1.4}, New Integer(0) {}, New Boolean() {True})

                '-----TESTI-----------
                Dim x1, v1, c1, b1, b2, c0 As Integer
                Dim f1(0) As Integer

                Dim posy1() As Integer

                Dim posx0() As Object
                Dim posy0() As Object
                Dim tx(3) As String
                Dim f0(0) As Font
                Dim col1(3) As Color
                Dim col0(0) As Color

                c0 = 80
                b1 = 242
                b2 = 400

                c1 = 280
                x1 = 195
                v1 = 375
                f1(0) = 50

                '---TAB_T (QUELLI GIALLI SOTTO)---
                ReDim posy1(0)
                posy1(0) = 34

                '---TAB_T (QUELLI LUNGHI IN CIMA)---
                ReDim posx0(3)
                ReDim posy0(3)
                posx0(0) = c0
                posx0(1) = b1
                posx0(2) = b2
                posx0(3) = b1

                posy0(0) = c1
                posy0(1) = x1
                posy0(2) = c1
                posy0(3) = v1

                Dim st, st2
                ' Only the cyan start card is filled in. The top, right and bottom cards are all
                ' left for the pupil, taken from the green equations.
                st = Choose(CurrentExercise, "6", "45", "235")
                st2 = ""

                tx(0) = st
                tx(1) = st2

                tx(2) = "" 'Scrive TAB_T (1I)
                tx(3) = ""
                ReDim f0(0)
                f0(0) = New Font("arial", 14 * FontScale, FontStyle.Bold)
                ReDim col1(3)
                col1(0) = Color.Cyan
                col1(1) = Color.Yellow
                col1(2) = Color.Yellow
                col1(3) = Color.Yellow
                ReDim col0(0)
                col0(0) = Color.Black
                p_t8(posy1, f1, tx, posx0, posy0, col1, col0, f0)
                ' Only the four diagram cards are brought forward here. The two equation cards are
                ' handled after their own p_t8 call below.
                For LoopIndex = 1 To 4
                    t8_t(LoopIndex).BringToFront()
                Next
                For LoopIndex = 1 To 4
                    t8_t(LoopIndex).textalign = 2
                Next
                '---------------------------

                '***GRATICO
                ReDim f0(0)
                f0(0) = New Font("arial", 14 * FontScale, FontStyle.Bold)
                ReDim col0(0)
                col0(0) = Color.Black
                ' The second p_t8 call adds two green cards holding the given equations. Following
                ' the loops below, they land at t8_t(5) and t8_t(6).
                Dim v_d() As Integer = {40}
                Dim larg_g() As Integer = {180}
                Dim posy As Object
                Dim posx As Object
                posx = Game.calc_posx(105, 200, 1, 2)
                posy = Game.calc_posy(450, 38, 1, 2)

                ReDim col1(0)
                col1(0) = Color.GreenYellow
                ' str_g is set only inside the three If blocks, so it stays Nothing for any
                ' exercise number outside 1 to 3.
                Dim str_g() As String
                'del campion_1
                If CurrentExercise = 1 Then
                    ' Each pair shows an addition and its inverse. For exercise 1, 6 + 5 = 11 and
                    ' 11 - 5 = 6 lead to the answers 5, 11 and 5 below.
                    str_g = {"6+5=11", "11-5=6"}
                End If
                If CurrentExercise = 2 Then
                    str_g = {"45+56=101", "101-56=45"}
                End If
                If CurrentExercise = 3 Then
                    str_g = {"235+372=607", "607-372=235"}
                End If

                p_t8(v_d, larg_g, str_g, posx, posy, col1, col0, f0)

                For LoopIndex = 5 To 6
                    t8_t(LoopIndex).BringToFront()
                Next
                For LoopIndex = 5 To 6
                    t8_t(LoopIndex).textalign = 2
                Next

                'scrive_tab_t_3
                Dim s As String
                Dim c As String
                Dim o3 As String
                ' s and o3 are the same value because the same number is added and then
                ' subtracted. For exercise 3, 235 + 372 = 607, so the top card gets 372, the right
                ' card 607 and the bottom card 372.
                s = Choose(CurrentExercise, "5", "56", "372")
                c = Choose(CurrentExercise, "11", "101", "607")
                o3 = Choose(CurrentExercise, "5", "56", "372")

                Dim im3(2) As Integer
                Dim i(2) As String
                ' Card numbers 2, 3 and 4 match the three cards left empty in tx(1) to tx(3).
                im3(0) = 2
                im3(1) = 3
                im3(2) = 4

                i(0) = s
                i(1) = c
                i(2) = o3
                'Scrive su tab_t
                att_scrivi_tab_t_3(i, im3, t8_t, True)

            End If

        ElseIf b > 1 Then
            att_scrivi_tab_t_3(0, 0, 0, 0)
            Exit Sub
        End If


    End Sub
    Private Sub esercizio04()
        Dim eq
        eq = CurrentExercise

        ' Handles CurrentExercise 1 to 3, which matches eserc(4) = 3.
        If eq <> 1 And eq <> 2 And eq <> 3 Then
            Exit Sub
        End If

        Dim b
        b = sotto_es

        If b = 1 Then

            Dim d, s1
            d = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            s1 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
            If d = "inizio" Then
                Game.scarica_es()

                Dim str As String
                If CurrentExercise = 1 Then
                    str = "Osserva il grafico e scrivi nei cartellini gialli le due operazioni inverse."
                End If
                If CurrentExercise = 2 Then
                    str = "Scrivi le due operazioni rappresentate dal grafico."
                End If
                If CurrentExercise = 3 Then
                    str = "Scrivi le due operazioni rappresentate dal grafico."
                End If
                prep_cons.p_cons8(str, 130, 14, 12, 1, True, spieg_scrivi_tab_t_3, 2)

                '--------IMMAGINE---------
                p_im3_6(New Integer() {90}, New Integer() {410}, New Integer() {421}, New Double() {1.4}, New Integer(0) {}, New Boolean() {True})

                '-----TESTI-----------
                Dim x1, v1, c1, b1, b2, c0 As Integer
                Dim f1(0) As Integer

                Dim posy1() As Integer

                Dim posx0() As Object
                Dim posy0() As Object
                Dim tx(3) As String
                Dim f0(0) As Font
                Dim col1(3) As Color
                Dim col0(0) As Color

                c0 = 80
                b1 = 242
                b2 = 400

                c1 = 280
                x1 = 195
                v1 = 375
                f1(0) = 50

                '---TAB_T (QUELLI GIALLI SOTTO)---
                ReDim posy1(0)
                posy1(0) = 34

                '---TAB_T (QUELLI LUNGHI IN CIMA)---
                ReDim posx0(3)
                ReDim posy0(3)
                posx0(0) = c0
                posx0(1) = b1
                posx0(2) = b2
                posx0(3) = b1

                posy0(0) = c1
                posy0(1) = x1
                posy0(2) = c1
                posy0(3) = v1


                Dim st As String
                Dim sd As String

                ' This exercise reverses esercizio03: the whole diagram is filled in and the pupil
                ' writes the equations. Example for exercise 1: 24, +145, 169, -145.
                st = Choose(CurrentExercise, "24", "135", "108")
                sd = Choose(CurrentExercise, "145", "123", "100")
                Dim sg = Choose(CurrentExercise, "169", "258", "208")
                tx(0) = st
                tx(1) = sd

                tx(2) = sg
                ' The top and bottom cards both show sd, because the inverse step uses the same
                ' number that was added.
                tx(3) = sd

                ReDim f0(0)
                f0(0) = New Font("arial", 14 * FontScale, FontStyle.Bold)
                ReDim col1(3)
                col1(0) = Color.Cyan
                col1(1) = Color.Yellow
                col1(2) = Color.Yellow
                col1(3) = Color.Yellow
                ReDim col0(0)
                col0(0) = Color.Black
                p_t8(posy1, f1, tx, posx0, posy0, col1, col0, f0)
                For LoopIndex = 1 To 6
                    t8_t(LoopIndex).BringToFront()
                Next
                For LoopIndex = 1 To 4
                    t8_t(LoopIndex).textalign = 2
                Next
                '---------------------------

                '***GRATICO
                ReDim f0(0)
                ' The two answer cards use an 18-point font, larger than the 14 points used for
                ' the diagram, because they hold whole equations.
                f0(0) = New Font("arial", 18 * FontScale, FontStyle.Bold)
                ReDim col0(0)
                col0(0) = Color.Black
                Dim v_d() As Integer = {40}
                Dim larg_g() As Integer = {180}
                Dim posy As Object
                Dim posx As Object
                posx = Game.calc_posx(105, 200, 1, 2)
                posy = Game.calc_posy(450, 38, 1, 2)

                ReDim col1(0)
                col1(0) = Color.Yellow
                Dim str_g() As String
                'del campion_1
                If CurrentExercise = 1 Then
                    ' All three exercises use the same pair of empty strings, since the pupil
                    ' types both equations.
                    str_g = {"", ""}
                End If
                If CurrentExercise = 2 Then
                    str_g = {"", ""}
                End If
                If CurrentExercise = 3 Then
                    str_g = {"", ""}
                End If

                p_t8(v_d, larg_g, str_g, posx, posy, col1, col0, f0)

                For LoopIndex = 5 To 6
                    t8_t(LoopIndex).BringToFront()
                Next
                For LoopIndex = 5 To 6
                    t8_t(LoopIndex).textalign = 2
                Next

                'scrive_tab_t_3
                Dim s As String
                Dim c As String

                ' The expected equations, written with no spaces. For exercise 2 they are 135 +
                ' 123 = 258 and 258 - 123 = 135.
                s = Choose(CurrentExercise, "24+145=169", "135+123=258", "108+100=208")
                c = Choose(CurrentExercise, "169-145=24", "258-123=135", "208-100=108")

                Dim im3(1) As Integer
                Dim i(1) As String
                ' Targets the two empty yellow cards, t8_t(5) and t8_t(6), made by the second p_t8
                ' call.
                im3(0) = 5
                im3(1) = 6

                i(0) = s
                i(1) = c
                'Scrive su tab_t
                att_scrivi_tab_t_3(i, im3, t8_t, True)

            End If

        ElseIf b > 1 Then
            att_scrivi_tab_t_3(0, 0, 0, 0)
            Exit Sub
        End If

    End Sub
    Private Sub esercizio05()
        Dim eq
        eq = CurrentExercise

        ' The guard accepts 1 to 3, but prep_int gives this step eserc(5) = 1, and nothing below
        ' reads CurrentExercise.
        If eq <> 1 And eq <> 2 And eq <> 3 Then
            Exit Sub
        End If

        Dim b
        b = sotto_es

        If b = 1 Then

            Dim d, s1
            d = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            s1 = Game.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
            If d = "inizio" Then

                Dim str1 As String
                str1 = "Scrivi nei cartellini della colonna di destra le operazioni inverse di quelle che vedi nei cartellini di sinistra senza l'aiuto del grafico. Osserva l'esempio."
                ' This step uses 110 rather than 130 as the second argument to p_cons8.
                prep_cons.p_cons8(str1, 110, 14, 12, 1, True, spieg_scrivi_tab_t_3, 2)
                ''---------CARTELLINI----------------ù
                Dim x() As Integer
                Dim v1() As Integer
                Dim col_fr(), col1() As Color
                Dim f0() As Font

                'CARTELLINI SOPRA
                ReDim col_fr(0)
                col_fr(0) = Color.Black
                ReDim f0(0)
                f0(0) = New Font("Arial", 14 * FontScale, FontStyle.Bold)
                v1 = {200}
                x = {30}

                Dim posx_qua, posy_qua As Object
                ' The 16 cards come from the grid these calls compute, and tx_qua holds one text
                ' for each of the 16 cards.
                posx_qua = Game.calc_posx(45, 220, 8, 2)
                posy_qua = Game.calc_posy(120, 50, 8, 2)

                ReDim col1(0)
                col1(0) = Color.Yellow
                Dim tx_qua(15) As String
                ' All nine names share the As String clause.
                Dim t7, t6, uno3, uno4, due3, due4, tre3, tre4, q3 As String 'le tre operaz. della sot_es_1

                t7 = ""
                ' t6 and uno3 form the worked example: 8 + 4 = 12 sits beside its inverse 12 - 4 =
                ' 8.
                t6 = "8+4=12"
                uno3 = "12-4=8"
                uno4 = "24+12=36"
                q3 = "36-12=24"
                due3 = "123+105=228"
                due4 = "228-105=123"
                tre3 = "369+258=627"
                tre4 = "627-258=369"

                Dim five0, five1, five2, five3 As String
                Dim quattro3, quattro4 As String

                five0 = "456+345=801"
                five1 = "801-345=456"
                five2 = "1200+1400=2600"
                five3 = "2600-1400=1200"
                ' The decimal equations use a comma as the decimal mark, so the expected strings
                ' must be matched with the comma exactly as written.
                quattro3 = "34,2+21,2=55,4"
                quattro4 = "55,4-21,2=34,2"
                Dim movim_y As String
                movim_y = "3,2+4,3=7,5"
                Dim movim_y2 As String
                movim_y2 = "7,5-4,3=3,2"

                ' Even entries hold the given additions and odd entries hold the pupil's column.
                ' Entry 1 is pre-filled as the example, and every other odd entry is the empty t7.
                tx_qua(0) = t6
                tx_qua(1) = uno3
                tx_qua(2) = uno4
                tx_qua(3) = t7
                tx_qua(4) = due3
                tx_qua(5) = t7
                tx_qua(6) = tre3
                tx_qua(7) = t7
                tx_qua(8) = five0
                tx_qua(9) = t7
                tx_qua(10) = five2
                tx_qua(11) = t7
                tx_qua(12) = quattro3
                tx_qua(13) = t7
                tx_qua(14) = movim_y
                tx_qua(15) = t7

                ' Unlike the other steps, these cards are built with p_t and checked through
                ' TableData rather than t8_t.
                p_t(x, v1, tx_qua, posx_qua, posy_qua,
                    col1, col_fr, f0)

                Dim sot_es_1(6) As String

                ' Expected inverses, in the order of the blank cards. For example, q3, 36 - 12 =
                ' 24, answers the addition 24 + 12 = 36 in entry 2.
                sot_es_1(0) = q3
                sot_es_1(1) = due4
                sot_es_1(2) = tre4
                sot_es_1(3) = five1
                sot_es_1(4) = five3
                sot_es_1(5) = quattro4
                sot_es_1(6) = movim_y2

                ' Parallel to sot_es_1: the card numbers 4 to 16 are the blank odd tx_qua entries
                ' 3 to 15, each shifted by one. For example, tx_qua(3) is card 4 and expects 36 -
                ' 12 = 24.
                Dim n_car() As Integer = {4, 6, 8, 10, 12, 14, 16}

                att_scrivi_tab_t_3(sot_es_1, n_car, TableData, True)
            End If

        ElseIf b > 1 Then
            att_scrivi_tab_t_3(0, 0, 0, 0)
            Exit Sub
        End If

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


        ' When ResultPanel is hidden, only the screen is prepared. When it is shown, all state is
        ' unloaded and the current step is rebuilt through ritorno.
        If MainForm.ResultPanel.Visible = False Then

            ScreenPreparer.p_schermo()

        ElseIf MainForm.ResultPanel.Visible = True Then
            ' n_intervento is cleared before scarica_tutto and ritorno run.
            n_intervento = 0
            Game.scarica_tutto()
            ritorno()

        End If
    End Sub
    Public Sub prep_int()


        ' Each eserc entry must match the CurrentExercise values its builder accepts: 3, 2, 3, 3
        ' and 1 for steps 1 to 5. Steps 6 to 12 are given 0.
        eserc(1) = 3
        eserc(2) = 2
        eserc(3) = 3
        eserc(4) = 3
        eserc(5) = 1

        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' The last step is 5, which is also used below to work out the remaining-steps counter.
        ult_eserc = 5

        ' Every counter starts at 1, so the run begins at the first step, first exercise and first
        ' phase.
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0

        ' Runs after all counters are set, so the screen is prepared with the counters already in
        ' place.
        ScreenPreparer.prep_intervento()

    End Sub
    ''' <summary>
    ''' A public entry point that leads into the private dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub


    Private Sub ritorno()

        ' Shows how many steps remain after the current one. With esercx at 1 the label shows 4;
        ' on the last step, 5, it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx

        Dim a
        a = esercx
        ' Dispatches on esercx; a value outside 1 to 12 runs nothing. The builder then reads
        ' CurrentExercise and sotto_es on its own.
        If a = 1 Then
            esercizio01()
        ElseIf a = 2 Then
            esercizio02()
        ElseIf a = 3 Then
            esercizio03()
        ElseIf a = 4 Then
            esercizio04()
        ElseIf a = 5 Then
            esercizio05()
        ElseIf a = 6 Then
            esercizio06()
        ElseIf a = 7 Then
            esercizio07()
        ElseIf a = 8 Then
            esercizio08()
        ElseIf a = 9 Then
            esercizio09()
        ElseIf a = 10 Then
            esercizio10()
        ElseIf a = 11 Then
            esercizio11()
        ElseIf a = 12 Then
            esercizio12()
        End If

    End Sub

End Module
