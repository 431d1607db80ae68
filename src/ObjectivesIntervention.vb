Module ObjectivesIntervention
    Public Sub prep_int()
        Throw New NotImplementedException("Navigation screens")
    End Sub
    Public Sub ritorno_int()
        Throw New NotImplementedException("Navigation screens")
    End Sub
    Public Sub inizio()
        Throw New NotImplementedException("Navigation screens")
    End Sub
End Module
