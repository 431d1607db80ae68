''' <summary>
''' Creates ten hidden text boxes in t6_t(1..10), each tagged with its index so the shared handlers
''' can tell the boxes apart. A key press records the character code through memorizza as a "t6"
''' "keypress" event, then overwrites e.KeyChar before calling ritorno. A mouse-up is passed to
''' evento_mouse with the same tag, the "t6" name and the mouse arguments.
''' </summary>
Module carica_t6_t
    Public Sub carica_textbox6()
        For LoopIndex = 1 To 10
            t6_t(LoopIndex) = New TextBox
            t6_t(LoopIndex).Tag = LoopIndex
            MainForm.Controls.Add(t6_t(LoopIndex))
            t6_t(LoopIndex).Visible = False
            AddHandler t6_t(LoopIndex).KeyPress, AddressOf puls_t6_keypress
            AddHandler t6_t(LoopIndex).MouseUp, AddressOf puls_t6_mouseup
        Next
    End Sub

    Private Sub puls_t6_keypress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t6", sender.Tag, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    Private Sub puls_t6_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("t6", sender.Tag, e, "mouseup")
    End Sub
End Module
