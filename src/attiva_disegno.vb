' Draws a scaled line on the main form's source control only when the stored control is "p", the
' event is "keydown" and the key is Space, returning "esatto" then and Nothing otherwise.
Partial Module attiva_disegno

    Public Function att_linea(x, y, x1, y1, spess, colo) As Object
        att_linea = Nothing
        Dim controllo, evento, tasto
        ' These three calls differ only in which optional argument is True, and their results are
        ' the control, event and key values tested below.
        controllo = Game.memorizza(, , , , , , , , , , , True, , , , , , , )
        evento = Game.memorizza(, , , , , , , , , , , , , True, , , , , )
        tasto = Game.memorizza(, , , , , , , , , , , , , , , True, , , )
        If controllo = "p" Then
            If evento = "keydown" Then
                If tasto = Keys.Space Then
                    Dim col1 As Color
                    col1 = Nothing
                    ' CType requires colo to already hold a Color.
                    col1 = CType(colo, Color)
                    MainForm.SourceControl.Focus()
                    Dim gr As Graphics = MainForm.SourceControl.CreateGraphics
                    Dim pen1 As Pen = New Pen(col1, CSng(spess))
                    ' Each coordinate is multiplied by FontScale, then CInt rounds it, so x=10
                    ' with FontScale 1.5 draws at 15.
                    gr.DrawLine(pen1, CInt(x * FontScale), CInt(y * FontScale), CInt(x1 * FontScale), CInt(y1 * FontScale))
                    pen1.Dispose()
                    gr.Dispose()
                    att_linea = "esatto"
                End If
            End If
        End If
    End Function
End Module
