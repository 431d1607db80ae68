Module ExerciseRunner9
    Public Sub prep_int()
        Throw New NotImplementedException("The missing lessons")
    End Sub
    Public Sub ritorno_int()
        Throw New NotImplementedException("The missing lessons")
    End Sub
    Public Sub inizio()
        Throw New NotImplementedException("The missing lessons")
    End Sub
End Module
