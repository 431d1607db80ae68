Imports System.Reflection

''' <summary>
''' The click, drag and other checkers, fed through the real controls' handlers. The screen number
''' -4 has no lesson, so each event reaches only the checker the test calls after it, as a lesson
''' calls it from its ritorno.
''' </summary>
Public Class ClickTests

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

    Private Shared Sub Mouse(c As Control, evento As String, x As Integer, y As Integer, Optional b As MouseButtons = MouseButtons.Left)
        GetType(Control).GetMethod("OnMouse" & evento, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New MouseEventArgs(b, 1, x, y, 0)})
    End Sub

    Private Shared Sub Mostra(c As Control, x As Integer, y As Integer, w As Integer, h As Integer)
        c.SetBounds(x, y, w, h)
        c.Enabled = True
        c.Visible = True
    End Sub

    'stato dopo un passo: sotto_es, errori, esercizio corrente
    Private Shared Function Stato() As String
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
                   att_risp.att_risposta_c(2, True)
               End Sub)
        For Each k In {3, 2}
            visti.Add(Esegui(Function()
                                 Mouse(variabili_public.ct(k), "Down", 5, 5)
                                 att_risp.att_risposta_c(0, 0)
                                 Return Stato()
                             End Function))
        Next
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
                   att_risp.att_risposte_c({4, 2}, False)
               End Sub)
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
        Dim visti As New List(Of String)
        Esegui(Sub()
                   Prepara()
                   For k = 1 To 6
                       Mostra(variabili_public.pt(k), 100 * k, 200, 90, 90)
                   Next
                   att_risp.att_risposte_im({1, 2, 3, 4}, {2, 4}, True, True)
               End Sub)
        For Each k In {3, 5, 2, 4}
            visti.Add(Esegui(Function()
                                 Mouse(variabili_public.pt(k), "Down", 5, 5)
                                 att_risp.att_risposte_im(0, 0, 0, 0)
                                 att_risp.att_risposte_im(0, 0, 0, 0)
                                 Return Stato()
                             End Function))
        Next
        visti.Add(Esegui(Function() variabili_public.pt(2).BackColor.Name & "/" & variabili_public.pt(2).Enabled))
        Esegui(Sub()
                   Prepara()
                   For k = 1 To 4
                       Mostra(variabili_public.t4_t(k), 80 * k, 100, 80, 35)
                   Next
                   att_risposte_t4({1, 4}, True)
               End Sub)
        For Each k In {1, 1, 2, 4}
            visti.Add(Esegui(Function()
                                 Mouse(variabili_public.t4_t(k), "Up", 5, 5)
                                 att_risposte_t4(0, 0)
                                 Return Stato()
                             End Function))
        Next
        visti.Add(Esegui(Function() variabili_public.t4_t(1).BackColor.Name))
        Assert.Equal(New String() {"2/1/1", "2/1/1", "2/1/1", "3/1/1", "Lime/False", "2/0/1", "2/0/1", "2/1/1", "3/1/1", "Lime"}, visti)
    End Sub
End Class
