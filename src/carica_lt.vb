''' <summary>
''' Adds 70 hidden labels without handlers to MainForm in lt slots 1 to 70.
''' </summary>
Module carica_lt
    Public Sub carica_70label()
        For LoopIndex = 1 To 70
            lt(LoopIndex) = New Label
            MainForm.Controls.Add(lt(LoopIndex))
            lt(LoopIndex).Visible = False
        Next
    End Sub
End Module
