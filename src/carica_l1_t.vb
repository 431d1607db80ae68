''' <summary>
''' Creates 44 hidden labels on MainForm in l1_t slots 1 to 44 and routes their mouse down, move and
''' up events to evento_mouse under the kind "l1".
''' </summary>
Module carica_l1_t
    Public Sub carica_label1()
        For LoopIndex = 1 To 44
            l1_t(LoopIndex) = New Label
            ' The Tag carries the slot number, which each handler reads back from sender so
            ' evento_mouse learns which label fired.
            l1_t(LoopIndex).Tag = LoopIndex
            MainForm.Controls.Add(l1_t(LoopIndex))
            l1_t(LoopIndex).Visible = False
            AddHandler l1_t(LoopIndex).MouseDown, AddressOf puls_l1_mousedown
            AddHandler l1_t(LoopIndex).MouseMove, AddressOf puls_l1_mousemove
            AddHandler l1_t(LoopIndex).MouseUp, AddressOf puls_l1_mouseup
        Next
    End Sub

    Private Sub puls_l1_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("l1", sender.Tag, e, "mousedown")
    End Sub

    Private Sub puls_l1_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("l1", sender.Tag, e, "mousemove")
    End Sub

    Private Sub puls_l1_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("l1", sender.Tag, e, "mouseup")
    End Sub
End Module
