Imports System.Reflection

''' <summary>
''' The click, drag and other checkers, fed through the real controls' handlers: inside lesson 10,
''' elsewhere on screen -4, which has no lesson, so each event reaches only the checker the test
''' calls after it, as a lesson calls it from its ritorno.
''' </summary>
Public Class ClickTests

    ''' <summary>
    ''' Exercise 1 gets two items and is also the last exercise, item 1 is current, and there are no
    ''' errors. A checker's first call, made at sotto_es 1, does the setup, so every Stato reading
    ''' starts from a known point.
    ''' </summary>
    Private Shared Sub Prepara()
        Game.scarica_tutto()
        variabili_public.n_intervento = -4
        variabili_public.eserc(1) = 2
        variabili_public.ult_eserc = 1
        variabili_public.esercx = 1
        variabili_public.CurrentExercise = 1
        variabili_public.sotto_es = 1
        Game.errori = 0
        MainForm.ResultPanel.Visible = True
    End Sub

    ''' <summary>
    ''' Invokes Control's protected OnMouseDown, OnMouseMove or OnMouseUp by reflection, so the
    ''' handlers attached to c run as for a real event while the screen pointer stays put. x and y
    ''' are relative to c. An evento with no matching method makes GetMethod return Nothing, and the
    ''' call then fails.
    ''' </summary>
    Private Shared Sub Mouse(c As Control, evento As String, x As Integer, y As Integer, Optional b As MouseButtons = MouseButtons.Left)
        GetType(Control).GetMethod("OnMouse" & evento, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New MouseEventArgs(b, 1, x, y, 0)})
    End Sub

    ''' <summary>
    ''' Bounds are in pixels, not scaled. Showing and enabling the control matters because
    ''' scarica_es, run by scarica_tutto, hides pooled controls.
    ''' </summary>
    Private Shared Sub Mostra(c As Control, x As Integer, y As Integer, w As Integer, h As Integer)
        c.SetBounds(x, y, w, h)
        c.Enabled = True
        c.Visible = True
    End Sub

    'stato dopo un passo: sotto_es, errori, esercizio corrente
    Private Shared Function Stato() As String
        ' After a finished step it reads, for example, 3/1/1: sotto_es 3, one error, item 1.
        Return variabili_public.sotto_es & "/" & Game.errori & "/" & variabili_public.CurrentExercise
    End Function

    <Fact>
    Public Sub clic_su_pulsanti_una_o_piu_risposte_giuste_e_inizio_che_passa_oltre()
        Dim visti As New List(Of String)
        Esegui(Sub()
                   Prepara()
                   For k = 1 To 6
                       Mostra(variabili_public.ct(k), 10, 30 * k, 100, 25)
                   Next
                   ' This first call, at sotto_es 1, names button 2 as the one right answer and
                   ' moves sotto_es to 2.
                   att_risp.att_risposta_c(2, True)
               End Sub)
        ' The wrong press on button 3 adds an error and leaves sotto_es at 2; the right press on
        ' button 2 moves it to 3.
        For Each k In {3, 2}
            visti.Add(Esegui(Function()
                                 Mouse(variabili_public.ct(k), "Down", 5, 5)
                                 att_risp.att_risposta_c(0, 0)
                                 Return Stato()
                             End Function))
        Next
        ' inizio moves on to item 2 and restarts the step at sotto_es 1, keeping the error count.
        visti.Add(Esegui(Function()
                             MainForm.inizio.PerformClick()
                             att_risp.att_risposta_c(0, 0)
                             Return Stato()
                         End Function))
        Esegui(Sub()
                   Prepara()
                   For k = 1 To 6
                       Mostra(variabili_public.ct(k), 10, 30 * k, 100, 25)
                   Next
                   ' There are two right answers here. The later calls pass {4} and True, yet the
                   ' expected results still need both buttons, so the list given at this first
                   ' call is what gets judged.
                   att_risp.att_risposte_c({4, 2}, False)
               End Sub)
        ' Button 4 is right but leaves the step open and is disabled; button 1 is wrong and stays
        ' enabled; button 2 then closes the step.
        For Each k In {4, 1, 2}
            visti.Add(Esegui(Function()
                                 Mouse(variabili_public.ct(k), "Down", 5, 5)
                                 att_risp.att_risposte_c({4}, True)
                                 Return Stato() & "/" & variabili_public.ct(k).Enabled
                             End Function))
        Next
        Assert.Equal(New String() {"2/1/1", "3/1/1", "1/1/2", "2/0/1/False", "2/1/1/True", "3/1/1/False"}, visti)
    End Sub

    <Fact>
    Public Sub clic_su_immagini_e_caselle_un_evento_giudicato_una_volta_sola()
        'lezione 10, esercizio 2: la lezione chiama att_risposte_im a ogni evento
        Dim visti As New List(Of String)
        Apri(10)
        Premi(MainForm.inizio)
        ' ritorno makes the lesson prepare exercise 2. From here the lesson's own att_risposte_im
        ' call judges each press, so the loop below calls no checker.
        Esegui(Sub()
                   variabili_public.esercx = 2
                   variabili_public.sotto_es = 1
                   entrata.ritorno()
               End Sub)
        ' Image 3 adds the one error, image 7 leaves both counts unchanged, and image 2 closes the
        ' step; these counts hold only if each press is judged once.
        For Each k In {3, 7, 2}
            visti.Add(Esegui(Function()
                                 Mouse(variabili_public.pt(k), "Down", 5, 5)
                                 Return Stato()
                             End Function))
        Next
        visti.Add(Esegui(Function() variabili_public.pt(2).BackColor.Name & "/" & variabili_public.pt(2).Enabled))
        ' The lesson prepares item 2 again, so sotto_es is back at 2 and image 2, turned Lime and
        ' disabled when answered, is enabled once more.
        Premi(MainForm.inizio)
        visti.Add(Esegui(Function() Stato() & "/" & variabili_public.pt(2).Enabled))
        Esegui(Sub()
                   Prepara()
                   For k = 1 To 4
                       Mostra(variabili_public.t4_t(k), 80 * k, 100, 80, 35)
                   Next
                   ' Boxes 1 and 4 are the answers; these boxes are judged on mouse up, whereas
                   ' the buttons are judged on mouse down.
                   att_risposte_t4({1, 4}, True)
               End Sub)
        ' Pressing box 1 a second time adds no error and does not finish the step; box 2 is wrong,
        ' and box 4 completes the step.
        For Each k In {1, 1, 2, 4}
            visti.Add(Esegui(Function()
                                 Mouse(variabili_public.t4_t(k), "Up", 5, 5)
                                 att_risposte_t4(0, 0)
                                 Return Stato()
                             End Function))
        Next
        visti.Add(Esegui(Function() variabili_public.t4_t(1).BackColor.Name))
        Assert.Equal(New String() {"2/1/1", "2/1/1", "3/1/1", "Lime/False", "2/1/2/True", "2/0/1", "2/0/1", "2/1/1", "3/1/1", "Lime"}, visti)
    End Sub
    'trascina c con il sinistro finché il suo centro sta nel punto (x, y) di progetto; dopo ogni evento chiama il controllo
    Private Shared Sub Trascina(c As Control, x As Double, y As Double, controllo As Action)
        ' dx and dy are the pixel shift that puts c's centre on the point. For example, x 100 with
        ' Scale 1 and a width of 90 gives a left edge of 55, so from Left 200, dx is -145.
        Dim dx = CInt(x * Scale - c.Width / 2) - c.Left, dy = CInt(y * FontScale - c.Height / 2) - c.Top
        Mouse(c, "Down", 3, 3) : controllo()
        ' The spost_l1 test shows a dragged label moving by exactly this offset from the press
        ' point.
        Mouse(c, "Move", 3 + dx, 3 + dy) : controllo()
        Mouse(c, "Up", 3, 3) : controllo()
    End Sub

    <Fact>
    Public Sub tutte_le_coppie_legate_solo_le_giuste_e_il_cartellino_va_alla_riga_del_compagno()
        Dim r = Esegui(Function()
                           Prepara()
                           prep_ass.p_ass_vert_l2_12(10, 160, 250, 70, 30, 380, 60, 14, {"a", "b", "c"}, {"B", "C", "A"}, {Color.Yellow}, {Color.Magenta})
                           ' The expected results fit label 3+j going with entry j: label 4 with
                           ' label 2, 5 with 3, and 6 with 1.
                           attiva.att_ass_l2({2, 3, 1})
                           Dim visti As New List(Of String)
                           ' The presses go in pairs. Pressing 1 then 4 is a wrong match and adds
                           ' the one error. Pressing 4 then 2, and 3 then 5, keeps the count. The
                           ' step stays open until 6 then 1 below.
                           For Each k In {1, 4, 4, 2, 3, 5}
                               Mouse(variabili_public.SetTwoLabels(k), "Up", 5, 5)
                               attiva.att_ass_l2(0)
                               visti.Add(Stato())
                           Next
                           ' A right pair moves the second label of the pair onto its partner's
                           ' row and colours it LightGreen.
                           visti.Add((variabili_public.SetTwoLabels(4).Top = variabili_public.SetTwoLabels(2).Top) & "/" & variabili_public.SetTwoLabels(4).BackColor.Name)
                           For Each k In {6, 1}
                               Mouse(variabili_public.SetTwoLabels(k), "Up", 5, 5)
                               attiva.att_ass_l2(0)
                           Next
                           visti.Add(Stato())
                           Return visti
                       End Function)
        Assert.Equal(New String() {"2/0/1", "2/1/1", "2/1/1", "2/1/1", "2/1/1", "2/1/1", "True/LightGreen", "3/1/1"}, r)
    End Sub

    <Fact>
    Public Sub cartellini_e_immagini_dentro_o_fuori_da_ciascun_insieme()
        Dim r = Esegui(Function()
                           Dim visti As New List(Of String)
                           Dim controlla As Action = Sub() attiva.att_spost_cart_ins1_ins2_ok()
                           Prepara()
                           p_2elliss(10, 190, 220, 220, 220, 220, 350, 350, Color.Red, Color.DeepSkyBlue, 4)
                           For k = 1 To 4
                               Mostra(variabili_public.l1_t(k), CInt(100 * k * Scale), CInt(500 * FontScale), 90, 35)
                           Next
                           ' Label 3 is listed for both sets. With it at (120, 300), the OK press
                           ' costs an error; moved to (275, 330), the next OK completes the step.
                           ' The checker also runs after each of Trascina's three events.
                           attiva.att_spost_cart_ins1_ins2_ok({1, 3}, {3, 2}, True)
                           Trascina(variabili_public.l1_t(1), 100, 330, controlla)
                           Trascina(variabili_public.l1_t(2), 450, 330, controlla)
                           Trascina(variabili_public.l1_t(3), 120, 300, controlla)
                           MainForm.ok.PerformClick() : controlla()
                           visti.Add(Stato())
                           Trascina(variabili_public.l1_t(3), 275, 330, controlla)
                           MainForm.ok.PerformClick() : controlla()
                           visti.Add(Stato())

                           ' Prepara resets errori, so the 2/1/1 below counts only this part's
                           ' error, made by pressing OK before image 2 has moved.
                           Prepara()
                           controlla = Sub() attiva.att_spost_im_ins1_ok3(0, 0)
                           p_elliss(10, 120, 200, 500, Color.Red, 3)
                           For k = 1 To 3
                               Mostra(variabili_public.pt(k), CInt(100 * k * Scale), CInt(400 * FontScale), 60, 60)
                           Next
                           attiva.att_spost_im_ins1_ok3({2}, 3)
                           MainForm.ok.PerformClick() : controlla()
                           visti.Add(Stato())
                           Trascina(variabili_public.pt(2), 260, 220, controlla)
                           MainForm.ok.PerformClick() : controlla()
                           visti.Add(Stato())
                           Return visti
                       End Function)
        Assert.Equal(New String() {"2/1/1", "3/1/1", "2/1/1", "3/1/1"}, r)
    End Sub

    <Fact>
    Public Sub spost_l1_muove_solo_i_cartellini_elencati_e_con_ok_passa_a_4()
        Dim r = Esegui(Function()
                           Dim visti As New List(Of String)
                           Prepara()
                           Mostra(variabili_public.l1_t(1), 10, 300, 100, 20)
                           Mostra(variabili_public.l1_t(2), 10, 400, 100, 20)
                           ' Only label 2 is listed. The press and move leave label 1 at 10,300
                           ' but shift label 2 by the move's offset from the press, 20 across and
                           ' 10 down, to 30,410.
                           attiva.att_spost_l1({2})
                           For Each k In {1, 2}
                               Mouse(variabili_public.l1_t(k), "Down", 5, 5)
                               attiva.att_spost_l1({2})
                               Mouse(variabili_public.l1_t(k), "Move", 25, 15)
                               attiva.att_spost_l1({2})
                               visti.Add(variabili_public.sotto_es & "/" & variabili_public.l1_t(k).Left & "," & variabili_public.l1_t(k).Top)
                               Mouse(variabili_public.l1_t(k), "Up", 25, 15)
                               attiva.att_spost_l1({2})
                           Next
                           ' OK then takes sotto_es to 4 with no error counted.
                           MainForm.ok.PerformClick()
                           attiva.att_spost_l1({2})
                           visti.Add(Stato())
                           Return visti
                       End Function)
        Assert.Equal(New String() {"2/10,300", "3/30,410", "4/0/1"}, r)
    End Sub

    <Fact>
    Public Sub abaco_il_numero_si_legge_dalle_palline_e_si_costruisce_con_i_clic()
        Dim r = Esegui(Function()
                           Dim visti As New List(Of String)
                           ' pt((a-1)*9+b) is bead b of rod a. Visible beads are counted per rod
                           ' and written as digits from rod 1, so 1350 reads 0001350.
                           Dim palline = Function()
                                             Dim t = ""
                                             For a = 1 To 7
                                                 Dim n = 0
                                                 For b = 1 To 9
                                                     If variabili_public.pt((a - 1) * 9 + b).Visible Then n += 1
                                                 Next
                                                 t &= n
                                             Next
                                             Return t
                                         End Function
                           Prepara()
                           p_abaco(540, 350, 10, 450, 7, 0, 1350)
                           visti.Add(palline() & "/" & variabili_public.lt(8).Visible)
                           abaco_rappr_num(variabili_public.pt, 7, 0, 3400000)
                           visti.Add(palline())
                           p_abaco(540, 350, 10, 450, 7, 0, 0)
                           ' pt(67) and pt(68) lie past the 63 beads that palline counts. The
                           ' expected 0001100 shows their two left presses adding a bead on rod 4
                           ' and one on rod 5, which OK then judges wrong against 1000.
                           attiva.att_abaco_mod_ok2(1000, 7, 0, True)
                           For Each c In {New Object() {67, MouseButtons.Left}, New Object() {68, MouseButtons.Left}}
                               Mouse(variabili_public.pt(c(0)), "Down", 5, 5, c(1))
                               attiva.att_abaco_mod_ok2(Nothing, 7, 0, True)
                           Next
                           MainForm.ok.PerformClick()
                           attiva.att_abaco_mod_ok2(Nothing, 7, 0, True)
                           visti.Add(palline() & "/" & Stato())
                           ' pt(37) is bead 1 of rod 5, since (5-1)*9+1 = 37. A right press there
                           ' takes rod 5 back to 0, and OK then completes the step at 1000.
                           Mouse(variabili_public.pt(37), "Down", 5, 5, MouseButtons.Right)
                           attiva.att_abaco_mod_ok2(Nothing, 7, 0, True)
                           MainForm.ok.PerformClick()
                           attiva.att_abaco_mod_ok2(Nothing, 7, 0, True)
                           visti.Add(palline() & "/" & Stato())
                           Return visti
                       End Function)
        Assert.Equal(New String() {"0001350/True", "3400000", "0001100/2/1/1", "0001000/3/1/1"}, r)
    End Sub

    'una pressione che arriva al form, con il puntatore nel punto (x, y) del form
    Private Shared Sub Premi_form(x As Integer, y As Integer, b As MouseButtons)
        ' The event's own coordinates are 0,0, so only a handler that reads the pointer's position
        ' sees the point.
        Cursor.Position = MainForm.PointToScreen(New Point(x, y))
        Mouse(MainForm, "Down", 0, 0, b)
    End Sub

    <Fact>
    Public Sub superficie_coperta_dalle_tessere_e_palline_colorate_di_verde()
        Dim r = Esegui(Function()
                           Dim visti As New List(Of String)
                           Prepara()
                           For k = 1 To 4
                               Mostra(variabili_public.pt(k), 100 + 41 * k, 200, 40, 40)
                               variabili_public.pt(k).Visible = False
                               variabili_public.pt(k).Enabled = False
                           Next
                           ' Tile c spans 100+41c to 140+41c, so a press at 120+41c hits its
                           ' centre; tile 2 spans 182 to 222 and is pressed at 202.
                           attiva.att_ricopri_superf_ok(variabili_public.pt, 1, 4, True)
                           ' The expected results treat the right press as taking tile 2 off
                           ' again, so the first OK costs an error, and a new left press on tile 2
                           ' lets the second OK complete.
                           For Each c In {New Object() {1, MouseButtons.Left}, New Object() {2, MouseButtons.Left}, New Object() {3, MouseButtons.Left}, New Object() {2, MouseButtons.Right}, New Object() {4, MouseButtons.Left}}
                               Premi_form(120 + 41 * c(0), 220, c(1))
                               attiva.att_ricopri_superf_ok(0, 0, 0, 0)
                           Next
                           MainForm.ok.PerformClick()
                           attiva.att_ricopri_superf_ok(0, 0, 0, 0)
                           visti.Add(Stato())
                           Premi_form(120 + 82, 220, MouseButtons.Left)
                           attiva.att_ricopri_superf_ok(0, 0, 0, 0)
                           MainForm.ok.PerformClick()
                           attiva.att_ricopri_superf_ok(0, 0, 0, 0)
                           visti.Add(Stato())

                           Prepara()
                           p_im2_tag({100, 300, 500}, {300}, {29}, {0.5}, {0})
                           p_im2_tag({100, 300, 500}, {300}, {28}, {0.5}, {0})
                           ' After the first OK, image 2 is visible and image 4's Tag is 28; a
                           ' buttonless move over image 3 is needed before the second OK completes
                           ' the step.
                           attiva.att_scambia_im_ok(2, 1, 6, True)
                           For Each c In {New Object() {1, "Move", MouseButtons.None}, New Object() {2, "Move", MouseButtons.None}, New Object() {5, "Down", MouseButtons.Right}, New Object() {2, "Move", MouseButtons.None}}
                               Mouse(variabili_public.pt(c(0)), c(1), 10, 10, c(2))
                               attiva.att_scambia_im_ok(0, 0, 0, 0)
                           Next
                           MainForm.ok.PerformClick()
                           attiva.att_scambia_im_ok(0, 0, 0, 0)
                           visti.Add(Stato() & "/" & variabili_public.pt(2).Visible & "/" & variabili_public.pt(4).Tag)
                           Mouse(variabili_public.pt(3), "Move", 10, 10, MouseButtons.None)
                           attiva.att_scambia_im_ok(0, 0, 0, 0)
                           MainForm.ok.PerformClick()
                           attiva.att_scambia_im_ok(0, 0, 0, 0)
                           visti.Add(Stato())
                           Return visti
                       End Function)
        Assert.Equal(New String() {"2/1/1", "3/1/1", "2/1/1/True/28", "3/1/1"}, r)
    End Sub

    <Fact>
    Public Sub niente_da_rispondere_carte_mescolate_girate_da_sotto_la_copertura_e_numero_in_un_elenco()
        Dim r = Esegui(Function()
                           Dim visti As New List(Of String)
                           Prepara()
                           ' With nothing to answer, the first call moves sotto_es to 2 and
                           ' enables inizio, which then moves on to item 2 with no errors.
                           attiva.att_niente()
                           visti.Add(Stato() & "/" & MainForm.inizio.Enabled)
                           MainForm.inizio.PerformClick()
                           attiva.att_niente()
                           visti.Add(Stato())
                           p_carte(5, 270, 1.2, 5, 2, 110, 150, {291, 291, 291, 291, 291, 291, 291, 291, 293, 293})
                           Dim posti = Function()
                                           Dim l As New List(Of String)
                                           For k = 1 To 10
                                               l.Add(variabili_public.pt(k).Left & "," & variabili_public.pt(k).Top)
                                           Next
                                           l.Sort()
                                           Return String.Join(" ", l)
                                       End Function
                           ' Shuffling may only exchange places: the sorted list of the ten cards'
                           ' positions stays the same. Card 11 sits at the design point (5, 120)
                           ' and stays hidden.
                           Dim prima = posti()
                           mescola_carte({1, 2, 3, 4, 5, 6, 7, 8, 9, 10})
                           visti.Add((posti() = prima) & "/" & (variabili_public.pt(11).Bounds = New Rectangle(CInt(5 * Scale), CInt(120 * FontScale), variabili_public.pt(11).Width, variabili_public.pt(11).Height)) & "/" & variabili_public.pt(11).Visible)
                           ' Cards 11 to 20 become visible, disabled covers in front. A press 20
                           ' pixels into cover 13 must give, through memorizza, a card whose
                           ' bounds contain that point.
                           For k = 11 To 20
                               variabili_public.pt(k).Visible = True
                               variabili_public.pt(k).Enabled = False
                               variabili_public.pt(k).BringToFront()
                           Next
                           Dim centro = New Point(variabili_public.pt(13).Left + 20, variabili_public.pt(13).Top + 20)
                           Premi_form(centro.X, centro.Y, MouseButtons.Left)
                           Dim carta = Game.memorizza(, , , , , , , , True)
                           ' Per GameTests, the 9th and 12th flags read back the 4th and 3rd
                           ' arguments of the last write; here the 12th gives im.
                           visti.Add(Game.memorizza(, , , , , , , , , , , True) & "/" & variabili_public.pt(carta).Bounds.Contains(centro))
                           visti.Add(val_x_incl_y(6, {3, 6}) & "/" & val_x_incl_y("7", {3, 6}))
                           Return visti
                       End Function)
        Assert.Equal(New String() {"2/0/1/True", "1/0/2", "True/True/False", "im/True", "True/False"}, r)
    End Sub
End Class
