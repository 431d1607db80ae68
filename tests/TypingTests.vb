Imports System.Reflection

''' <summary>
''' The typing checkers, driven through the boxes' own KeyPress handlers: each key goes to
''' memorizza and entrata.ritorno, and so to the lesson that calls the checker.
''' </summary>
Public Class TypingTests
    ''' <summary>
    ''' Opens the lesson and brings it to the step that calls the checker, as the inizio press
    ''' leaves it; scrivi shows the boxes and starts the checker.
    ''' </summary>
    Private Shared Sub Passo(lezione As Integer, esercizio As Integer, passo As Integer, scrivi As Action)
        ' Apri loads the lesson screen. The lesson position, the error count, the memorizza call
        ' with the inizio and mousedown pair, and scrivi then all run in one UI-thread call, so no
        ' other message runs between them.
        Apri(lezione)
        Esegui(Sub()
                   MainForm.ResultPanel.Visible = True
                   esercx = esercizio : CurrentExercise = passo : sotto_es = 1
                   Game.errori = 0
                   memorizza(True, 1, "inizio", 0, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mousedown", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                   scrivi()
               End Sub)
    End Sub

    Private Shared Sub Mostra(casella As TextBox, testo As String, riga As Integer)
        ' The preset text is the prompt. The checker writes the answer after it, as "14x2="
        ' becomes "14x2=28".
        casella.Text = testo
        ' Boxes are stacked 40 pixels apart from y=100, so different riga values do not overlap.
        casella.SetBounds(20, 100 + 40 * riga, 500, 30)
        casella.Visible = True
    End Sub

    Private Shared Sub Batti(casella As TextBox, tasti As String)
        Dim m = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
        For Each c In tasti
            ' Each key is a separate call on the UI thread.
            Esegui(Sub() m.Invoke(casella, {New KeyPressEventArgs(c)}))
        Next
    End Sub

    Private Shared Function Stato() As String
        ' Format: sotto_es, errori, inizio caption, inizio enabled. "2 1  False" has two spaces
        ' because the caption is empty.
        Return Esegui(Function() sotto_es & " " & Game.errori & " " & MainForm.inizio.Text & " " & MainForm.inizio.Enabled)
    End Function

    <Fact>
    Public Sub tab_t_3_scrive_solo_il_carattere_atteso_e_passa_avanti_con_invio()
        Passo(24, 1, 1, Sub()
                            Mostra(TableData(1), "13x2=26", 1)
                            Mostra(TableData(2), "14x2=", 2)
                            Mostra(TableData(3), "1 e 2/10 = ", 3)
                            Mostra(TableData(4), "Pari? ", 4)
                            MainForm.ok.Visible = True : MainForm.ok.Enabled = True
                            MainForm.AcceptButton = MainForm.ok
                            ' more boxes than answers: the answers count
                            att_scrivi_tab_t_3({"28", "1,2", "sì"}, {2, 3, 4, 5}, TableData, True)
                        End Sub)
        ' an AcceptButton left set would take the Invio meant for the boxes
        Assert.Null(Esegui(Function() MainForm.AcceptButton))
        ' "2" is the start of 28 and is appended. "5" is wrong: it is not written and counts one
        ' error.
        Batti(TableData(2), "2")
        Batti(TableData(2), "5")
        Assert.Equal("14x2=2", Esegui(Function() TableData(2).Text))
        Assert.Equal("2 1  False", Stato())
        ' Invio on an incomplete answer, backspace ignored
        Batti(TableData(2), vbCr & ChrW(8) & "8" & vbCr)
        Assert.Equal("14x2=28", Esegui(Function() TableData(2).Text))
        Assert.Equal(2, Esegui(Function() Game.errori))
        ' the point of the keypad writes the decimal comma
        Batti(TableData(3), "1.2" & vbCr)
        Assert.Equal("1 e 2/10 = 1,2", Esegui(Function() TableData(3).Text))
        ' capitals are wrong here; a plain i writes the accented one
        Batti(TableData(4), "Ssi")
        Assert.Equal("Pari? sì", Esegui(Function() TableData(4).Text))
        Assert.Equal("2 3  False", Stato())
        Batti(TableData(4), vbCr)
        ' Invio on the third answer finishes, though four box numbers were passed: sotto_es 3,
        ' Avanti enabled, counter green.
        Assert.Equal("3 3 Avanti True", Stato())
        Assert.Equal(Color.LightGreen, Esegui(Function() MainForm.conta_es.BackColor))
        ' after the last box the keys write nothing
        Batti(TableData(4), "x")
        Assert.Equal("Pari? sì", Esegui(Function() TableData(4).Text))
        ' Box 1 is not in the list {2, 3, 4, 5}, so its text stays as preset.
        Assert.Equal("13x2=26", Esegui(Function() TableData(1).Text))
    End Sub

    <Fact>
    Public Sub tab_ucase_accetta_maiuscole_e_minuscole()
        Passo(52, 1, 2, Sub()
                            Mostra(TableData(1), "Il numero 2 è un divisore del 6 (sì/no)?  ", 1)
                            Mostra(TableData(2), "Il numero 2 è un divisore del 7?  ", 2)
                            Mostra(TableData(3), "Vero o falso? ", 3)
                            Mostra(TableData(4), "Spesa: ", 4)
                            att_scrivi_tab_ucase_t_3({"sì", "no", "Vero", "42€"}, {1, 2, 3, 4}, TableData, True)
                        End Sub)
        ' "SI" is written as the expected "sì". "No" and "vERO" are written in the case of the
        ' expected answer.
        Batti(TableData(1), "SI" & vbCr)
        Batti(TableData(2), "No" & vbCr)
        Batti(TableData(3), "vERO")
        Assert.Equal("Il numero 2 è un divisore del 6 (sì/no)?  sì", Esegui(Function() TableData(1).Text))
        Assert.Equal("Il numero 2 è un divisore del 7?  no", Esegui(Function() TableData(2).Text))
        Assert.Equal("Vero o falso? Vero", Esegui(Function() TableData(3).Text))
        ' "x" is the only wrong key in this test, so errori ends at 1.
        Batti(TableData(3), "x" & vbCr)
        ' e for the euro sign
        Batti(TableData(4), "42E" & vbCr)
        Assert.Equal("Spesa: 42€", Esegui(Function() TableData(4).Text))
        Assert.Equal("3 1 Avanti True", Stato())
    End Sub

    <Fact>
    Public Sub mezzo_scrive_al_posto_dei_punti_prima_della_coda()
        Passo(19, 1, 2, Sub()
                            Mostra(TableData(2), "12 cg = .. mg", 1)
                            Mostra(TableData(3), "(..)+(12:3)=", 2)
                            att_scrivi_tab_mezzo_t_6({"120", "6:3"}, {2, 3}, TableData, {"333", "999999999"}, {2, 2}, True)
                        End Sub)
        ' "2" is not the first digit of 120, so the dots stay and the error is counted.
        Batti(TableData(2), "2")
        Assert.Equal("12 cg = .. mg", Esegui(Function() TableData(2).Text))
        Batti(TableData(2), "1")
        ' The first right digit replaces the dots. The rest of the line, " mg", stays after the
        ' typed text.
        Assert.Equal("12 cg = 1 mg", Esegui(Function() TableData(2).Text))
        Batti(TableData(2), "20" & vbCr)
        Batti(TableData(3), "6:3" & vbCr)
        Assert.Equal("12 cg = 120 mg", Esegui(Function() TableData(2).Text))
        ' In box 3 the dots come first, so "6:3" replaces them and "+(12:3)=" stays after it.
        Assert.Equal("(6:3)+(12:3)=", Esegui(Function() TableData(3).Text))
        Assert.Equal("3 1 Avanti True", Stato())
    End Sub

    <Fact>
    Public Sub etich_mezzo_completa_la_frase_nella_casella_data_o_nel_suo_numero()
        ' vecchie: the box itself, and every later call passes the same data again
        Passo(6, 1, 4, Sub()
                           Mostra(TableData(1), " Per ogni penna biro guadagna ....... euro.", 1)
                           vecchie.att_scrivi_etich_mezzo_t("0,1", TableData(1), " euro.", 7, True)
                       End Sub)
        ' Invio on an empty answer counts the one error. "0,1" then replaces the dots ahead of "
        ' euro.".
        Batti(TableData(1), vbCr & "0,1" & vbCr)
        Assert.Equal(" Per ogni penna biro guadagna 0,1 euro.", Esegui(Function() TableData(1).Text))
        Assert.Equal("3 1 Avanti True", Stato())
        ' _5: the number of the box, zeros later
        Passo(7, 1, 7, Sub()
                           Mostra(TableData(4), "In tutto spende ....... euro.", 4)
                           att_scrivi_etich_mezzo_t_5("666", 4, " euro.", 7, True)
                       End Sub)
        ' Invio after "66" is an incomplete answer and counts the one error. "6" and Invio
        ' complete 666.
        Batti(TableData(4), "66" & vbCr & "6" & vbCr)
        Assert.Equal("In tutto spende 666 euro.", Esegui(Function() TableData(4).Text))
        Assert.Equal("3 1 Avanti True", Stato())
    End Sub

    <Fact>
    Public Sub mult_accetta_una_qualsiasi_delle_forme()
        Passo(7, 1, 5, Sub()
                           Mostra(t2_t(2), "", 1)
                           att_scrivi_etich_mult_t2_3({"18x37", "18x37=", "37x18", "37x18="}, 2, True)
                       End Sub)
        ' The leading "4" matches none of the forms and counts the error. "37x18" is accepted as
        ' the third form and written without the "4".
        Batti(t2_t(2), "4" & "37x18" & vbCr)
        Assert.Equal("37x18", Esegui(Function() t2_t(2).Text))
        Assert.Equal("3 1 Avanti True", Stato())
        Passo(57, 1, 3, Sub()
                            Mostra(t2_t(1), "", 1)
                            ' Called without the final True argument, it still ends on Avanti.
                            att_scrivi_etich_mult_t2_2({"82,5:3", "82,5:3=", "82,5:3", "82,5:3="}, 1)
                        End Sub)
        ' The point becomes a comma, so "82.5:3=" matches "82,5:3=" with no error.
        Batti(t2_t(1), "82.5:3=" & vbCr)
        Assert.Equal("82,5:3=", Esegui(Function() t2_t(1).Text))
        Assert.Equal("3 0 Avanti True", Stato())
        ' spazio: spaces are written and count for nothing
        Passo(6, 1, 3, Sub()
                           Mostra(t2_t(2), "", 1)
                           attiva_scrivi.att_scrivi_etich_mult_spazio_t2_3({"0,1x10=1", "10x0,1=1"}, 2, True)
                       End Sub)
        ' The early Invio after "10 x 0,1" counts the error. The spaces stay in the box but are
        ' ignored in the comparison with "10x0,1=1".
        Batti(t2_t(2), "10 x 0,1" & vbCr & " = 1" & vbCr)
        Assert.Equal("10 x 0,1 = 1", Esegui(Function() t2_t(2).Text))
        Assert.Equal("3 1 Avanti True", Stato())
    End Sub

    <Fact>
    Public Sub tab_sulle_caselle_t4_e_t7()
        Passo(4, 1, 1, Sub()
                           Mostra(t4_t(1), "", 1)
                           att_scrivi_tab_t4_3({"15:5=3"}, {1}, True)
                       End Sub)
        Batti(t4_t(1), "15:5=3" & vbCr)
        Assert.Equal("15:5=3", Esegui(Function() t4_t(1).Text))
        Assert.Equal("3 0 Avanti True", Stato())
        Passo(2, 3, 1, Sub()
                           Mostra(t7_t(1), "", 1)
                           Mostra(t7_t(2), "", 2)
                           ' The answers are passed as an Object array and go to t7_t(1) and
                           ' t7_t(2) in list order.
                           att_scrivi_tab_t_3b(New Object() {"13", "10"}, {1, 2}, t7_t, True)
                       End Sub)
        Batti(t7_t(1), "13" & vbCr)
        Batti(t7_t(2), "10" & vbCr)
        Assert.Equal("13/10", Esegui(Function() t7_t(1).Text & "/" & t7_t(2).Text))
        Assert.Equal("3 0 Avanti True", Stato())
    End Sub

    <Fact>
    Public Sub calc_vel_conta_il_tempo_e_rifiuta_le_risposte_scadute()
        ' Calls the protected OnTick, so each call is one tick of MainForm.timer, independent of
        ' real time.
        Dim scatta = Sub() Esegui(Sub() GetType(Timer).GetMethod("OnTick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(MainForm.timer, {EventArgs.Empty}))
        Dim risposte = {"24", "12", "30", "54", "48", "36", "42", "18", "6", "60"}
        Dim avvia = Sub()
                        ScreenPreparer.p_calc_vel({"6x4=", "6x2=", "6x5=", "6x9=", "6x8=", "6x6=", "6x7=", "6x3=", "6x1=", "6x10="}, 130)
                        attiva.att_calc_vel(30, risposte)
                        ' the test's own ticks only
                        MainForm.timer.Interval = 1000000
                    End Sub
        Passo(58, 1, 1, avvia)
        ' The assertion reads the fourth prompt from lt(4) and the countdown from lt(11). The
        ' countdown starts from the 30 given to att_calc_vel.
        Assert.Equal("6x9= Tempo: 30 s True", Esegui(Function() lt(4).Text & " " & lt(11).Text & " " & MainForm.timer.Enabled))
        scatta()
        Assert.Equal("Tempo: 29 s", Esegui(Function() lt(11).Text))
        For i = 1 To 10
            Batti(TableData(i), risposte(i - 1) & vbCr)
        Next
        Assert.Equal("60", Esegui(Function() TableData(10).Text))
        ' All ten answers given before time ran out: no errors, Avanti enabled and the timer
        ' stopped.
        Assert.Equal("3 0 Avanti True False", Stato() & " " & Esegui(Function() MainForm.timer.Enabled))
        ' time runs out
        Passo(58, 1, 1, avvia)
        Batti(TableData(1), "2")
        For i = 1 To 30
            ' 30 ticks bring the countdown from 30 to zero.
            scatta()
        Next
        Assert.Equal("Tempo scaduto False", Esegui(Function() lt(11).Text & " " & MainForm.timer.Enabled))
        ' Running out of time counts one error and turns inizio into Riprova. The partial "2"
        ' stays in the box.
        Assert.Equal("2 1 Riprova True", Stato())
        Batti(TableData(1), "4" & vbCr)
        ' Keys after the timeout are neither written nor counted: the box stays "2" and errori
        ' stays 1.
        Assert.Equal("2", Esegui(Function() TableData(1).Text))
        Assert.Equal(1, Esegui(Function() Game.errori))
        ' Riprova: empty boxes, the whole time again
        Esegui(Sub() MainForm.inizio.PerformClick())
        ' After Riprova the boxes are empty, which gives the leading space, the countdown is back
        ' at 30 and the timer runs.
        Assert.Equal(" Tempo: 30 s True", Esegui(Function() TableData(1).Text & " " & lt(11).Text & " " & MainForm.timer.Enabled))
        ' Raised again after the restart, as in avvia, so only scatta makes the time pass.
        Esegui(Sub() MainForm.timer.Interval = 1000000)
        Batti(TableData(1), "24")
        Assert.Equal("24", Esegui(Function() TableData(1).Text))
        ' "24" is written without Invio, so the box is not yet complete: sotto_es 2, errori still
        ' 1 from the timeout, caption empty and disabled.
        Assert.Equal("2 1  False", Stato())
        ' The form is shared by every test, so its timer is stopped here to keep it from ticking
        ' into later tests.
        Esegui(Sub() MainForm.timer.Enabled = False)
    End Sub
End Class
