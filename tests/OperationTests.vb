''' <summary>
''' Tests the column-operation grid built by prep_operaz.p_operaz and the key checkers armed by
''' attiva.att_operaz_2 and att_operaz_virgola. Each test empties the window with
''' Game.scarica_tutto, sets the lesson position in variabili_public, lays out the grid, then arms
''' the checker. The checker's column and row pairs point at op_t cells that p_operaz created, so
''' the grid must come first. Keys then go through MainForm.t's KeyDown and KeyPress handlers. The
''' results are read back from the op_t texts, the LineLabels visibility, Game.errori, sotto_es and
''' the inizio button.
''' </summary>
Public Class OperationTests

    ' 98 : 12 as lesson 33 lays it out: 9 x 5 cells, the line under the product after 3 characters.
    Private Sub Prepara_98_12()
        Esegui(Sub()
                   Game.scarica_tutto()
                   ' The lesson position is set by hand: exercise 1, item 1, step 1. This gives
                   ' the finished checker an item to move on from; the last test shows
                   ' CurrentExercise going from 1 to 2.
                   variabili_public.n_intervento = 33
                   variabili_public.eserc(1) = 2
                   variabili_public.ult_eserc = 16
                   variabili_public.esercx = 1
                   variabili_public.CurrentExercise = 1
                   variabili_public.sotto_es = 1
                   MainForm.ResultPanel.Visible = True
                   Game.errori = 0
                   ' A 9-column by 5-row grid. A cell's index is (row-1)*9+col: "9" at column 2,
                   ' row 2 becomes op_t(11).
                   prep_operaz.p_operaz(100, 150, 30, 30, 9, 5, {"9", "8", ":", "1", "2", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
                   ' The expected characters map to cells: "8" at column 8, row 2 is op_t(17), "6"
                   ' is op_t(21), "9" op_t(20), "2" op_t(30), "-" op_t(29), "r" op_t(31). The {3}
                   ' makes the line appear after the third correct character.
                   attiva.att_operaz_2({"8", "6", "9", "2", "-", "r"}, {8, 3, 2, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, New Object() {}, New Object() {}, 9, 5, 1)
               End Sub)
    End Sub

    ' Keys as the pupil presses them, on the box the checker focuses.
    Private Sub Tasti(tasti As String)
        Esegui(Sub()
                   For Each c In tasti
                       ' Each character gets a KeyDown, always Keys.A whatever the character,
                       ' followed by its KeyPress, the pair a real keystroke produces.
                       GetType(Control).GetMethod("OnKeyDown", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance).Invoke(MainForm.t, {New KeyEventArgs(Keys.A)})
                       GetType(Control).GetMethod("OnKeyPress", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance).Invoke(MainForm.t, {New KeyPressEventArgs(c)})
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub p_operaz_riempie_da_op_t_1_per_righe_e_prepara_le_linee_nascoste()
        Dim r = Esegui(Function()
                           Game.scarica_tutto()
                           ' A first, larger 13 by 10 layout with two lines fills cells and line
                           ' slots. The second call must then hide or clear what it no longer
                           ' uses.
                           prep_operaz.p_operaz(20, 160, 40, 40, 13, 10, {"7", "6,"}, {2, 3}, {2, 2}, {2, 3}, {5, 7}, {2, 2}, 20, 0)
                           prep_operaz.p_operaz(100, 150, 30, 30, 9, 5, {"9", "8", ":"}, {2, 3, 4}, {2, 2, 3}, {2}, {4}, {2}, 18, 0)
                           ' ":" sits at column 4, row 3, so its index is (3-1)*9+4 = 22.
                           Dim cella = variabili_public.op_t(2 * 9 + 4)
                           Dim linea = variabili_public.LineLabels(prep_operaz.linee_operaz(0))
                           Return New Object() {variabili_public.op_t(11).Text, variabili_public.op_t(12).Text, cella.Text, cella.Left, cella.Top,
                               variabili_public.op_t(45).Visible, variabili_public.op_t(46).Visible, variabili_public.op_t(46).Text,
                               prep_operaz.linee_operaz.Count, prep_operaz.linee_operaz(0), linea.Visible, linea.Left, linea.Top + 1, linea.Width - 1,
                               variabili_public.LineLabels(2).Tag}
                       End Function)
        ' Cell position is origin plus (column-1) and (row-1) times the cell size, scaled and
        ' truncated. For column 4: Left = Int((100+3*30)*Scale); for row 3: Top =
        ' Int((150+2*30)*FontScale).
        Dim x = CInt(Int((100 + 3 * 30) * Esegui(Function() variabili_public.Scale)))
        Dim y = CInt(Int((150 + 2 * 30) * Esegui(Function() variabili_public.FontScale)))
        ' op_t(45) is the last of the 9*5 cells and stays visible. op_t(46), left from the
        ' 130-cell layout, must be hidden with its text cleared.
        Assert.Equal(New Object() {"9", "8", ":", x, y, True, False, ""}, r.Take(8))
        Dim sx = CInt(Int((100 + 30) * Esegui(Function() variabili_public.Scale)))
        Dim dx = CInt(Int((100 + 90) * Esegui(Function() variabili_public.Scale)))
        Dim sy = CInt(Int((150 + 90) * Esegui(Function() variabili_public.FontScale)))
        ' There is one line, in slot 1, hidden until the checker shows it. It spans from the
        ' column-2 edge (100+30) to the column-4 edge (100+90). Its Top sits one pixel above the
        ' scaled 150+90, and its Width is one pixel more than the span. Slot 2, used by the first
        ' call, keeps an empty Tag.
        Assert.Equal(New Object() {1, 1, False, sx, sy, dx - sx, ""}, r.Skip(8))
    End Sub

    <Fact>
    Public Sub un_tasto_giusto_va_nella_sua_cella_uno_sbagliato_e_contato_e_rifiutato()
        Prepara_98_12()
        ' Before any key, MainForm.t has focus and the cursor lies strictly inside op_t(17), the
        ' cell of the first expected character.
        Dim inizio = Esegui(Function() New Object() {MainForm.t.Focused, MainForm.curs.Visible, MainForm.curs.Left > variabili_public.op_t(17).Left, MainForm.curs.Right < variabili_public.op_t(17).Right, MainForm.curs.Bottom < variabili_public.op_t(17).Bottom, MainForm.curs.Top > variabili_public.op_t(17).Top})
        Assert.Equal(New Object() {True, True, True, True, True, True}, inizio)
        ' A wrong "5" counts one error and writes nothing. The following Invio adds no second
        ' error.
        Tasti("5" & vbCr)
        Assert.Equal(New Object() {1, ""}, Esegui(Function() New Object() {Game.errori, variabili_public.op_t(17).Text}))
        Tasti("8")
        ' After the right "8", the cursor moves inside op_t(21), the next expected cell, and
        ' sotto_es becomes 2.
        Dim dopo = Esegui(Function() New Object() {Game.errori, variabili_public.op_t(17).Text, MainForm.curs.Left > variabili_public.op_t(21).Left, MainForm.curs.Right < variabili_public.op_t(21).Right, variabili_public.sotto_es})
        Assert.Equal(New Object() {1, "8", True, True, 2}, dopo)
    End Sub

    <Fact>
    Public Sub trattino_erre_la_linea_al_suo_conteggio_e_la_fine()
        Prepara_98_12()
        Dim linea = Esegui(Function() variabili_public.LineLabels(prep_operaz.linee_operaz(0)))
        ' Two correct characters are not enough; the line count is 3.
        Tasti("86")
        Assert.False(Esegui(Function() linea.Visible))
        Tasti("9")
        Assert.True(Esegui(Function() linea.Visible))
        ' "2" goes to op_t(30). The first "r" arrives where "-" is expected, so it is the one
        ' error. "-" and "r" then finish the operation: the cursor is hidden, the counter turns
        ' green and inizio reads Avanti.
        Tasti("2r-r")
        Dim fine = Esegui(Function() New Object() {Game.errori, variabili_public.op_t(29).Text, variabili_public.op_t(30).Text, variabili_public.op_t(31).Text,
                                                   variabili_public.sotto_es, MainForm.curs.Visible, MainForm.conta_es.BackColor, MainForm.inizio.Text, MainForm.inizio.Enabled})
        Assert.Equal(New Object() {1, "-", "2", "r", 3, False, Color.LightGreen, "Avanti", True}, fine)
        ' A key after the end does not advance the exercise; only the Avanti press does, and it
        ' resets sotto_es to 1.
        Tasti("1")
        Assert.Equal(1, Esegui(Function() variabili_public.CurrentExercise))
        Premi(Esegui(Function() MainForm.inizio))
        Assert.Equal(New Object() {2, 1}, Esegui(Function() New Object() {variabili_public.CurrentExercise, variabili_public.sotto_es}))
    End Sub

    <Fact>
    Public Sub la_virgola_va_dopo_la_cifra_nella_sua_cella()
        Esegui(Sub()
                   Game.scarica_tutto()
                   variabili_public.n_intervento = 53
                   variabili_public.esercx = 1
                   variabili_public.CurrentExercise = 2
                   variabili_public.sotto_es = 1
                   ' A 12-column grid, so a cell is (row-1)*12+col. In the checker below, "9" and
                   ' "," both map to column 9, row 2, which is op_t(21), and "5" maps to op_t(22).
                   prep_operaz.p_operaz(80, 200, 40, 40, 12, 6, {"2", "8,", "6", "4", ":", "3", "="}, {2, 3, 4, 5, 6, 7, 8}, {2, 2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 20, 0)
                   ' The count array New Integer(0) {} holds a single 0, so the line is visible
                   ' before any key.
                   attiva.att_operaz_virgola({"9", "1", ",", "5"}, {9, 3, 9, 10}, {2, 3, 2, 2}, New Integer(0) {}, New Object() {}, New Object() {}, 12, 6, 0)
               End Sub)
        Assert.True(Esegui(Function() variabili_public.LineLabels(prep_operaz.linee_operaz(0)).Visible))
        ' The comma is appended to the digit in op_t(21) instead of taking op_t(22), which stays
        ' empty. "1" goes to column 3, row 3, which is op_t(27).
        Tasti("91,")
        Assert.Equal(New Object() {"9,", "1", "", 2}, Esegui(Function() New Object() {variabili_public.op_t(21).Text, variabili_public.op_t(27).Text, variabili_public.op_t(22).Text, variabili_public.sotto_es}))
        ' A second comma is not expected and adds nothing to op_t(21). "5" then fills op_t(22) and
        ' sotto_es reaches 3.
        Tasti(",5")
        Assert.Equal(New Object() {"9,", "5", 3}, Esegui(Function() New Object() {variabili_public.op_t(21).Text, variabili_public.op_t(22).Text, variabili_public.sotto_es}))
    End Sub

    <Fact>
    Public Sub i_suggerimenti_ai_loro_conteggi_e_le_prime_linee_subito()
        Esegui(Sub()
                   Game.scarica_tutto()
                   variabili_public.n_intervento = 31
                   variabili_public.esercx = 4
                   variabili_public.CurrentExercise = 2
                   variabili_public.sotto_es = 1
                   prep_operaz.p_operaz(20, 400, 30, 30, 7, 7, {"2", "3", "6", "x", "1", "2", "="}, {3, 4, 5, 6, 4, 5, 6}, {2, 2, 2, 2, 3, 3, 3}, {3, 2}, {4, 6}, {3, 4}, 18, 1)
                   MainForm.porta_cons.Text = "Esegui"
                   ' There are two lines but one count. Hints "primo" and "secondo" are tied to
                   ' counts 1 and 7. "mai" has count 0, and porta_cons still reads "Esegui"
                   ' afterwards, so a 0 count does not fire when the checker is armed.
                   attiva.att_operaz_2({"2", "7", "4", "-", "6", "3", "2", "2", "3", "8", "2"}, {5, 4, 3, 5, 4, 3, 2, 5, 4, 3, 2}, {4, 4, 4, 5, 5, 5, 5, 6, 6, 6, 6}, {7}, {"primo", "secondo", "mai"}, {1, 7, 0}, 7, 7, 1)
               End Sub)
        Dim linee = Esegui(Function() prep_operaz.linee_operaz.Select(Function(n) variabili_public.LineLabels(n)).ToArray())
        ' The first line is visible before any key, while the second waits for the count of 7.
        Assert.Equal(New Object() {True, False, "Esegui"}, Esegui(Function() New Object() {linee(0).Visible, linee(1).Visible, MainForm.porta_cons.Text}))
        Tasti("2")
        Assert.Equal("primo", Esegui(Function() MainForm.porta_cons.Text))
        ' Six characters typed in total, one short of the second line's count.
        Tasti("74-63")
        Assert.False(Esegui(Function() linee(1).Visible))
        Tasti("2")
        ' The seventh character shows the second line and the "secondo" hint together.
        Assert.Equal(New Object() {True, "secondo"}, Esegui(Function() New Object() {linee(1).Visible, MainForm.porta_cons.Text}))
    End Sub
End Class
