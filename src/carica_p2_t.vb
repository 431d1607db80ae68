''' <summary>
''' Adds ten hidden PictureBoxes to MainForm in p2_t slots 1 to 10, with no handlers.
''' </summary>
Module carica_p2_t
    Public Sub carica_10picturebox2()
        For LoopIndex = 1 To 10
            p2_t(LoopIndex) = New PictureBox
            MainForm.Controls.Add(p2_t(LoopIndex))
            p2_t(LoopIndex).Visible = False
        Next
    End Sub
End Module
