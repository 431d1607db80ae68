''' <summary>
''' Adds ten hidden PictureBoxes to MainForm, filling elliss_t slots 1 to 10, with no handlers.
''' </summary>
Module carica_elliss_t
    Public Sub carica_10elliss()
        For LoopIndex = 1 To 10
            elliss_t(LoopIndex) = New PictureBox
            MainForm.Controls.Add(elliss_t(LoopIndex))
            elliss_t(LoopIndex).Visible = False
        Next
    End Sub
End Module
