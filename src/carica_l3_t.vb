''' <summary>
''' Adds 300 hidden labels to MainForm in l3_t slots 1 to 300.
''' </summary>
Module carica_l3_t
    Public Sub carica_label3()
        For LoopIndex = 1 To 300
            l3_t(LoopIndex) = New Label
            MainForm.Controls.Add(l3_t(LoopIndex))
            l3_t(LoopIndex).Visible = False
        Next
    End Sub
End Module
