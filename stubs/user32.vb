' Stand-in for user32.dll's GetSystemMetrics, which Mono on Linux cannot load.
' Only the two indexes the program asks for are answered: 0 = screen width, 1 = screen height.
Module user32
    Public Function GetSystemMetrics(nIndex As Integer) As Integer
        Select Case nIndex
            Case 0
                Return Screen.PrimaryScreen.Bounds.Width
            Case 1
                Return Screen.PrimaryScreen.Bounds.Height
        End Select
        Return 0
    End Function
End Module
