''' <summary>
''' Adds ten hidden PictureBoxes to MainForm in p1_t slots 1 to 10, with no handlers.
''' </summary>
Module carica_p1_t
    Public Sub carica_10picturebox1()
        For LoopIndex = 1 To 10
            p1_t(LoopIndex) = New PictureBox
            MainForm.Controls.Add(p1_t(LoopIndex))
            p1_t(LoopIndex).Visible = False
        Next
    End Sub
End Module
