Imports System.Reflection

''' <summary>
''' Lessons 21 to 40, each opened from the menu and started with inizio: its first exercise,
''' answered right through the real controls (mostly after a wrong answer, refused and counted),
''' moves on when Avanti is pressed.
''' </summary>
Public Class Lessons21to40Tests
    ''' <summary>
    ''' The protected On* method named by metodo is looked up by reflection and invoked, so the
    ''' control's own handlers run.
    ''' </summary>
    Private Shared Sub Evento(c As Control, metodo As String, e As EventArgs)
        GetType(Control).GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ''' <summary>
    ''' Each call raises one event, MouseDown by default. The card lessons pass "OnMouseUp", and x
    ''' and y are given when a press must land at a set point.
    ''' </summary>
    Private Shared Sub Clic(c As Control, Optional metodo As String = "OnMouseDown", Optional x As Integer = 5, Optional y As Integer = 5)
        Evento(c, metodo, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    ' The lesson's button on the menu, clicked as the pupil clicks it, then inizio.
    Private Sub Dal_menu(n As Integer)
        Apri(0)
        Esegui(Sub() Clic(ct(n)))
        Assert.Equal(n, Esegui(Function() CInt(n_intervento)))
        Premi(MainForm.inizio)
        ' Starting from zero errors means each later count of 1 comes from the test's own wrong
        ' answer.
        Assert.Equal(0, Esegui(Function() Game.errori))
    End Sub

    ' Each answer typed in its box through the box's own KeyPress handler, each followed by Invio.
    Private Sub Scrivi(caselle As Array, indici As Integer(), ParamArray risposte As String())
        ' caselle is indexed late-bound, so any control array works. indici and risposte pair by
        ' position, and indici needs at least as many entries as risposte.
        Esegui(Sub()
                   For i = 0 To UBound(risposte)
                       For Each ch In risposte(i) & vbCr
                           Evento(caselle(indici(i)), "OnKeyPress", New KeyPressEventArgs(ch))
                       Next
                   Next
               End Sub)
    End Sub

    ' One wrong key in a box, without Invio.
    Private Sub Sbaglia(casella As Control, ch As Char)
        ' No vbCr follows, so the refusal and its count come from the single key alone.
        Esegui(Sub() Evento(casella, "OnKeyPress", New KeyPressEventArgs(ch)))
    End Sub

    ' Keys on the squared paper (MainForm.t).
    Private Sub Griglia(testo As String)
        Esegui(Sub()
                   For Each ch In testo
                       Evento(MainForm.t, "OnKeyPress", New KeyPressEventArgs(ch))
                   Next
               End Sub)
    End Sub

    ' Pairs of cards of p_ass_vert_l2_12: right card, then its left partner.
    Private Sub Coppie(primo As Integer, ParamArray sinistre As Integer())
        ' The right cards are consecutive from primo: Coppie(8, 2, 5) clicks 8 then 2, and then 9
        ' then 5.
        Esegui(Sub()
                   For k = 0 To UBound(sinistre)
                       Clic(SetTwoLabels(primo + k), "OnMouseUp")
                       Clic(SetTwoLabels(sinistre(k)), "OnMouseUp")
                   Next
               End Sub)
    End Sub

    Private Function Errori() As Integer
        Return Esegui(Function() Game.errori)
    End Function

    ' Avanti, then where the lesson is: exercise.item errors.
    Private Function Avanti() As String
        ' Checking Enabled first keeps a press on a disabled inizio from passing unnoticed.
        Assert.True(Esegui(Function() MainForm.inizio.Enabled))
        Premi(MainForm.inizio)
        Return Esegui(Function() esercx & "." & CurrentExercise & " " & Game.errori)
    End Function

    <Fact>
    Public Sub Lezione21_simboli_e_quantita_in_coppia()
        Dal_menu(21)
        ' Card 8 paired with 1 is refused and counted. The full run then starts again at 8 and
        ' pairs cards 8 to 14 with 2, 5, 3, 1, 4, 7 and 6.
        Coppie(8, 1)
        Assert.Equal(1, Errori())
        Coppie(8, 2, 5, 3, 1, 4, 7, 6)
        Assert.Equal("2.1 1", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione22_diagramma_delle_operazioni_inverse()
        Dal_menu(22)
        Sbaglia(t8_t(3), "8"c)
        Assert.Equal(1, Errori())
        Scrivi(t8_t, {3, 4}, "9", "4")
        Assert.Equal("1.2 1", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione23_tabella_dell_addizione()
        Dal_menu(23)
        Sbaglia(t4_t(1), "1"c)
        Assert.Equal(1, Errori())
        ' The 25 boxes form a 5 by 5 table. Box k + 1 holds row k \ 5 plus column k Mod 5; for
        ' example, k = 7 gives 1 + 2 = "3". The first box expects "0", which is why the "1" typed
        ' above is refused.
        Dim celle(24) As Integer, risposte(24) As String
        For k = 0 To 24
            celle(k) = k + 1
            risposte(k) = CStr(k \ 5 + k Mod 5)
        Next
        Scrivi(t4_t, celle, risposte)
        Assert.Equal("1.2 1", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione24_proprieta_distributiva()
        Dal_menu(24)
        Sbaglia(TableData(2), "3"c)
        Assert.Equal(1, Errori())
        Scrivi(TableData, {2, 3, 4, 5, 6}, "20+8=28", "(10+8)x2=20+16=36", "(30+4)x3=90+12=102", "(20+5)x4=80+20=100", "(20+7)x3=60+21=81")
        Assert.Equal("2.1 1", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione25_domande_sul_diagramma_di_Venn()
        Dal_menu(25)
        Sbaglia(TableData(1), "8"c)
        Assert.Equal(1, Errori())
        Scrivi(TableData, {1, 2, 3, 4, 5}, "7", "7", "3", "2", "13")
        Assert.Equal("2.1 1", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione26_testo_del_problema_e_dati()
        Dal_menu(26)
        Assert.Equal("1.2 0", Avanti())
        Sbaglia(TableData(1), "3"c)
        Scrivi(TableData, {1, 2, 3}, "2,2hg", "40g", "75")
        Assert.Equal("1.3 1", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione26_seconda_operazione_con_o_senza_uguale()
        Dal_menu(26)
        ' Setting CurrentExercise to eserc(esercx) and calling Finish ends exercise 1 without
        ' answering it, so the first Avanti lands on item 2.2.
        Esegui(Sub()
                   CurrentExercise = eserc(esercx)
                   Game.Finish()
               End Sub)
        Assert.Equal("2.2 0", Avanti())
        Scrivi(TableData, {1, 2, 3}, "34", "500g", "250g")
        Assert.Equal("2.3 0", Avanti())
        ' The first operation is written with its result and the second only up to the equals
        ' sign; both are expected to be accepted.
        Scrivi(t2_t, {1}, "500+250=750")
        Assert.Equal("2.4 0", Avanti())
        Scrivi(t2_t, {2}, "750x34=")
        Assert.Equal("2.5 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione27_testo_del_problema_e_dati()
        Dal_menu(27)
        Assert.Equal("1.2 0", Avanti())
        Sbaglia(TableData(1), "3"c)
        Scrivi(TableData, {1, 2, 3}, "2,1hg", "50g", "75")
        Assert.Equal("1.3 1", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione28_moltiplicazioni_a_tempo()
        Dal_menu(28)
        Sbaglia(TableData(1), "5"c)
        Scrivi(TableData, {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}, "42", "96", "88", "66", "88", "99", "48", "55", "48", "86")
        Assert.Equal("2.1 1", Avanti())
    End Sub

    ' Presses on ct buttons, each its own event.
    Private Sub Bottoni(ParamArray n As Integer())
        ' Each press runs in its own Esegui call, so every event is raised separately.
        For Each k In n
            Esegui(Sub() Clic(ct(k)))
        Next
    End Sub

    <Fact>
    Public Sub Lezione29_figure_da_scegliere()
        Dal_menu(29)
        Bottoni(2)
        Assert.Equal(1, Errori())
        Bottoni(1, 4)
        Assert.Equal("2.1 1", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione30_distanze_dall_asse_di_simmetria()
        Dal_menu(30)
        Sbaglia(TableData(1), "5"c)
        Scrivi(TableData, {1, 2, 3, 4}, "3", "3", "1", "1")
        Assert.Equal("2.1 1", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione31_operazione_inversa_della_divisione()
        Dal_menu(31)
        Bottoni(1)
        Assert.Equal(1, Errori())
        Bottoni(7)
        Assert.Equal("1.2 1", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione32_prima_scelta()
        Dal_menu(32)
        Bottoni(1)
        Assert.Equal(1, Errori())
        Bottoni(2)
        Assert.Equal("1.2 1", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione33_divisione_in_colonna()
        Dal_menu(33)
        ' The lone "7" is refused as the first key, and "8692-r" then completes the division.
        Griglia("7")
        Assert.Equal(1, Errori())
        Griglia("8692-r")
        Assert.Equal("2.1 1", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione34_moltiplicazione_inversa()
        Dal_menu(34)
        Sbaglia(t8_t(3), "3"c)
        Scrivi(t8_t, {3, 4}, "24", "4")
        Assert.Equal("2.1 1", Avanti())
    End Sub

    ' A press on a covered card where the pointer is.
    Private Sub Gira(carta As Integer)
        Esegui(Sub()
                   ' Bounds are in the parent's coordinates, which match MainForm's client
                   ' coordinates when pt(carta) sits directly on the form.
                   Dim r = pt(carta).Bounds
                   ' The real cursor is moved to the card's centre, and the press is raised on
                   ' MainForm itself at that same point. A form handler that reads either the
                   ' cursor or the event position therefore finds the same card.
                   Cursor.Position = MainForm.PointToScreen(New Point(r.Left + r.Width \ 2, r.Top + r.Height \ 2))
                   Clic(MainForm, "OnMouseDown", r.Left + r.Width \ 2, r.Top + r.Height \ 2)
               End Sub)
    End Sub

    ' Ten rounds: Mescola, a card, Registra.
    <Fact>
    Public Sub Lezione35_carte_mescolate_e_registrate()
        Dal_menu(35)
        ' Each round presses Mescola on ct(1), turns card 11 and presses Registra on ct(2). After
        ' ten rounds, l1_t(44) is expected to show "10".
        For i = 1 To 10
            Bottoni(1)
            Gira(11)
            Bottoni(2)
        Next
        Assert.Equal("10", Esegui(Function() l1_t(44).Text))
        Assert.Equal("1.2 0", Avanti())
    End Sub

    ' A king turned before the shuffle, a queen after it: the queen is recorded.
    <Fact>
    Public Sub Lezione35_registra_la_prima_carta_dopo_Mescola()
        Dal_menu(35)
        Bottoni(1)
        Gira(1)
        Bottoni(2)
        Gira(2)
        Bottoni(1)
        Gira(9)
        Bottoni(2)
        ' After the sequence, l1_t(1) is expected red, l1_t(2) left transparent and l1_t(21)
        ' magenta.
        Assert.Equal({Color.Red, Color.Transparent, Color.Magenta}, Esegui(Function() {l1_t(1).BackColor, l1_t(2).BackColor, l1_t(21).BackColor}))
    End Sub

    <Fact>
    Public Sub Lezione36_testo_del_problema_e_dati()
        Dal_menu(36)
        Assert.Equal("1.2 0", Avanti())
        Sbaglia(TableData(1), "3"c)
        Scrivi(TableData, {1, 2, 3, 4}, "27", "3", "24", "15")
        Assert.Equal("1.3 1", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione37_testo_del_problema_e_dati()
        Dal_menu(37)
        Assert.Equal("1.2 0", Avanti())
        Sbaglia(TableData(1), "3"c)
        Scrivi(TableData, {1, 2}, "12DM", "12e")
        Assert.Equal("1.3 1", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione38_moltiplicazioni_a_tempo()
        Dal_menu(38)
        Sbaglia(TableData(1), "5"c)
        Scrivi(TableData, {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}, "320", "350", "480", "400", "360", "180", "420", "490", "560", "630")
        Assert.Equal("2.1 1", Avanti())
    End Sub

    ' Presses on the form at the crossings (x, y) of the grid of p_reticolo3(20, 245, 18, 18, ...).
    <Fact>
    Public Sub Lezione39_punti_sul_piano_cartesiano()
        Dal_menu(39)
        For Each p In {New Point(4, 4), New Point(1, 1), New Point(1, 8), New Point(8, 8), New Point(8, 1)}
            ' Crossing (X, Y) maps to ((20 + 18 X) * Scale, (245 - 18 Y) * FontScale), so (4, 4)
            ' lands at design point (92, 173). Y is subtracted so that it grows upward.
            Esegui(Sub() Clic(MainForm, "OnMouseDown", CInt((20 + p.X * 18) * Scale), CInt((245 - p.Y * 18) * FontScale)))
        Next
        ' Of the five points, exactly one is refused and counted before ok is pressed.
        Assert.Equal(1, Errori())
        Premi(MainForm.ok)
        Assert.Equal("1.2 1", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione40_traslazione_di_5_quadretti_in_alto()
        Dal_menu(40)
        ' Enter, five Up keys and Enter go to KeyDown on MainForm.t, and the run ends with one
        ' error counted.
        Dim tasti = {Keys.Enter, Keys.Up, Keys.Up, Keys.Up, Keys.Up, Keys.Up, Keys.Enter}
        For Each k In tasti
            Esegui(Sub() Evento(MainForm.t, "OnKeyDown", New KeyEventArgs(k)))
        Next
        Assert.Equal("1.2 1", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione40_scritte_del_goniometro_centrate_sui_vertici()
        Dal_menu(40)
        ' The first two exercises ended as their last items end them: the third draws the protractor.
        Esegui(Sub()
                   ' Two rounds of setting CurrentExercise and calling Finish close exercises 1
                   ' and 2 without answers.
                   For i = 1 To 2
                       CurrentExercise = eserc(esercx)
                       Game.Finish()
                   Next
               End Sub)
        ' The dark pixels of "180", written on the bottom corner (280, 440), are centred on it.
        Dim centro = Esegui(Function()
                                Dim bmp As Bitmap = MIA_BITMAP, x0 = 9999, x1 = 0, y0 = 9999, y1 = 0
                                ' The scan covers 250 to 310 by 410 to 475 design units around the
                                ' corner. A pixel counts as dark when its alpha is above 128 and
                                ' every colour channel is under 100.
                                For x = CInt(250 * Scale) To CInt(310 * Scale)
                                    For y = CInt(410 * FontScale) To CInt(475 * FontScale)
                                        Dim c = bmp.GetPixel(x, y)
                                        If c.A > 128 And c.R < 100 And c.G < 100 And c.B < 100 Then
                                            x0 = Math.Min(x0, x) : x1 = Math.Max(x1, x) : y0 = Math.Min(y0, y) : y1 = Math.Max(y1, y)
                                        End If
                                    Next
                                Next
                                ' The bounding box's centre is turned back into design units. If
                                ' no pixel is dark, x0 stays 9999 and x1 stays 0, giving a centre
                                ' near 5000 / Scale, which falls outside the range below.
                                Return New PointF((x0 + x1) / 2 / Scale, (y0 + y1) / 2 / FontScale)
                            End Function)
        ' Each axis allows 2 design units either way.
        Assert.InRange(centro.X, 278, 282)
        Assert.InRange(centro.Y, 438, 442)
    End Sub
End Class
