''' <summary>
''' Creates 80 hidden buttons on MainForm in ct slots 1 to 80, each tagged with its slot, whose
''' presses reach evento_mouse as kind "c" with that tag.
''' </summary>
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
        evento_mouse("c", sender.Tag, e, "mousedown")
    End Sub
End Module
