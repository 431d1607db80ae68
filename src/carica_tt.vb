''' <summary>
''' Creates thirty hidden text boxes in TableData(1..30), each tagged with its index (1 to 30) so
''' the shared handlers can tell the boxes apart. A key press records the character code through
''' memorizza under the name "tt" as a "keypress" event, then overwrites e.KeyChar before calling
''' ritorno. A mouse-up is passed to evento_mouse with the same tag, "tt" and the mouse arguments.
''' </summary>
Module carica_tt
    Public Sub carica_30textbox()
        For LoopIndex = 1 To 30
            TableData(LoopIndex) = New TextBox
            TableData(LoopIndex).Tag = LoopIndex
            MainForm.Controls.Add(TableData(LoopIndex))
            TableData(LoopIndex).Visible = False
            AddHandler TableData(LoopIndex).KeyPress, AddressOf puls_tt_keypress
            AddHandler TableData(LoopIndex).MouseUp, AddressOf puls_tt_mouseup
        Next
    End Sub

    Private Sub puls_tt_keypress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "tt", sender.Tag, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        e.KeyChar = ""
        ritorno()
    End Sub

    Private Sub puls_tt_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("tt", sender.Tag, e, "mouseup")
    End Sub
End Module
