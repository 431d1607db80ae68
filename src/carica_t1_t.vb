''' <summary>
''' Creates ten hidden text boxes in t1_t(1..10) and tags each with its index, so the one shared
''' handler knows which box fired. A key press passes that tag and the key's character code to
''' memorizza as a "t1" "keypress" event, then calls ritorno.
''' </summary>
Module carica_t1_t
    Public Sub carica_10textbox1()
        For LoopIndex = 1 To 10
            t1_t(LoopIndex) = New TextBox
            t1_t(LoopIndex).Tag = LoopIndex
            MainForm.Controls.Add(t1_t(LoopIndex))
            t1_t(LoopIndex).Visible = False
            AddHandler t1_t(LoopIndex).KeyPress, AddressOf puls_t1_keypress
        Next
    End Sub

    Private Sub puls_t1_keypress(sender As Object, e As KeyPressEventArgs)
        Dim s As Integer = AscW(e.KeyChar)
        memorizza(True, Nothing, "t1", sender.Tag, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "keypress", Nothing, Nothing, Nothing, s, Nothing, Nothing)
        ritorno()
    End Sub
End Module
