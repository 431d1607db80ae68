''' <summary>
''' Creates twelve hidden text boxes in t8_t(1..12), each tagged with its index so the shared
''' handlers can tell the boxes apart. A key press records the character code through memorizza as a
''' "t8" "keypress" event, then overwrites e.KeyChar before calling ritorno. A mouse-up is passed to
''' evento_mouse with the same tag, the "t8" name and the mouse arguments.
''' </summary>
Module carica_t8_t
    Public Sub carica_textbox8()
        For LoopIndex = 1 To 12
            t8_t(LoopIndex) = New TextBox
            t8_t(LoopIndex).Tag = LoopIndex
            MainForm.Controls.Add(t8_t(LoopIndex))
            t8_t(LoopIndex).Visible = False
            AddHandler t8_t(LoopIndex).KeyPress, AddressOf puls_t8_keypress
            AddHandler t8_t(LoopIndex).MouseUp, AddressOf puls_t8_mouseup
        Next
    End Sub

    Private Sub puls_t8_keypress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t8", sender.Tag, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    Private Sub puls_t8_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("t8", sender.Tag, e, "mouseup")
    End Sub
End Module
