Partial Module attiva

    'operazione in colonna in corso: caratteri da scrivere, loro celle in op_t, conteggio a cui compare ogni linea, suggerimenti e loro conteggi, caratteri già scritti
    Private op_cifre, op_celle, op_conteggio_linea, op_messaggi, op_quando, op_scritti

    ''' <summary>
    ''' The pupil types the characters of cifre, in working order, each into its cell (col, rig) of
    ''' the squared paper p_operaz laid out, where the cursor is. Keys are read as "t" keypress.
    ''' messaggi(i) becomes the prompt after quando(i) characters; the last lines of p_operaz, one
    ''' for each count in linee between the first and the last character, appear after that count,
    ''' the others at once. colonne, righe and tipo repeat p_operaz's, whose grid is used.
    ''' </summary>
    Public Sub att_operaz(Optional cifre = Nothing, Optional col = Nothing, Optional rig = Nothing, Optional linee = Nothing, Optional messaggi = Nothing, Optional quando = Nothing, Optional colonne = Nothing, Optional righe = Nothing, Optional tipo = Nothing)
        att_operaz_tasti(cifre, col, rig, linee, messaggi, quando)
    End Sub

    ''' <summary>
    ''' As att_operaz, with "-" for a zero that is not written and "r" after the remainder.
    ''' </summary>
    Public Sub att_operaz_2(Optional cifre = Nothing, Optional col = Nothing, Optional rig = Nothing, Optional linee = Nothing, Optional messaggi = Nothing, Optional quando = Nothing, Optional colonne = Nothing, Optional righe = Nothing, Optional tipo = Nothing)
        att_operaz_tasti(cifre, col, rig, linee, messaggi, quando)
    End Sub

    ''' <summary>
    ''' As att_operaz_2, with the decimal comma: its cell is the one of the digit before it, and
    ''' the comma is written after that digit.
    ''' </summary>
    Public Sub att_operaz_virgola(Optional cifre = Nothing, Optional col = Nothing, Optional rig = Nothing, Optional linee = Nothing, Optional messaggi = Nothing, Optional quando = Nothing, Optional colonne = Nothing, Optional righe = Nothing, Optional tipo = Nothing)
        att_operaz_tasti(cifre, col, rig, linee, messaggi, quando)
    End Sub

    Private Sub att_operaz_tasti(cifre, col, rig, linee, messaggi, quando)
        Select Case sotto_es
            Case 1
                op_cifre = cifre
                op_messaggi = messaggi
                op_quando = quando
                op_scritti = 0
                ReDim op_celle(UBound(cifre))
                For LoopIndex = 0 To UBound(cifre)
                    op_celle(LoopIndex) = (rig(LoopIndex) - 1) * colonne_operaz + col(LoopIndex)
                Next

                Dim conteggi As New List(Of Integer)
                For Each n In linee
                    If n > 0 And n <= UBound(cifre) Then conteggi.Add(n)
                Next
                Dim n_linee = linee_operaz.Count
                Dim immediate = Math.Max(n_linee - conteggi.Count, 0)
                ReDim op_conteggio_linea(n_linee - 1)
                For LoopIndex = immediate To n_linee - 1
                    op_conteggio_linea(LoopIndex) = conteggi(LoopIndex - immediate)
                Next
                mostra_operaz(0)

                sposta_cursore(op_celle(0))
                MainForm.inizio.Text = ""
                MainForm.inizio.Enabled = False
                MainForm.t.Top = 700 * Scale
                MainForm.t.Visible = True
                MainForm.t.Enabled = True
                MainForm.t.Focus()
                sotto_es = 2

            Case 2
                Dim controllo = Game.memorizza(, , , , , , , , , , , True)
                Dim evento = Game.memorizza(, , , , , , , , , , , , , True)
                Dim codice = Game.memorizza(, , , , , , , , , , , , , , , , , True)
                If controllo <> "t" Then
                    MainForm.t.Focus()
                    Exit Sub
                End If
                If evento <> "keypress" OrElse codice < 32 Then Exit Sub
                Dim carattere = ChrW(codice).ToString

                If carattere <> op_cifre(op_scritti) Then
                    Game.errore()
                    Exit Sub
                End If
                Dim cella = op_t(op_celle(op_scritti))
                If carattere = "," Then
                    cella.Text = cella.Text & ","
                Else
                    cella.Text = carattere
                End If
                cella.ForeColor = Color.Blue
                op_scritti += 1
                mostra_operaz(op_scritti)

                If op_scritti <= UBound(op_cifre) Then
                    sposta_cursore(op_celle(op_scritti))
                Else
                    MainForm.curs.Visible = False
                    For Each n In linee_operaz
                        LineLabels(n).Visible = True
                    Next
                    Game.esatto()
                    ScreenPreparer.p_inizio(3, True)
                End If

            Case 3
                If Game.memorizza(, , , , , , , , , , , True) = "inizio" Then
                    Game.Finish()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Shows the lines and the prompts due after conteggio characters; the lines due at 0 come
    ''' with the grid, a prompt due at 0 is never shown.
    ''' </summary>
    Private Sub mostra_operaz(conteggio)
        For LoopIndex = 0 To linee_operaz.Count - 1
            If op_conteggio_linea(LoopIndex) = conteggio Then
                LineLabels(linee_operaz(LoopIndex)).Visible = True
                LineLabels(linee_operaz(LoopIndex)).BringToFront()
            End If
        Next
        If conteggio = 0 Then Exit Sub
        For LoopIndex = 0 To Math.Min(UBound(op_messaggi), UBound(op_quando))
            If op_quando(LoopIndex) = conteggio Then prep_cons.p_cons1(op_messaggi(LoopIndex))
        Next
    End Sub

    ''' <summary>
    ''' The cursor is a red stroke along the bottom of the cell.
    ''' </summary>
    Private Sub sposta_cursore(cella)
        With MainForm.curs
            .AutoSize = False
            .Text = ""
            .BackColor = Color.Red
            .SetBounds(op_t(cella).Left + op_t(cella).Width \ 5, op_t(cella).Bottom - 7, op_t(cella).Width * 3 \ 5, 4)
            .Visible = True
            .BringToFront()
        End With
    End Sub
End Module
