''' <summary>
''' The lesson's opening screen, the working panel and the return of the inizio button.
''' </summary>
Partial Module ScreenPreparer

    ''' <summary>
    ''' Opening screen of a lesson: its title from contenuto and the inizio button that starts it.
    ''' </summary>
    Public Sub prep_intervento()
        MainForm.Show()
        MainForm.WindowState = FormWindowState.Maximized
        MainForm.ResultPanel.Visible = False
        errori = 0
        If n_intervento >= 1 And n_intervento <= 60 Then
            lt(1).Text = n_intervento & ". " & contenuto(n_intervento)
            lt(1).Font = New Font("arial", 20 * FontScale, FontStyle.Bold)
            lt(1).TextAlign = ContentAlignment.MiddleCenter
            lt(1).BackColor = Color.LightYellow
            lt(1).Left = 50 * Scale
            lt(1).Top = 150 * FontScale
            lt(1).Width = 700 * Scale
            lt(1).Height = 200 * FontScale
            lt(1).Visible = True
        End If
        p_pulsanti()
        MainForm.inizio.Text = "Inizio"
        MainForm.inizio.Visible = True
        MainForm.inizio.Enabled = True
        MainForm.inizio.BringToFront()
        MainForm.inizio.Focus()
        MainForm.AcceptButton = MainForm.inizio
    End Sub

    ''' <summary>
    ''' Prepares the working panel, clears the opening screen and opens exercise 1 with the pending
    ''' "inizio".
    ''' </summary>
    Public Sub p_schermo()
        MainForm.ResultPanel.Visible = True
        scarica_es()
        p_pulsanti()
        MainForm.inizio.Text = ""
        MainForm.inizio.Enabled = False
        entrata.ritorno()
    End Sub

    ''' <summary>
    ''' After a right answer: the next sotto_es waits for the inizio button, shown again as "Avanti".
    ''' </summary>
    Public Sub p_inizio(prossimo, scroll)
        sotto_es = prossimo
        MainForm.ok.Enabled = False
        MainForm.inizio.Text = "Avanti"
        MainForm.inizio.Visible = True
        MainForm.inizio.Enabled = True
        MainForm.inizio.BringToFront()
        If scroll Then MainForm.ScrollControlIntoView(MainForm.inizio)
        MainForm.inizio.Focus()
        MainForm.AcceptButton = MainForm.inizio
    End Sub

    Private Sub p_pulsanti()
        With MainForm.inizio
            .Font = New Font("arial", 12 * FontScale, FontStyle.Bold)
            .Left = 690 * Scale
            .Top = 545 * FontScale
            .Width = 100 * Scale
            .Height = 35 * FontScale
        End With
        With MainForm.ok
            .Text = "OK"
            .Font = New Font("arial", 12 * FontScale, FontStyle.Bold)
            .SetBounds(560 * Scale, 550 * FontScale, 80 * Scale, 40 * FontScale)
            .BringToFront()
        End With
        'il foglio da disegno sta sotto ciò che vi si posa sopra
        MainForm.SourceControl.SendToBack()
        With MainForm.conta_es
            .Font = New Font("arial", 12 * FontScale, FontStyle.Bold)
            .Left = 665 * Scale
            .Top = 550 * FontScale
            .Text = ult_eserc - esercx
            .Visible = n_intervento >= 1
            .BringToFront()
        End With
    End Sub
End Module
