''' <summary>
''' Shows the objectives of the 60 interventions, one numbered line each from contenuto, in the
''' read-only rich text box with a Chiudi button; its events go to
''' InterventionMinus1.ritorno_chiudi.
''' </summary>
Module ObjectivesIntervention
    Public Sub inizio()
        Game.scarica_tutto()
        prep_int()
    End Sub
    Public Sub prep_int() 'preparazione di questo intervento
        InterventionMinus1.prep_stato()
        'elenco dei 60 obiettivi (contenuto)
        Dim elenco As Object
        elenco = ""
        For k = 1 To 60
            elenco = elenco & k & ". " & variabili_public.contenuto(k) & vbLf
        Next
        MainForm.rtb.Width = 700 * variabili_public.Scale
        MainForm.rtb.Height = 480 * variabili_public.FontScale
        MainForm.rtb.Top = 40 * variabili_public.FontScale
        MainForm.rtb.Left = 50 * variabili_public.Scale
        MainForm.rtb.BackColor = Color.LightYellow
        MainForm.rtb.Text = "Obiettivi degli interventi" & vbLf & vbLf & elenco
        MainForm.rtb.SelectAll()
        MainForm.rtb.SelectionFont = New Font("arial", 10 * variabili_public.FontScale)
        ' Select(0, 0) drops the whole-text selection used to set the font and leaves the caret at
        ' the start.
        MainForm.rtb.Select(0, 0)
        MainForm.rtb.Visible = True
        MainForm.rtb.Enabled = True
        InterventionMinus1.prep_chiudi()
    End Sub
    Public Sub ritorno_int()
        InterventionMinus1.ritorno_chiudi()
    End Sub
End Module
