''' <summary>
''' Creates ten hidden text boxes in t2_t(1..10), each tagged with its index so the shared handlers
''' can tell the boxes apart. A key press records the character code through memorizza as a "t2"
''' "keypress" event, then overwrites e.KeyChar before calling ritorno. A mouse-up is passed to
''' evento_mouse with the same tag, the "t2" name and the mouse arguments.
''' </summary>
Module carica_t2_t
    Public Sub carica_textbox2()
        For LoopIndex = 1 To 10
            t2_t(LoopIndex) = New TextBox
            t2_t(LoopIndex).Tag = LoopIndex
            MainForm.Controls.Add(t2_t(LoopIndex))
            t2_t(LoopIndex).Visible = False
            AddHandler t2_t(LoopIndex).KeyPress, AddressOf puls_t2_keypress
            AddHandler t2_t(LoopIndex).MouseUp, AddressOf puls_t2_mouseup
        Next
    End Sub

    Private Sub puls_t2_keypress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t2", sender.Tag, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    Private Sub puls_t2_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("t2", sender.Tag, e, "mouseup")
    End Sub
End Module
