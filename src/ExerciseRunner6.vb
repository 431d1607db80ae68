''' <summary>
''' Builds and drives ten counting exercises about area, each shown as squared rectangles on
''' MainForm. prep_int fills the per-exercise sub-step counts in eserc, sets ult_eserc to 10 and
''' resets the counters, then hands off to ScreenPreparer.prep_intervento. ritorno chooses an
''' exerciseNN routine from esercx. Each routine runs only for the allowed CurrentExercise values.
''' With sotto_es = 1 it reads the state from memorizza and, on "inizio", draws the instruction,
''' grids and questions, then arms an att_ checking routine; with sotto_es &gt; 1 it only calls that
''' checking routine again.
''' </summary>
Module ExerciseRunner6
    ''' <summary>
    ''' Asks the pupil to type how many squares each of three rectangles holds. The expected answers
    ''' are fixed strings, not computed from the grids.
    ''' </summary>
    Private Sub esercizio01()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    ' memorizza is called twice in a fixed order: first with the twelfth argument
                    ' set, to read the current state, then with the fourteenth set. The state is
                    ' captured before the second call, so the screen is built only when that first
                    ' read returned "inizio".
                    Dim stato = memorizza(, , , , , , , , , , , True)
                    Call memorizza(, , , , , , , , , , , , , True)
                    ' Any other state skips the whole setup, so the screen is not drawn a second
                    ' time for a sub-exercise that is already in progress.
                    If stato = "inizio" Then
                        Dim app, [is]
                        [is] = "Conta bene i quadretti che si trovano all'interno di ognuna di queste figure e rispondi alle domande." '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++ INIZIO ESERCIZIO 01 spieg

                        app = spieg_scrivi_tab_mezzo_t_6
                        ' app holds the side explanation for the typed-answer table and is passed
                        ' to p_cons8 together with the instruction text.
                        p_cons8([is], 110, 14, 12, 1, True, app, 1)
                        ' In each grid call the two counts before the colour multiply to the
                        ' answer expected later: 4×3=12 green, 5×3=15 cyan, 3×6=18 magenta.
                        ' Changing a count here means changing the matching answer string too.
                        prep_rettangolo_con_reticolo(20, 150, 35, 4, 3, Color.GreenYellow)
                        ' Each grid is sent behind the other controls straight after it is
                        ' created, so the index passed to SetTwoLabels follows the order of
                        ' creation (1, 2, 3).
                        SetTwoLabels(1).SendToBack()
                        prep_rettangolo_con_reticolo(20, 350, 35, 5, 3, Color.Cyan)
                        SetTwoLabels(2).SendToBack()
                        prep_rettangolo_con_reticolo(300, 150, 35, 3, 6, Color.Magenta)
                        SetTwoLabels(3).SendToBack()
                        Dim t3, t4
                        Dim q1 = "Da quanti quadretti è formato il rettangolo verde?  .."
                        Dim q2 = "Da quanti quadretti è formato il rettangolo azzurro?  .."

                        Dim q3 = "Da quanti quadretti è formato il rettangolo viola?  .."
                        t3 = {q1, q2, q3}
                        t4 = {550}
                        ' The three question strings go in as a single array, and {q1, q2, q3} is
                        ' built again inline here, so t3 plays no part in the call. The third and
                        ' fourth arguments of calc_posx and calc_posy are 3 and 1, and 3×1 equals
                        ' the number of questions.
                        p_t_7({30}, t4, calc_posx(5, 68, 3, 1), calc_posy(480, 35, 3, 1), {q1, q2, q3}, 12, {Color.Yellow})

                        ' The answers "12", "15", "18" are matched by position to questions 1, 2,
                        ' 3. They must keep the same order as the grids drawn above.
                        att_scrivi_tab_mezzo_t_6({"12", "15", "18"}, {1, 2, 3}, TableData, {"", "", ""}, {2, 2, 2}, True)
                    End If
                ' On later sub-steps the checking routine is called with all zeros instead of the
                ' answer data given on the first pass.
                Case Is > 1
                    att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Multiple-choice exercise: the pupil picks the rectangle made of the most squares.
    ''' </summary>
    Private Sub esercizio02()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Dim stato = memorizza(, , , , , , , , , , , True)
                    Call memorizza(, , , , , , , , , , , , , True)
                    If stato = "inizio" Then
                        Dim app, [is]
                        [is] = "Quale di queste figure è la più estesa? scegli la giusta risposta (la figura più estesa è quella più grande, cioè quella formata da un maggior numero di quadretti)."
                        app = ""
                        p_cons8([is], 110, 14, 12, 1, True, app, 1)

                        ' Counts in draw order: green 4×3=12, cyan 5×3=15, yellow 12×2=24, magenta
                        ' 5×5=25. Magenta, named "viola" in the options, is the largest.
                        prep_rettangolo_con_reticolo(20, 120, 35, 4, 3, Color.GreenYellow)

                        SetTwoLabels(1).SendToBack()
                        prep_rettangolo_con_reticolo(20, 250, 35, 5, 3, Color.Cyan)

                        SetTwoLabels(2).SendToBack()
                        prep_rettangolo_con_reticolo(20, 400, 35, 12, 2, Color.Yellow)

                        SetTwoLabels(3).SendToBack()
                        prep_rettangolo_con_reticolo(350, 120, 35, 5, 5, Color.Magenta)

                        SetTwoLabels(4).SendToBack()

                        Dim t3, t4
                        Dim q1 = "La più ESTESA è quella verde."
                        Dim q2 = "La più ESTESA è quella azzurra."
                        Dim q3 = "La più ESTESA è quella viola."
                        Dim q4 = "La più ESTESA è quella gialla."

                        t4 = {280}
                        ' Four options are laid out with 2 and 2 as the count arguments of
                        ' calc_posx and calc_posy, and 2×2 equals the four options passed.
                        p_c_6({30}, t4, calc_posx(0, 280, 2, 2), calc_posy(530, 30, 2, 2), 10, {q1, q2, q3, q4})

                        ' Option 3 is the correct one because q3 names the violet figure, which
                        ' holds 25 squares, against 24 for yellow. Reordering q1–q4 requires
                        ' changing this index.
                        att_risposta_c(3, True)
                    End If
                Case Is > 1
                    att_risposta_c(3, True)
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Multiple-choice exercise: find the two rectangles that hold the same number of squares.
    ''' </summary>
    Private Sub esercizio03()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Dim stato = memorizza(, , , , , , , , , , , True)
                    Call memorizza(, , , , , , , , , , , , , True)
                    If stato = "inizio" Then
                        Dim app, [is]
                        [is] = "Due di queste figure sono EQUIESTESE cioè sono formate dallo stesso numero di quadretti. Quali sono? Scegli la giusta risposta."
                        app = ""
                        p_cons8([is], 110, 14, 12, 1, True, app, 1)

                        ' Counts: green 4×3=12, cyan 6×3=18, yellow 10×2=20, magenta 4×5=20. Only
                        ' yellow and violet are equal, which makes q2 the right option.
                        prep_rettangolo_con_reticolo(20, 120, 35, 4, 3, Color.GreenYellow)

                        SetTwoLabels(1).SendToBack()
                        prep_rettangolo_con_reticolo(20, 250, 35, 6, 3, Color.Cyan)

                        SetTwoLabels(2).SendToBack()
                        prep_rettangolo_con_reticolo(20, 400, 35, 10, 2, Color.Yellow)

                        SetTwoLabels(3).SendToBack()
                        prep_rettangolo_con_reticolo(350, 120, 35, 4, 5, Color.Magenta)

                        SetTwoLabels(4).SendToBack()

                        Dim t3, t4
                        Dim q1 = "La figura gialla e quella azzurra sono EQUIESTESE"
                        Dim q2 = "La figura gialla e quella viola sono EQUIESTESE"
                        Dim q3 = "La figura gialla e quella verde sono EQUIESTESE"
                        Dim q4 = "La figura azzurra e quella viola sono EQUIESTESE"

                        t4 = {400}
                        p_c_6({30}, t4, calc_posx(80, 270, 4, 1), calc_posy(480, 30, 4, 1), 10, {q1, q2, q3, q4})

                        ' The correct option is 2, the same index passed again on later sub-steps.
                        att_risposta_c(2, True)
                    End If
                Case Is > 1
                    att_risposta_c(2, True)
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Same equal-area question, but the green 6×6 grid has some entries hidden, so its count no
    ''' longer equals its full product.
    ''' </summary>
    Private Sub esercizio04()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Dim stato = memorizza(, , , , , , , , , , , True)
                    Call memorizza(, , , , , , , , , , , , , True)
                    If stato = "inizio" Then
                        Dim app, [is]
                        [is] = "Due di queste figure sono EQUIESTESE cioè sono formate dallo stesso numero di quadretti. Quali sono? Scegli la giusta risposta."
                        app = ""
                        p_cons8([is], 110, 14, 12, 1, True, app, 1)

                        ' At full size this grid is 6×6=36. Yellow is 14×2=28 and magenta is
                        ' 5×6=30.
                        prep_rettangolo_con_reticolo(20, 150, 35, 6, 6, Color.GreenYellow)

                        SetTwoLabels(1).SendToBack()

                        SetTwoLabels(1).visible = False
                        l3_t(5).BackColor = Color.Red

                        l3_t(5).BackColor = Color.Red


                        l3_t(5).BackColor = Color.Red


                        l3_t(5).BackColor = Color.Red

                        l3_t(5).BackColor = Color.Red

                        l3_t(5).BackColor = Color.Red

                        prep_rettangolo_con_reticolo(20, 400, 35, 14, 2, Color.Yellow)

                        SetTwoLabels(2).SendToBack()
                        prep_rettangolo_con_reticolo(300, 150, 35, 5, 6, Color.Magenta)

                        SetTwoLabels(3).SendToBack()

                        ' Six entries of l3_t are hidden: 5, 6, 11, 12, 17 and 18. If they are
                        ' cells of the green grid, 36−6=30 squares remain, equal to the magenta
                        ' 5×6=30. That equality is what makes q3 correct.
                        l3_t(5).Visible = False

                        l3_t(6).Visible = False

                        l3_t(11).Visible = False

                        l3_t(12).Visible = False


                        l3_t(17).Visible = False

                        l3_t(18).Visible = False

                        Dim t3, t4
                        Dim q1 = "La figura gialla e quella viola sono EQUIESTESE"
                        Dim q2 = "La figura gialla e quella verde sono EQUIESTESE"
                        Dim q3 = "La figura verde e quella viola sono EQUIESTESE"

                        t4 = {400}
                        p_c_6({30}, t4, calc_posx(80, 270, 3, 1), calc_posy(480, 30, 3, 1), 10, {q1, q2, q3})

                        ' Answer 3 depends on the hidden entries above. Changing which entries are
                        ' hidden, or how many, changes which option is right.
                        att_risposta_c(3, True)
                    End If
                Case Is > 1
                    att_risposta_c(3, True)
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Same counts and answers as esercizio01; only the wording changes, to introduce the word for
    ''' the inner surface.
    ''' </summary>
    Private Sub esercizio05()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Dim stato = memorizza(, , , , , , , , , , , True)
                    Call memorizza(, , , , , , , , , , , , , True)
                    If stato = "inizio" Then
                        Dim app, [is]
                        [is] = "La parte di spazio che si trova all'interno ad una figura si chiama SUPERFICIE. Conta bene i quadretti all'interno di queste figure e rispondi alle domande."

                        app = spieg_scrivi_tab_mezzo_t_6
                        p_cons8([is], 110, 14, 12, 1, True, app, 1)
                        prep_rettangolo_con_reticolo(20, 150, 35, 4, 3, Color.GreenYellow)
                        SetTwoLabels(1).SendToBack()
                        prep_rettangolo_con_reticolo(20, 350, 35, 5, 3, Color.Cyan)
                        SetTwoLabels(2).SendToBack()

                        prep_rettangolo_con_reticolo(300, 150, 35, 3, 6, Color.Magenta)
                        SetTwoLabels(3).SendToBack()
                        Dim t3, t4
                        Dim q1 = "Quanti quadretti misura la superficie del rettangolo verde?  .."
                        Dim q2 = "Quanti quadretti misura la superficie del rettangolo azzurro?  .."

                        Dim q3 = "Quanti quadretti misura la superficie del rettangolo viola?  .."

                        t3 = {q1, q2, q3}
                        t4 = {550}
                        p_t_7({30}, t4, calc_posx(5, 68, 3, 1), calc_posy(480, 35, 3, 1), {q1, q2, q3}, 12, {Color.Yellow})

                        ' The expected values 12, 15, 18 again equal 4×3, 5×3 and 3×6 from the
                        ' grids drawn above.
                        att_scrivi_tab_mezzo_t_6({"12", "15", "18"}, {1, 2, 3}, TableData, {"", "", ""}, {2, 2, 2}, True)
                    End If
                Case Is > 1
                    att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Same four grids and the same correct index as esercizio02, with the question worded in terms
    ''' of surface.
    ''' </summary>
    Private Sub esercizio06()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Dim stato = memorizza(, , , , , , , , , , , True)
                    Call memorizza(, , , , , , , , , , , , , True)
                    If stato = "inizio" Then
                        Dim app, [is]
                        [is] = "Quale di queste figure ha la superficie maggiore? scegli la giusta risposta (la figura con superficie maggiore è quella più grande, cioè quella formata da un maggior numero di quadretti)."
                        app = ""
                        p_cons8([is], 110, 14, 12, 1, True, app, 1)


                        prep_rettangolo_con_reticolo(20, 120, 35, 4, 3, Color.GreenYellow)

                        SetTwoLabels(1).SendToBack()
                        prep_rettangolo_con_reticolo(20, 250, 35, 5, 3, Color.Cyan)

                        SetTwoLabels(2).SendToBack()
                        prep_rettangolo_con_reticolo(20, 400, 35, 12, 2, Color.Yellow)

                        SetTwoLabels(3).SendToBack()
                        prep_rettangolo_con_reticolo(350, 120, 35, 5, 5, Color.Magenta)

                        SetTwoLabels(4).SendToBack()

                        Dim t3, t4
                        Dim q1 = "La figura con la superficie maggiore è quella verde."
                        Dim q2 = "La figura con la superficie maggiore è quella azzurra."

                        Dim q3 = "La figura con la superficie maggiore è quella viola."
                        Dim q4 = "La figura con la superficie maggiore è quella gialla."

                        t4 = {400}
                        p_c_6({30}, t4, calc_posx(80, 280, 4, 1), calc_posy(480, 30, 4, 1), 10, {q1, q2, q3, q4})

                        ' Option 3 names violet, 5×5=25, the largest of 12, 15, 24 and 25.
                        att_risposta_c(3, True)
                    End If
                Case Is > 1
                    att_risposta_c(3, True)

            End Select
        End If
    End Sub
    ''' <summary>
    ''' Same grids as esercizio03: yellow 10×2=20 and magenta 4×5=20 are the equal pair.
    ''' </summary>
    Private Sub esercizio07()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Dim stato = memorizza(, , , , , , , , , , , True)
                    Call memorizza(, , , , , , , , , , , , , True)
                    If stato = "inizio" Then
                        Dim app, [is]
                        [is] = "Due di queste figure hanno la stessa superficie cioè sono formate dallo stesso numero di quadretti. Quali sono? Scegli la giusta risposta."
                        app = ""
                        p_cons8([is], 110, 14, 12, 1, True, app, 1)

                        prep_rettangolo_con_reticolo(20, 120, 35, 4, 3, Color.GreenYellow)

                        SetTwoLabels(1).SendToBack()
                        prep_rettangolo_con_reticolo(20, 250, 35, 6, 3, Color.Cyan)

                        SetTwoLabels(2).SendToBack()
                        prep_rettangolo_con_reticolo(20, 400, 35, 10, 2, Color.Yellow)

                        SetTwoLabels(3).SendToBack()
                        prep_rettangolo_con_reticolo(350, 120, 35, 4, 5, Color.Magenta)

                        SetTwoLabels(4).SendToBack()

                        Dim t3, t4
                        Dim q1 = "La figura gialla e quella azzurra hanno la stessa superficie."
                        Dim q2 = "La figura gialla e quella viola hanno la stessa superficie."
                        Dim q3 = "La figura gialla e quella verde hanno la stessa superficie."
                        Dim q4 = "La figura azzurra e quella viola hanno la stessa superficie."

                        t4 = {400}
                        p_c_6({30}, t4, calc_posx(50, 270, 4, 1), calc_posy(480, 30, 4, 1), 10, {q1, q2, q3, q4})

                        ' Option 2 (yellow and violet) is correct; option order must stay matched
                        ' to this index.
                        att_risposta_c(2, True)
                    End If
                Case Is > 1
                    att_risposta_c(2, True)
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Repeats esercizio04 with surface wording, including the same six hidden l3_t entries that
    ''' bring the green count to the 30 of the magenta grid.
    ''' </summary>
    Private Sub esercizio08()
        If CurrentExercise = 1 Then
            Select Case sotto_es
                Case 1
                    Dim stato = memorizza(, , , , , , , , , , , True)
                    Call memorizza(, , , , , , , , , , , , , True)
                    If stato = "inizio" Then

                        Dim app, [is]
                        [is] = "Due di queste figure hanno la stessa superficie. Quali sono? Scegli la giusta risposta."
                        app = ""
                        p_cons8([is], 110, 14, 12, 1, True, app, 1)

                        prep_rettangolo_con_reticolo(20, 150, 35, 6, 6, Color.GreenYellow)

                        SetTwoLabels(1).SendToBack()

                        SetTwoLabels(1).visible = False
                        l3_t(5).BackColor = Color.Red

                        l3_t(5).BackColor = Color.Red


                        l3_t(5).BackColor = Color.Red


                        l3_t(5).BackColor = Color.Red

                        l3_t(5).BackColor = Color.Red

                        l3_t(5).BackColor = Color.Red

                        prep_rettangolo_con_reticolo(20, 400, 35, 14, 2, Color.Yellow)

                        SetTwoLabels(2).SendToBack()
                        prep_rettangolo_con_reticolo(300, 150, 35, 5, 6, Color.Magenta)

                        SetTwoLabels(3).SendToBack()

                        l3_t(5).Visible = False

                        l3_t(6).Visible = False

                        l3_t(11).Visible = False

                        l3_t(12).Visible = False


                        l3_t(17).Visible = False

                        l3_t(18).Visible = False

                        Dim t3, t4
                        Dim q1 = "La figura gialla e quella viola hanno la stessa superficie."
                        Dim q2 = "La figura gialla e quella verde hanno la stessa superficie."
                        Dim q3 = "La figura verde e quella viola hanno la stessa superficie."

                        t4 = {400}
                        p_c_6({30}, t4, calc_posx(80, 270, 3, 1), calc_posy(480, 30, 3, 1), 10, {q1, q2, q3})

                        ' The correct option is 3, green and violet; this holds only while the
                        ' hidden entries above stay as they are.
                        att_risposta_c(3, True)
                    End If
                Case Is > 1
                    att_risposta_c(3, True)

            End Select

        End If
    End Sub

    ''' <summary>
    ''' Enlarging task that runs for CurrentExercise 1 to 4, matching the 4 set in eserc(9). Each
    ''' value asks for a different target area.
    ''' </summary>
    Private Sub esercizio09()
        If CurrentExercise = 1 Or CurrentExercise = 2 Or CurrentExercise = 3 Or CurrentExercise = 4 Then
            Select Case sotto_es
                Case 1
                    Dim stato = memorizza(, , , , , , , , , , , True)
                    Call memorizza(, , , , , , , , , , , , , True)
                    If stato = "inizio" Then
                        Dim t As String

                        ' scarica_es is called before anything is drawn, as the first step of
                        ' setup.
                        Call scarica_es()
                        If CurrentExercise = 1 Then
                            t = "Ingrandisci questo rettangolo fino ad ottenerne uno con una superficie di 12 quadretti. Per ingrandire la figura leggi le spiegazioni a fianco."
                        End If
                        If CurrentExercise = 2 Then t = "Ingrandisci la superficie fino a 24 quadretti."
                        If CurrentExercise = 3 Then t = "Ingrandisci la superficie fino a 18 quadretti."
                        If CurrentExercise = 4 Then t = "Ingrandisci la superficie fino a 36 quadretti."

                        ' t is set only inside the 1–4 branches, and the outer If guarantees one
                        ' of them runs, so it is never passed unset.
                        p_cons8(t, 110, 14, 10, 0, True, spieg_ingr_rettangolo_ok, 1)

                        ' The start rectangle is 3×2=6 squares. Every target (12, 24, 18, 36) is
                        ' larger, so the pupil always has to enlarge it.
                        prep_rettangolo_con_reticolo(20, 150, 35, 3, 2, Color.GreenYellow)

                        SetTwoLabels(1).SendToBack()


                        ' KeyPreview lets the form receive key events before the focused control,
                        ' so key presses reach the form during the enlarging task.
                        MainForm.KeyPreview = True

                        ' Choose is 1-based: CurrentExercise 1→12, 2→24, 3→18, 4→36. The 3 and 2
                        ' passed first match the start rectangle drawn above.
                        att_ingr_rettangolo_ok(3, 2, Choose(CurrentExercise, 12, 24, 18, 36))


                    End If
                ' Later sub-steps call the same checker with zeros instead of the start size and
                ' target.
                Case Is > 1
                    att_ingr_rettangolo_ok(0, 0, 0)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Like esercizio09, but the target area is shown as a label under the grid instead of in the
    ''' instruction text, and some targets are below the start size.
    ''' </summary>
    Private Sub esercizio10()
        If CurrentExercise = 1 Or CurrentExercise = 2 Or CurrentExercise = 3 Or CurrentExercise = 4 Then
            Select Case sotto_es
                Case 1
                    Dim stato = memorizza(, , , , , , , , , , , True)
                    Call memorizza(, , , , , , , , , , , , , True)
                    If stato = "inizio" Then
                        Dim t As String

                        Call scarica_es()
                        If CurrentExercise = 1 Then t = "La misura della superficie di una figura si chiama anche 'AREA'. Ingrandisci questo rettangolo fino ad ottenerne uno con l'area che vedi scritta sotto il quadrettato. Per ingrandire la figura leggi le spiegazioni a fianco."

                        ' From the second sub-exercise on, the instruction says "modify" rather
                        ' than "enlarge". With targets 7 and 13, the start of 6 squares still has
                        ' to grow.
                        If CurrentExercise > 1 Then t = "Modifica la figura fino ad avere l'area specificata."

                        p_cons8(t, 110, 14, 10, 0, True, spieg_ingr_rettangolo_ok, 1)

                        prep_rettangolo_con_reticolo(20, 150, 35, 3, 2, Color.GreenYellow)

                        SetTwoLabels(1).SendToBack()

                        MainForm.KeyPreview = True

                        Dim colonne As Integer() = {40}
                        Dim r As Integer() = {300}
                        Dim sost As String()
                        ' The label text and the Choose list below must name the same area for
                        ' each CurrentExercise: 28, 25, 7, 13.
                        If CurrentExercise = 1 Then sost = {"Area = 28 quadretti"}
                        If CurrentExercise = 2 Then sost = {"Area = 25 quadretti"}
                        If CurrentExercise = 3 Then sost = {"Area = 7 quadretti"}
                        If CurrentExercise = 4 Then sost = {"Area = 13 quadretti"}
                        Dim x As Integer() = {120}
                        Dim y As Integer() = {480}

                        Dim f(0) As System.Drawing.Font
                        ' The font size scales with FontScale; for example, 1.25 gives 24×1.25=30
                        ' points.
                        f(0) = New System.Drawing.Font("Arial", 24 * FontScale, FontStyle.Bold)
                        Dim g As Integer() = {1}

                        Dim intra(0) As Integer
                        Dim c(0) As System.Drawing.Color
                        c(0) = Color.Black
                        Dim b(0) As System.Drawing.Color
                        b(0) = Color.Transparent

                        ' Every argument is a one-element array, and index 0 of each describes the
                        ' same single label: width, height, text, position, font, colours. All
                        ' arrays must stay the same length.
                        p_l1_11(colonne, r, sost, x, y, f, g, intra, c, b)

                        ' Refresh forces an immediate repaint, so the new label shows before the
                        ' checking routine starts.
                        MainForm.Refresh()


                        ' Choose maps 1→28, 2→25, 3→7, 4→13; it has to stay in step with the text
                        ' in sost.
                        att_ingr_rettangolo_ok(3, 2, Choose(CurrentExercise, 28, 25, 7, 13))


                    End If
                Case Is > 1
                    att_ingr_rettangolo_ok(0, 0, 0)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' The body is empty, so reaching esercx 11 does nothing. prep_int gives it 0 sub-steps and
    ''' sets ult_eserc to 10.
    ''' </summary>
    Private Sub esercizio11()
    End Sub

    Private Sub esercizio12()
    End Sub

    ''' <summary>
    ''' Entry point: with the result panel hidden it prepares the screen; when the panel is showing,
    ''' it clears everything and re-enters the current exercise through ritorno.
    ''' </summary>
    Public Sub inizio()
        If MainForm.ResultPanel.Visible = False Then
            Call ScreenPreparer.p_schermo()
        Else
            If MainForm.ResultPanel.Visible = True Then
                ' n_intervento is reset before scarica_tutto and ritorno, so the exercise restarts
                ' with a zero count.
                n_intervento = 0
                scarica_tutto()
                Call ritorno()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the number of sub-steps for each exercise and resets the position counters. It must run
    ''' before ritorno, which reads esercx.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        ' Exercises 9 and 10 have 4 sub-steps each, matching the four CurrentExercise branches and
        ' four Choose targets in those routines.
        eserc(9) = 4
        eserc(10) = 4
        eserc(11) = 0
        eserc(12) = 0

        ' ult_eserc is 10, not 12, so the remaining count shown by ritorno leaves out the two
        ' empty routines.
        ult_eserc = 10

        ' Both counters start at 1, because each routine acts only on sotto_es = 1 for setup and
        ' on CurrentExercise 1 for its single-step check.
        esercx = 1
        CurrentExercise = 1
        sotto_es = 1
        sotto_sotto_es = 1
        NumberCount = 0

        ' Setup is handed to ScreenPreparer only after all counters are set, so prep_intervento
        ' sees the fresh values.
        Call ScreenPreparer.prep_intervento()

    End Sub

    ''' <summary>
    ''' Public wrapper so code outside the module can reach the private dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        Call ritorno()
    End Sub

    '-------------------------------------------------------------------------------------
    'CHIAMATE AD ESERCIZI
    '-------------------------------------------------------------------------------------
    Private Sub ritorno()


        ' Shows how many exercises remain: with ult_eserc 10 and esercx 3 the label reads 7, and
        ' at the last exercise it reads 0. The integer result is assigned straight to the label
        ' text.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Dispatch by esercx; a value outside 1–12 matches no case and nothing runs.
        Select Case esercx
            Case 1
                Call esercizio01()
            Case 2
                Call esercizio02()
            Case 3
                Call esercizio03()
            Case 4
                Call esercizio04()
            Case 5
                Call esercizio05()
            Case 6
                Call esercizio06()
            Case 7
                Call esercizio07()
            Case 8
                Call esercizio08()
            Case 9
                Call esercizio09()
            Case 10
                Call esercizio10()
            Case 11
                Call esercizio11()
            Case 12
                Call esercizio12()
        End Select

    End Sub

End Module
