''' <summary>
''' Shows the review text in a yellow rich text box, with a Chiudi button that leads back to the
''' first screen.
''' </summary>
Module ReviewIntervention
    Public Sub inizio()
        Game.scarica_tutto()
        prep_int()
    End Sub
    Public Sub prep_int() 'preparazione di questo intervento
        InterventionMinus1.prep_stato()
        prep_rtbox.p_rtb(480, 700, 50, 40, Color.LightYellow, "s_ripasso", "f.i.n.e.rip")
        InterventionMinus1.prep_chiudi()
    End Sub
    Public Sub ritorno_int()
        InterventionMinus1.ritorno_chiudi()
    End Sub
End Module
