Imports System.Reflection

''' <summary>
''' Lessons 1 to 20, each opened from the menu and started with inizio: the first exercise,
''' answered right through the real controls' handlers, moves on.
''' </summary>
Public Class Lessons01to20Tests
    ''' <summary>
    ''' Control's On* methods are protected, so each one is found by name with NonPublic and
    ''' Instance and invoked with e. This raises the control's own handlers as real input would,
    ''' provided e has the type that method takes.
    ''' </summary>
    Private Shared Sub Evento(c As Control, nome As String, e As EventArgs)
        GetType(Control).GetMethod(nome, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ' The lesson's button on the menu, then inizio.
    Private Sub Dal_menu(n As Integer)
        ' The assertion checks that the menu press alone selected lesson n, before inizio starts
        ' it.
        Apri(0)
        Esegui(Sub() Evento(ct(n), "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
        Assert.Equal(n, Esegui(Function() CInt(n_intervento)))
        Premi(MainForm.inizio)
    End Sub

    ' Each character through the box's own KeyPress handler, then Invio.
    Private Sub Scrivi(c As Control, testo As String)
        Esegui(Sub()
                   ' Each character is a separate KeyPress, so a handler that checks key by key
                   ' sees the same sequence as typing; vbCr closes it.
                   For Each ch In testo & vbCr
                       Evento(c, "OnKeyPress", New KeyPressEventArgs(ch))
                   Next
               End Sub)
    End Sub

    ' A press and a release of the left button at (x, y) on the control.
    Private Sub Clic(c As Control, Optional x As Integer = 5, Optional y As Integer = 5)
        ' Both events are raised so the click registers whichever of the two the control's handler
        ' listens to.
        Esegui(Sub()
                   Evento(c, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
                   Evento(c, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
               End Sub)
    End Sub

    ' The first n sectors of the circle of ten centred at (cx, cy) in design units, radius 50.
    Private Sub Spicchi(cx As Integer, cy As Integer, n As Integer)
        ' There are ten sectors of 36 degrees. Sector k's middle angle is measured clockwise from
        ' twelve o'clock: k = 0 gives 90 - 18 = 72 degrees, a point about 9 units right of and 29
        ' above the centre.
        For k = 0 To n - 1
            Dim a = (90 - (k + 0.5) * 36) * Math.PI / 180
            ' The click is at distance 30, inside the radius of 50, which keeps it clear of both
            ' the rim and the centre. y is subtracted because screen y grows downward, and both
            ' coordinates scale by Scale.
            Clic(MainForm.SourceControl, CInt((cx + 30 * Math.Cos(a)) * Scale), CInt((cy - 30 * Math.Sin(a)) * Scale))
        Next
    End Sub

    ' Avanti, then where the lesson is: exercise.item errors.
    Private Function Avanti() As String
        Premi(MainForm.inizio)
        ' For example, "1.2 1" means exercise 1, item 2, one error.
        Return Esegui(Function() esercx & "." & CurrentExercise & " " & Game.errori)
    End Function

    <Fact>
    Public Sub Lezione01_dodici_decimi_confermati_con_Invio()
        Dal_menu(1)
        ' In Windows Forms a lower child index is nearer the top of the z-order, so ok must lie in
        ' front of SourceControl.
        Assert.True(Esegui(Function() MainForm.Controls.GetChildIndex(MainForm.ok) < MainForm.Controls.GetChildIndex(MainForm.SourceControl)))
        Spicchi(140, 100, 10)
        ' One sector on the second circle makes 11 tenths together with the ten on the first.
        Spicchi(420, 100, 1)
        ' Invio where the clicks left the focus, on the sheet: 11 tenths are refused, 12 pass
        Esegui(Sub() Evento(MainForm.SourceControl, "OnKeyDown", New KeyEventArgs(Keys.Enter)))
        Assert.Equal(1, Esegui(Function() Game.errori))
        ' Spicchi restarts from sector 0, so this clicks the first sector again and adds the
        ' second. The expected "1.2 1" keeps only the earlier refused error.
        Spicchi(420, 100, 2)
        Esegui(Sub() Evento(MainForm.SourceControl, "OnKeyDown", New KeyEventArgs(Keys.Enter)))
        Assert.Equal("1.2 1", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione02_numeri_misti_in_decimali()
        Dal_menu(2)
        ' The answers use a comma as the decimal separator and go into t4_t(2) to t4_t(8).
        Dim r = {"1,2", "0,6", "3,8", "0,2", "2,1", "3,1", "1,7"}
        For i = 0 To 6
            Scrivi(t4_t(i + 2), r(i))
        Next
        ' Finishing the last item of exercise 1 leads to item 1 of exercise 2 with no errors.
        Assert.Equal("2.1 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione04_divisione_dallo_schieramento()
        Dal_menu(4)
        Scrivi(t4_t(1), "15:5=3")
        Assert.Equal("1.2 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione05_connettivo_e_si_no()
        Dal_menu(5)
        Scrivi(TableData(1), "no")
        Scrivi(TableData(2), "si")
        Scrivi(TableData(3), "no")
        Assert.Equal("2.1 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione06_ricavo_e_guadagno()
        Dal_menu(6)
        ' After inizio the button reads "Continua", and the first Avanti moves on with no answer
        ' typed.
        Assert.Equal("Continua", Esegui(Function() MainForm.inizio.Text))
        Assert.Equal("1.2 0", Avanti())
        Scrivi(t2_t(1), "0,4-0,3=0,1")
        Assert.Equal("1.3 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione07_dati_del_problema_con_l_euro()
        Dal_menu(7)
        ' The problem text shows the euro sign, while the answers below are typed with a trailing
        ' e.
        Assert.Contains("42€", Esegui(Function() MainForm.rtb.Text))
        Assert.Equal("1.2 0", Avanti())
        Scrivi(TableData(1), "37")
        Scrivi(TableData(2), "42e")
        Scrivi(TableData(3), "24e")
        Assert.Equal("1.3 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione09_triangoli_equilateri_nell_insieme()
        Dal_menu(9)
        For Each k In {7, 14}
            Esegui(Sub()
                       Dim c = pt(k)
                       ' dx is the gap from the shape's centre to the target, plus k, so the two
                       ' shapes end 7 pixels apart. Pressing at (5, 5) and moving to (5 + dx, 5 +
                       ' dy) carries the centre by that same gap.
                       Dim dx = CInt((prep_imm.insieme_x(1) + 250) * Scale - c.Left - c.Width / 2) + k
                       Dim dy = CInt((prep_imm.insieme_y(1) + 100) * FontScale - c.Top - c.Height / 2)
                       Evento(c, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                       Evento(c, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 1, 5 + dx, 5 + dy, 0))
                       Evento(c, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5 + dx, 5 + dy, 0))
                   End Sub)
        Next
        Premi(MainForm.ok)
        Assert.Equal("2.1 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione10_triangolo_isoscele_e_acutangolo()
        Dal_menu(10)
        Clic(ct(2))
        Clic(ct(4))
        Assert.Equal("1.2 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione10_isoscele_rettangolo_con_l_angolo_retto_nel_vertice_mosso()
        Dal_menu(10)
        Esegui(Sub()
                   ' Setting esercx and CurrentExercise by hand and calling Finish skips the
                   ' earlier exercises. The arrow keys then reach SourceControl's KeyDown handler
                   ' 22 times each.
                   esercx = 3 : CurrentExercise = eserc(3)
                   Game.Finish()
                   For i = 1 To 22
                       Evento(MainForm.SourceControl, "OnKeyDown", New KeyEventArgs(Keys.Right))
                       Evento(MainForm.SourceControl, "OnKeyDown", New KeyEventArgs(Keys.Down))
                   Next
                   Evento(MainForm.SourceControl, "OnKeyDown", New KeyEventArgs(Keys.Enter))
               End Sub)
        ' After Invio, the result label is expected to show the three angles of the triangle.
        Assert.Equal("45 - 90 - 45", Esegui(Function() MainForm.ResultLabel.Text))
        Assert.Equal("5.1 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione11_diviso_dieci_togliendo_lo_zero()
        Dal_menu(11)
        Scrivi(t8_t(2), "32")
        Assert.Equal("1.2 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione12_prima_la_parentesi()
        Dal_menu(12)
        Dim r = {"12:2=6", "15:3=5", "16:2=8", "21:3=7"}
        For i = 0 To 3
            Scrivi(TableData(i + 2), r(i))
        Next
        Assert.Equal("2.1 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione13_proprieta_invariantiva()
        Dal_menu(13)
        Dim r = {"12:4=", "12:6=", "16:8=", "18:6="}
        For i = 0 To 3
            ' Every other box from 4 gets an answer: 4, 6, 8 and 10.
            Scrivi(TableData(2 * i + 4), r(i))
        Next
        Assert.Equal("1.2 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione14_decina_di_migliaia()
        Dal_menu(14)
        Clic(ct(1))
        Assert.Equal("1.2 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione15_leggere_il_grafico()
        Dal_menu(15)
        Dim r = {"37", "40", "38"}
        For i = 0 To 2
            Scrivi(TableData(i + 1), r(i))
        Next
        Assert.Equal("2.1 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione16_dati_del_perimetro()
        Dal_menu(16)
        Assert.Equal("1.2 0", Avanti())
        Scrivi(TableData(1), "3m")
        Scrivi(TableData(2), "30m")
        Scrivi(TableData(3), "20m")
        Assert.Equal("1.3 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione17_dati_con_le_marche()
        Dal_menu(17)
        Assert.Equal("1.2 0", Avanti())
        Scrivi(TableData(1), "40dm")
        Scrivi(TableData(2), "3m")
        Scrivi(TableData(3), "24e")
        Assert.Equal("1.3 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione18_tabellina_del_6_entro_il_tempo()
        Dal_menu(18)
        Dim r = {"24", "12", "30", "54", "48", "36", "42", "18", "6", "60"}
        For i = 0 To 9
            Scrivi(TableData(i + 1), r(i))
        Next
        Assert.Equal("2.1 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione19_per_dieci_o_diviso_cento()
        Dal_menu(19)
        For i = 0 To 9
            ' The four answers repeat in order across ten boxes, t8_t(3) to t8_t(12); for example,
            ' i = 5 gives "x100".
            Scrivi(t8_t(i + 3), {":100", "x100", ":10", "x10"}(i Mod 4))
        Next
        Assert.Equal("1.2 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione20_quadretti_delle_figure()
        Dal_menu(20)
        Dim r = {"12", "15", "18"}
        For i = 0 To 2
            Scrivi(TableData(i + 1), r(i))
        Next
        Assert.Equal("2.1 0", Avanti())
    End Sub
End Class
