Imports System.Reflection

Public Class LayoutTests
    ''' <summary>
    ''' Control.OnMouseDown is protected, so it is found by reflection and invoked directly. This
    ''' runs the control's own MouseDown handlers with a left press at (2, 2), with no real pointer
    ''' involved.
    ''' </summary>
    Private Shared Sub Premi_mouse(c As Control)
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)})
    End Sub

    <Fact>
    Public Sub ogni_chiamata_prende_i_primi_posti_nascosti()
        Dim letti = Esegui(Function()
                               Game.scarica_tutto()
                               variabili_public.n_intervento = 99
                               ' The size, font and colour arrays have one element and serve both
                               ' labels. The text, x and y arrays have one entry per label.
                               prep_la.p_l1_11({25}, {70}, {"A", "B"}, {1, 100}, {400, 400}, {New Font("arial", 12)}, {2}, {0}, {Color.Black}, {Color.Transparent})
                               ' Hiding l1_t(1) frees its slot. The second call is then expected
                               ' to put "C" there and skip l1_t(2), which is still visible with
                               ' "B". It should put "D" in l1_t(3) and leave l1_t(4) hidden.
                               l1_t(1).Visible = False
                               prep_la.p_l1_11({25}, {70}, {"C", "D"}, {200, 300}, {400, 400}, {New Font("arial", 12)}, {2}, {0}, {Color.Black}, {Color.Transparent})
                               ' p_c_6 fills three ct slots, so the two captions of p_c are
                               ' expected in ct(4) and ct(5), with "v" in ct(5) and ct(6) left
                               ' hidden.
                               prep_cb.p_c_6({30}, {200}, {50, 50, 50}, {400, 430, 460}, 12, {"x", "y", "z"})
                               prep_cb.p_c({30}, {250}, {"u", "v"}, {300, 300}, {400, 430}, {Color.Orange}, {New Font("arial", 12)})
                               ' After this press on l1_t(3), the two memorizza reads in the
                               ' returned array are expected to give 3 and "l1".
                               Premi_mouse(l1_t(3))
                               Return New Object() {l1_t(1).Text, l1_t(2).Text, l1_t(3).Text, l1_t(4).Visible, ct(5).Text, ct(6).Visible, Game.memorizza(, , , , , , , , True), Game.memorizza(, , , , , , , , , , , True)}
                           End Function)
        ' The expected array follows the order of the reads: three texts, one visibility, one
        ' caption, one visibility, then the two memorizza results.
        Assert.Equal(New Object() {"C", "B", "D", False, "v", False, 3, "l1"}, letti)
    End Sub

    <Fact>
    Public Sub un_solo_elemento_vale_per_tutti_e_le_misure_sono_in_800x600()
        Dim letti = Esegui(Function()
                               Game.scarica_tutto()
                               ' Heights come from the first array and the width from the single
                               ' {550}. The third box takes the third x, y and height, and the
                               ' single colour fills every box.
                               prep_tx.p_t_7({30, 30, 50}, {550}, {5, 5, 5}, {400, 435, 470}, {"a", "b", "c"}, 12, {Color.Yellow})
                               prep_la.p_l2({20}, {90}, {"p", "q"}, {150, 250}, {80, 80}, {New Font("arial", 10)}, {2}, {1}, {Color.Cyan}, {Color.Black})
                               ' Reading the last box and the second label checks per-element
                               ' arrays at their last index while the single-element arrays still
                               ' apply. TableData(1) checks that the one colour also reached the
                               ' first box.
                               Dim t = TableData(3), l = SetTwoLabels(2)
                               Return New Object() {t.Left, t.Top, t.Width, t.Height, t.Font.Size, t.BackColor, t.ForeColor, TableData(1).BackColor,
                                                    l.Left, l.Width, l.TextAlign, l.BorderStyle, l.BackColor, l.ForeColor}
                           End Function)
        ' Horizontal values scale by Scale; vertical values and font sizes scale by FontScale. For
        ' example, TableData(3) comes from x 5 and y 470, so it is expected at CInt(5 * s) and
        ' CInt(470 * f). ForeColor is expected Black although only Yellow was passed.
        Dim s = variabili_public.Scale, f = variabili_public.FontScale
        Assert.Equal(New Object() {CInt(5 * s), CInt(470 * f), CInt(550 * s), CInt(50 * f), CSng(12 * f), Color.Yellow, Color.Black, Color.Yellow,
                                   CInt(250 * s), CInt(90 * s), ContentAlignment.TopCenter, BorderStyle.FixedSingle, Color.Cyan, Color.Black}, letti)
    End Sub

    <Fact>
    Public Sub la_consegna_sta_nella_fascia_e_la_spiegazione_a_fianco()
        Dim letti = Esegui(Function()
                               Game.scarica_tutto()
                               prep_cons.p_cons8("Leggi il problema.", 80, 14, 12, 1, True, "Scrivi e premi Invio.", 3)
                               Dim f = MathExercises.My.MyProject.Forms.MainForm
                               Dim c = f.porta_cons, s = f.porta_spieg
                               ' This is measured right after p_cons8, before the font and text
                               ' change. The explanation must start at or to the right of the
                               ' instruction's right edge, and its top must be above the
                               ' instruction's bottom.
                               Dim a_fianco = s.Left >= c.Right And s.Top < c.Bottom
                               ' The font is set by hand to check that p_cons1 replaces only the
                               ' text: the size is still expected to be 20 afterwards.
                               c.Font = New Font("arial", 20)
                               prep_cons.p_cons1("Secondo passo.")
                               ' The snapshot is taken before p_cons3, so these eight values
                               ' reflect the state left by p_cons8 and p_cons1.
                               Dim r = New Object() {c.Visible, c.Top, c.Height, s.Visible, s.Text, a_fianco, c.Text, c.Font.Size}
                               ' With an empty second argument, the explanation box is expected to
                               ' be hidden while the instruction takes the new text.
                               prep_cons.p_cons3("Terzo passo.", "")
                               Return r.Concat({s.Visible, c.Text}).ToArray()
                           End Function)
        ' The height of 80 passed to p_cons8 scales by FontScale, and the instruction band is
        ' expected at Top 0.
        Assert.Equal(New Object() {True, 0, CInt(80 * variabili_public.FontScale), True, "Scrivi e premi Invio.", True, "Secondo passo.", 20.0F, False, "Terzo passo."}, letti)
    End Sub

    <Fact>
    Public Sub il_testo_e_la_sezione_di_spieg_rtf_fra_i_due_segni()
        Dim letti = Esegui(Function()
                               Game.scarica_tutto()
                               Dim f = MathExercises.My.MyProject.Forms.MainForm
                               Dim r As New RichTextBox
                               ' spieg.rtf is loaded relative to the working directory. The test
                               ' reads the section between the two markers itself and compares it
                               ' with what p_rtb shows.
                               r.LoadFile("spieg.rtf")
                               ' The section starts just past the opening marker, 10 characters
                               ' after the index where "s_r_codice" begins.
                               Dim da = r.Text.IndexOf("s_r_codice") + Len("s_r_codice")
                               Dim sezione = r.Text.Substring(da, r.Text.IndexOf("f.i.n.e.1.b") - da)
                               prep_rtbox.p_rtb(120, 560,,, Color.Yellow, "s_r_codice", "f.i.n.e.1.b")
                               ' The last value rejects an empty section; otherwise two empty
                               ' trimmed texts would pass the comparison.
                               Return New Object() {f.rtb.Visible, f.rtb.Left, f.rtb.Top, f.rtb.Width, f.rtb.BackColor, f.rtb.Text.Trim() = sezione.Trim(), sezione.Trim() <> ""}
                           End Function)
        ' The width of 560 scales by Scale, while Top is expected at 90 design units through
        ' FontScale.
        Assert.Equal(New Object() {True, 0, CInt(90 * variabili_public.FontScale), CInt(560 * variabili_public.Scale), Color.Yellow, True, True}, letti)
    End Sub
End Class
