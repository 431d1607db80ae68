''' <summary>
''' Creates ten text boxes in t5_t(1..10), added to MainForm hidden, without tags or handlers.
''' </summary>
Module carica_t5_t
    Public Sub carica_textbox5()
        For LoopIndex = 1 To 10
            t5_t(LoopIndex) = New TextBox
            MainForm.Controls.Add(t5_t(LoopIndex))
            t5_t(LoopIndex).Visible = False
        Next
    End Sub
End Module
