''' <summary>
''' Creates ten text boxes in t3_t(1..10), added to MainForm hidden, without tags or handlers.
''' </summary>
Module carica_t3_t
    Public Sub carica_textbox3()
        For LoopIndex = 1 To 10
            t3_t(LoopIndex) = New TextBox
            MainForm.Controls.Add(t3_t(LoopIndex))
            t3_t(LoopIndex).Visible = False
        Next
    End Sub
End Module
