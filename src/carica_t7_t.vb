''' <summary>
''' Creates thirty-two hidden text boxes in t7_t(1..32), each tagged with its index so the shared
''' handlers can tell the boxes apart. A key press records the character code through memorizza as a
''' "t7" "keypress" event, then overwrites e.KeyChar before calling ritorno. A mouse-up is passed to
''' evento_mouse with the same tag, the "t7" name and the mouse arguments.
''' </summary>
Module carica_t7_t
    Public Sub carica_textbox7()
        For LoopIndex = 1 To 32
            t7_t(LoopIndex) = New TextBox
            t7_t(LoopIndex).Tag = LoopIndex
            MainForm.Controls.Add(t7_t(LoopIndex))
            t7_t(LoopIndex).Visible = False
            AddHandler t7_t(LoopIndex).KeyPress, AddressOf puls_t7_keypress
            AddHandler t7_t(LoopIndex).MouseUp, AddressOf puls_t7_mouseup
        Next
    End Sub

    Private Sub puls_t7_keypress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t7", sender.Tag, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    Private Sub puls_t7_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("t7", sender.Tag, e, "mouseup")
    End Sub
End Module
