Module carica_ct
    Public Sub carica_80button()
        For LoopIndex = 1 To 80
            ct(LoopIndex) = New Button
            ct(LoopIndex).Tag = LoopIndex
            MainForm.Controls.Add(ct(LoopIndex))
            ct(LoopIndex).Visible = False
            AddHandler ct(LoopIndex).MouseDown, AddressOf puls_c_mousedown
        Next
    End Sub

    Private Sub puls_c_mousedown(sender As Object, e As MouseEventArgs)
        Dim bott_int As Integer
        If e.Button = MouseButtons.Left Then bott_int = 1
        If e.Button = MouseButtons.Right Then bott_int = 2
        memorizza(True, bott_int, "c", sender.Tag, e.X, e.Y, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mousedown", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        ritorno()
    End Sub
End Module
