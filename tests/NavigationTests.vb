Imports System.IO
Imports System.Reflection

''' <summary>
''' Drives the opening screens and the lesson menu by raising the real MouseDown and Click handlers
''' on the UI thread, then reads back the screen number in variabili_public.n_intervento, the
''' captions of the visible ct controls and the visible rtb text. Each test starts from Apri, which
''' empties the window and redraws a screen by number, so a test does not depend on what an earlier
''' one left on the shared form. Screen -1 is the first screen, -5 the code entry, -6 the
''' instructions, 0 the menu, and a positive number a lesson. The one shared resource is codice.dll
''' in the working directory, which the first test requires to be absent and deletes when done.
''' </summary>
Public Class NavigationTests
    ''' <summary>
    ''' Resolved once from the working directory; the tests assert on this exact path and delete it,
    ''' so it has to be the path the program checks.
    ''' </summary>
    Private Shared ReadOnly codice As String = Path.Combine(Directory.GetCurrentDirectory(), "codice.dll")

    ''' <summary>A click on a ct button, as the pupil makes it (its MouseDown writes the "c" event).</summary>
    Private Sub Clicca(c As Control)
        ' Reflection calls the protected OnMouseDown, so MouseDown handlers run without a real
        ' mouse. The point (5,5) sits inside the control's own coordinates.
        Esegui(Sub() GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)}))
    End Sub

    ''' <summary>
    ''' Negative results are the screens around the first one, 0 is the menu and a positive result
    ''' is a lesson number, as the assertions below use them.
    ''' </summary>
    Private Function Schermo() As Integer
        Return Esegui(Function() CInt(variabili_public.n_intervento))
    End Function

    ''' <summary>
    ''' A hidden rtb yields an empty string, so a Contains check fails instead of matching text left
    ''' behind in a hidden box.
    ''' </summary>
    Private Function Testo() As String
        Return Esegui(Function() If(MainForm.rtb.Visible, MainForm.rtb.Text, ""))
    End Function

    Private Function Pulsanti() As String()
        ' Scans indices 1 to 80 in order and keeps only visible controls, so captions come back in
        ' index order. The menu's 61 captions fit within this range.
        Return Esegui(Function() Enumerable.Range(1, 80).Where(Function(k) ct(k).Visible).Select(Function(k) ct(k).Text).ToArray())
    End Function

    <Fact>
    Public Sub Avanti_senza_codice_giusto_apre_il_codice()
        ' Precondition: with a code file present, Avanti could take a different path.
        Assert.False(File.Exists(codice))
        Apri(-1)
        Assert.Equal({"Chiudi", "Istruzioni", "Avanti", "Obiettivi", "Ripasso", "Schede"}, Pulsanti())
        Assert.Contains("Benvenuto", Testo())
        Dim id = Esegui(Function() CStr(variabili_public.n_identificativo_vero))
        ' The last two characters must parse to a number from 10 to 99. CInt throws on non-digits,
        ' which also fails the test.
        Assert.InRange(CInt(Right(id, 2)), 10, 99)
        ' ct(3) carries the third caption, Avanti. Without a correct code it leads to screen -5,
        ' where lt(3) must show the identifier.
        Clicca(ct(3))
        Assert.Equal(-5, Schermo())
        Assert.Equal(id, Esegui(Function() lt(3).Text))
        ' Reopening the first screen must keep the same identifier, so it is made once and not on
        ' each visit.
        Apri(-1)
        Assert.Equal(id, Esegui(Function() CStr(variabili_public.n_identificativo_vero)))
        Try
            ' FilePut writes a single Integer 0. Avanti still goes to screen -5, so the file
            ' merely existing does not count as a correct code.
            FileOpen(1, codice, OpenMode.Binary)
            FilePut(1, 0)
            FileClose(1)
            Clicca(ct(3))
            Assert.Equal(-5, Schermo())
        Finally
            ' Removing the file in Finally keeps the no-file precondition true for the other
            ' tests, even when an assertion fails.
            File.Delete(codice)
        End Try
    End Sub

    <Fact>
    Public Sub Codice_vuoto_rifiutato_Chiudi_e_Istruzioni()
        Apri(-1)
        Clicca(ct(3))
        Assert.Contains("identificativo", Testo())
        ' An empty code pressed with ok must be rejected with "sbagliato", leave the screen at -5
        ' and write no code file.
        Esegui(Sub() t1_t(1).Text = "")
        Premi(MainForm.ok)
        Assert.Contains("sbagliato", Testo())
        Assert.Equal(-5, Schermo())
        Assert.False(File.Exists(codice))
        ' ct(2) must lie fully inside the client area so the pupil can reach it on this screen.
        Assert.True(Esegui(Function() ct(2).Bottom <= MainForm.ClientSize.Height))
        Clicca(ct(1))
        Assert.Equal(-1, Schermo())
        Clicca(ct(3))
        ' From the code screen, ct(2) leads to the instructions, screen -6.
        Clicca(ct(2))
        Assert.Equal(-6, Schermo())
        Assert.Contains("codice di accesso", Testo())
        Clicca(ct(1))
        Assert.Equal(-1, Schermo())
    End Sub

    <Fact>
    Public Sub Obiettivi_Ripasso_Istruzioni_Schede_si_aprono_e_tornano_alla_prima_schermata()
        ' Each tuple holds the ct index clicked, the expected screen number and a text fragment.
        ' Each of these screens shows only Chiudi, and ct(1) leads back to -1, where Avanti is
        ' visible again.
        For Each caso In {(4, -2, "60. Aree e perimetri"), (5, -3, "ripassare"), (2, -6, "Come si usa"), (6, -7, "schede di lavoro")}
            Apri(-1)
            Clicca(ct(caso.Item1))
            Assert.Equal(caso.Item2, Schermo())
            Assert.Contains(caso.Item3, Testo())
            Assert.Equal({"Chiudi"}, Pulsanti())
            Clicca(ct(1))
            Assert.Equal(-1, Schermo())
            Assert.Contains("Avanti", Pulsanti())
        Next
    End Sub

    <Fact>
    Public Sub Il_menu_apre_l_intervento_e_torna_alla_sua_fine()
        Apri(0)
        Dim p = Pulsanti()
        ' 60 lesson buttons plus Indietro. Indietro is ct(61), which is p(60) because the array
        ' starts at 0.
        Assert.Equal(61, p.Length)
        Assert.Equal("1. Frazioni e numeri decimali", p(0))
        Assert.Equal("60. Aree e perimetri", p(59))
        Assert.Equal("Indietro", p(60))
        Clicca(ct(61))
        Assert.Equal(-1, Schermo())
        Apri(0)
        Clicca(ct(23))
        Assert.Equal(23, Schermo())
        Assert.StartsWith("23. ", Esegui(Function() lt(1).Text))
        'fine dell'intervento: dopo l'ultimo esercizio Game.Finish riporta al menu
        Esegui(Sub()
                   ' Setting esercx to ult_eserc and CurrentExercise to eserc(esercx) puts the
                   ' lesson on its last exercise. Finish must then land on the menu, screen 0,
                   ' with all 61 buttons.
                   variabili_public.esercx = variabili_public.ult_eserc
                   variabili_public.CurrentExercise = variabili_public.eserc(variabili_public.esercx)
                   Game.Finish()
               End Sub)
        Assert.Equal(0, Schermo())
        Assert.Equal(61, Pulsanti().Length)
        'inizio() di un intervento con il pannello visibile: il menu torna al primo evento
        Clicca(ct(5))
        Assert.Equal(5, Schermo())
        Esegui(Sub()
                   ' inizio runs with ResultPanel visible. A later click on the form itself must
                   ' then return to the menu.
                   MainForm.ResultPanel.Visible = True
                   ExerciseController.inizio()
               End Sub)
        Clicca(MainForm)
        Assert.Equal(0, Schermo())
        Assert.Equal(61, Pulsanti().Length)
    End Sub
End Class
