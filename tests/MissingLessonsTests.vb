Imports System.Reflection

Public Class MissingLessonsTests
    ' Each character through the control's own KeyPress handler, then Invio.
    Private Sub Scrivi(c As Control, testo As String)
        Esegui(Sub()
                   Dim m = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
                   For Each ch In testo & ChrW(13)
                       m.Invoke(c, {New KeyPressEventArgs(ch)})
                   Next
               End Sub)
    End Sub

    Private Function Punto() As String
        Return Esegui(Function() variabili_public.esercx & "." & variabili_public.CurrentExercise)
    End Function

    <Fact>
    Public Sub Lezione3_lo_schieramento_diviso_in_colonne()
        Apri(3)
        Premi(MainForm.inizio)
        Assert.True(Esegui(Function() variabili_public.t4_t(1).Visible))
        Scrivi(variabili_public.t4_t(1), "4")
        Premi(MainForm.inizio)
        Assert.Equal("1.2", Punto())
    End Sub

    <Fact>
    Public Sub Lezione27_il_problema_si_apre_e_i_dati_si_scrivono()
        Apri(27)
        Premi(MainForm.inizio)
        Premi(MainForm.inizio)
        Assert.Equal("1.2", Punto())
        Scrivi(variabili_public.TableData(1), "2,1hg")
        Scrivi(variabili_public.TableData(2), "50g")
        Scrivi(variabili_public.TableData(3), "75")
        Premi(MainForm.inizio)
        Assert.Equal("1.3", Punto())
    End Sub
End Class
