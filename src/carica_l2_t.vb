''' <summary>
''' Creates 40 hidden labels on MainForm in SetTwoLabels slots 1 to 40, each tagged with its slot,
''' and routes their mouse down, move and up events to evento_mouse as kind "l2" with that tag.
''' </summary>
Module carica_l2_t
    Public Sub carica_30label2()
        ' The loop runs to 40, so SetTwoLabels must have room for index 40.
        For LoopIndex = 1 To 40
            SetTwoLabels(LoopIndex) = New Label
            SetTwoLabels(LoopIndex).Tag = LoopIndex
            MainForm.Controls.Add(SetTwoLabels(LoopIndex))
            SetTwoLabels(LoopIndex).Visible = False
            AddHandler SetTwoLabels(LoopIndex).MouseDown, AddressOf puls_l2_mousedown
            AddHandler SetTwoLabels(LoopIndex).MouseMove, AddressOf puls_l2_mousemove
            AddHandler SetTwoLabels(LoopIndex).MouseUp, AddressOf puls_l2_mouseup
        Next
    End Sub

    Private Sub puls_l2_mousedown(sender As Object, e As MouseEventArgs)
        evento_mouse("l2", sender.Tag, e, "mousedown")
    End Sub

    Private Sub puls_l2_mousemove(sender As Object, e As MouseEventArgs)
        evento_mouse("l2", sender.Tag, e, "mousemove")
    End Sub

    Private Sub puls_l2_mouseup(sender As Object, e As MouseEventArgs)
        evento_mouse("l2", sender.Tag, e, "mouseup")
    End Sub
End Module
