Imports System.Reflection

''' <summary>
''' Lessons 41 to 60 (44 is in MissingLessonsTests), each opened from the menu and started with
''' inizio: its first exercise, answered right through the real controls, moves on. One wrong
''' answer is refused and counted on the way.
''' </summary>
Public Class Lessons41to60Tests
    ''' <summary>
    ''' These flags are shared by every reflection lookup below, because the On* methods are
    ''' protected instance members of Control.
    ''' </summary>
    Private Shared ReadOnly NP As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' The button defaults to Left; MouseButtons.None lets a move be raised with no button held.
    ''' </summary>
    Private Sub Ev(c As Control, nome As String, Optional x As Integer = 5, Optional y As Integer = 5, Optional b As MouseButtons = MouseButtons.Left)
        Esegui(Sub() GetType(Control).GetMethod(nome, NP).Invoke(c, {New MouseEventArgs(b, 1, x, y, 0)}))
    End Sub

    ' The lesson's button on the menu, clicked as the pupil clicks it, then inizio.
    Private Sub Dal_menu(n As Integer)
        Apri(0)
        Ev(ct(n), "OnMouseDown")
        Assert.Equal(n, Esegui(Function() CInt(n_intervento)))
        Premi(MainForm.inizio)
    End Sub

    ' Each character through the box's own KeyPress handler, then Invio.
    Private Sub Scrivi(c As Control, testo As String)
        Esegui(Sub()
                   Dim m = GetType(Control).GetMethod("OnKeyPress", NP)
                   For Each ch In testo & vbCr
                       m.Invoke(c, {New KeyPressEventArgs(ch)})
                   Next
               End Sub)
    End Sub

    ' One key that no answer begins with: refused and counted.
    Private Sub Sbaglia(c As Control)
        Esegui(Sub() GetType(Control).GetMethod("OnKeyPress", NP).Invoke(c, {New KeyPressEventArgs("#"c)}))
    End Sub

    ''' <summary>
    ''' Fills consecutive boxes from caselle(primo). GetValue returns Object, which is passed to
    ''' Scrivi's Control parameter.
    ''' </summary>
    Private Sub Scrivi_tutte(caselle As Array, primo As Integer, ParamArray risposte() As String)
        For i = 0 To UBound(risposte)
            Scrivi(caselle.GetValue(primo + i), risposte(i))
        Next
    End Sub

    ' Each character as a key pressed on the squared paper (MainForm.t).
    Private Sub Griglia(testo As String)
        Esegui(Sub()
                   Dim m = GetType(Control).GetMethod("OnKeyPress", NP)
                   For Each ch In testo
                       m.Invoke(MainForm.t, {New KeyPressEventArgs(ch)})
                   Next
               End Sub)
    End Sub

    ' A click on each numbered card of the 1-40 grid, then ok.
    Private Sub Clic_griglia(ParamArray numeri() As Integer)
        ' Each card gets a MouseUp only, and ok confirms the whole selection afterwards.
        For Each k In numeri
            Ev(SetTwoLabels(k), "OnMouseUp")
        Next
        Premi(MainForm.ok)
    End Sub

    ' A left press where each tile pt(n..1) lies, last tile first, as the pupil's click reaches it, then ok.
    Private Sub Ricopri(n As Integer)
        For k = n To 1 Step -1
            ' kk fixes this iteration's value for the lambda instead of sharing the loop variable.
            Dim kk = k
            Esegui(Sub()
                       Dim c = New Point(pt(kk).Left + pt(kk).Width \ 2, pt(kk).Top + pt(kk).Height \ 2)
                       Cursor.Position = MainForm.PointToScreen(c)
                       ' The press goes to the topmost visible, enabled child at the tile's
                       ' centre, or to the form if there is none. A tile laid earlier may
                       ' therefore receive it instead of pt(kk).
                       Dim sopra As Control = If(MainForm.GetChildAtPoint(c, GetChildAtPointSkip.Invisible Or GetChildAtPointSkip.Disabled), MainForm)
                       ' The point is converted from the form's client coordinates to that
                       ' control's client coordinates before the event is raised.
                       c = sopra.PointToClient(MainForm.PointToScreen(c))
                       GetType(Control).GetMethod("OnMouseDown", NP).Invoke(sopra, {New MouseEventArgs(MouseButtons.Left, 1, c.X, c.Y, 0)})
                   End Sub)
        Next
        Premi(MainForm.ok)
    End Sub

    ' Avanti, then where the lesson is: exercise.item errors.
    Private Function Avanti() As String
        Premi(MainForm.inizio)
        Return Esegui(Function() esercx & "." & CurrentExercise & " " & Game.errori)
    End Function

    <Fact>
    Public Sub Lezione41_un_terzo_delle_palline()
        Dal_menu(41)
        ' ok is pressed once before the hovers; after the six moves and the second ok, the
        ' exercise moves on with one error.
        Premi(MainForm.ok)
        For k = 1 To 6
            Dim kk = k
            ' Each tile gets a move with no button held at its own centre, and its width and
            ' height are read in separate Esegui calls.
            Ev(pt(k), "OnMouseMove", Esegui(Function() pt(kk).Width \ 2), Esegui(Function() pt(kk).Height \ 2), MouseButtons.None)
        Next
        Premi(MainForm.ok)
        Assert.Equal("1.2 1", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione42_numeri_decimali_sulla_linea()
        Dal_menu(42)
        Sbaglia(t4_t(3))
        ' CStr(0.1) follows the current culture, so its second character is the decimal separator,
        ' either comma or point.
        Dim d = CStr(0.1).Substring(1, 1)
        Dim r = {"0" & d & "3", "0" & d & "7", "1" & d & "6", "2", "2" & d & "2", "2" & d & "9", "3" & d & "1", "4"}
        ' Each box index equals the value in tenths: t4_t(29) gets 2 and 9 joined by the
        ' separator, and t4_t(40) gets 4.
        Dim c = {3, 7, 16, 20, 22, 29, 31, 40}
        For i = 0 To 7
            Scrivi(t4_t(c(i)), r(i))
        Next
        Assert.Equal("2.1 1", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione43_multipli_del_2()
        Dal_menu(43)
        ' 3 is among the clicks and is counted as one error; lesson 52 below leaves it out and
        ' ends with none.
        Clic_griglia(3, 4, 6, 8, 10, 12, 14, 16, 18, 20, 22, 24, 26, 28, 30, 32, 34, 36, 38, 40)
        Assert.Equal("1.2 1", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione45_presentazione_degli_insiemi()
        Dal_menu(45)
        Assert.Equal("1.2 0", Avanti())
        Assert.True(Esegui(Function() l1_t(1).Visible And MainForm.ok.Visible))
    End Sub

    <Fact>
    Public Sub Lezione46_dati_del_problema()
        Dal_menu(46)
        Assert.Equal("1.2 0", Avanti())
        Sbaglia(TableData(1))
        Scrivi_tutte(TableData, 1, "524e", "3/4")
        Assert.Equal("1.3 1", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione47_dati_del_problema()
        Dal_menu(47)
        Assert.Equal("1.2 0", Avanti())
        Scrivi_tutte(TableData, 1, "1260e", "9/12")
        Assert.Equal("1.3 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione48_divisioni_a_tempo()
        Dal_menu(48)
        Scrivi_tutte(TableData, 1, "7", "8", "2", "2", "4", "4", "6", "6", "7", "9")
        Assert.Equal("2.1 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione49_coppie_simmetriche()
        Dal_menu(49)
        Ev(pt(1), "OnMouseDown")
        Ev(pt(2), "OnMouseDown")
        Ev(pt(4), "OnMouseDown")
        Assert.Equal("2.1 1", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione50_ricoprire_il_rettangolo()
        Dal_menu(50)
        Ricopri(24)
        Assert.Equal("1.2 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione51_misura_del_segmento()
        Dal_menu(51)
        Scrivi(TableData(1), "24")
        Assert.Equal("1.2 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione52_multipli_del_2()
        Dal_menu(52)
        Clic_griglia(4, 6, 8, 10, 12, 14, 16, 18, 20, 22, 24, 26, 28, 30, 32, 34, 36, 38, 40)
        Assert.Equal("1.2 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione53_divisione_con_la_virgola_nel_dividendo()
        Dal_menu(53)
        Assert.Equal("1.2 0", Avanti())
        Griglia("916,51442")
        Assert.Equal("2.1 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione54_divisione_riscritta_per_10()
        Dal_menu(54)
        Assert.Equal("1.2 0", Avanti())
        Griglia("763,5:12=6274-33637-5,6273-")
        Assert.Equal("2.1 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione55_diagramma_di_flusso()
        Dal_menu(55)
        Dim x = {3, 10, 1, 11, 4, 8, 2, 5, 7, 9, 6}
        For i = 1 To 11
            If i = 4 Then Continue For
            ' Label x(i - 1) + 11 is dragged onto label i; for example, i = 1 moves l1_t(14) onto
            ' l1_t(1). i = 4, whose source would be l1_t(22), is skipped.
            Dim c = l1_t(x(i - 1) + 11), d = l1_t(i)
            Ev(c, "OnMouseDown")
            ' The move offset is the difference of the two Left and Top values, so the dragged
            ' label's corner ends on the target's corner.
            Ev(c, "OnMouseMove", 5 + Esegui(Function() d.Left - c.Left), 5 + Esegui(Function() d.Top - c.Top))
            Ev(c, "OnMouseUp")
        Next
        ' the lesson says "Esatto" in a message box, which the pupil closes
        MainForm.BeginInvoke(New MethodInvoker(Sub() MainForm.ok.PerformClick()))
        Dim chiusa = False
        ' The test checks every 100 ms, at most 50 times (about five seconds), for a modal form in
        ' OpenForms and closes the first one found.
        For t = 1 To 50
            Threading.Thread.Sleep(100)
            chiusa = Esegui(Function()
                                For Each f As Form In Application.OpenForms
                                    If f.Modal Then f.Close() : Return True
                                Next
                                Return False
                            End Function)
            If chiusa Then Exit For
        Next
        Assert.True(chiusa)
        ' the modal loop is over when Avanti comes back
        For t = 1 To 50
            If Esegui(Function() MainForm.inizio.Enabled) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Premi(MainForm.inizio)
        ' After this Avanti the lesson is expected to set n_intervento back to 0.
        Assert.Equal(0, Esegui(Function() CInt(n_intervento)))
    End Sub

    <Fact>
    Public Sub Lezione56_dati_del_problema()
        Dal_menu(56)
        Assert.Equal("1.2 0", Avanti())
        Scrivi_tutte(TableData, 1, "7,8e", "36m", "24m")
        Assert.Equal("1.3 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione57_dati_del_problema()
        Dal_menu(57)
        Assert.Equal("1.2 0", Avanti())
        ' The first answer uses a point as its separator and is expected to pass.
        Scrivi_tutte(TableData, 1, "82.5m", "2/3")
        Assert.Equal("1.3 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione58_tabellina_del_6_a_tempo()
        Dal_menu(58)
        Scrivi_tutte(TableData, 1, "24", "12", "30", "54", "48", "36", "42", "18", "6", "60")
        Assert.Equal("2.1 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione59_il_metro_quadrato()
        Dal_menu(59)
        Ricopri(100)
        Assert.Equal("1.2 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione60_area_e_perimetro()
        Dal_menu(60)
        Scrivi_tutte(t4_t, 1, "48", "28", "36", "24", "48", "32")
        Assert.Equal("2.1 0", Avanti())
    End Sub
End Class
