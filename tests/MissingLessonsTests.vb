Imports System.Reflection

''' <summary>
''' Lessons 3, 8, 27 and 44, opened from the menu and started with inizio: the first exercise,
''' answered right through the real controls, moves on when Avanti is pressed.
''' </summary>
Public Class MissingLessonsTests
    ' The lesson's button on the menu, clicked as the pupil clicks it, then inizio.
    Private Sub Dal_menu(n As Integer)
        Apri(0)
        Esegui(Sub() GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ct(n), {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)}))
        Assert.Equal(n, Esegui(Function() CInt(n_intervento)))
        Premi(MainForm.inizio)
    End Sub

    ' Each character through the box's own KeyPress handler, then Invio.
    Private Sub Scrivi(c As Control, testo As String)
        Esegui(Sub()
                   Dim m = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
                   For Each ch In testo & vbCr
                       m.Invoke(c, {New KeyPressEventArgs(ch)})
                   Next
               End Sub)
    End Sub

    ' Each character as a key pressed on the squared paper (MainForm.t).
    Private Sub Griglia(testo As String)
        Esegui(Sub()
                   Dim m = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
                   For Each ch In testo
                       m.Invoke(MainForm.t, {New KeyPressEventArgs(ch)})
                   Next
               End Sub)
    End Sub

    ' Avanti, then where the lesson is: exercise.item.
    Private Function Avanti() As String
        Premi(MainForm.inizio)
        Return Esegui(Function() esercx & "." & CurrentExercise & " " & Game.errori)
    End Function

    <Fact>
    Public Sub Lezione3_schieramento_diviso_in_colonne()
        Dal_menu(3)
        Assert.True(Esegui(Function() t4_t(1).Visible))
        Scrivi(t4_t(1), "4")
        Assert.Equal("1.2 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione8_tabellina_dell_8_entro_il_tempo()
        Dal_menu(8)
        Dim r = {"8", "16", "24", "32", "40", "48", "56", "64", "72", "80"}
        For i = 0 To 9
            Scrivi(TableData(i + 1), r(i))
        Next
        Assert.Equal("2.1 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione27_testo_del_problema_e_dati()
        Dal_menu(27)
        Assert.Contains("75 scatolette di piselli", Esegui(Function() MainForm.rtb.Text))
        Assert.Equal("1.2 0", Avanti())
        Scrivi(TableData(1), "2,1hg")
        Scrivi(TableData(2), "50g")
        Scrivi(TableData(3), "75")
        Assert.Equal("1.3 0", Avanti())
    End Sub

    <Fact>
    Public Sub Lezione44_divisione_in_colonna()
        Dal_menu(44)
        Griglia("4483-r")
        Assert.Equal("2.1 0", Avanti())
    End Sub
End Class
