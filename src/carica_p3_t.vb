''' <summary>
''' Adds ten hidden PictureBoxes to MainForm in p3_t slots 1 to 10, with no handlers.
''' </summary>
Module carica_p3_t
    Public Sub carica_picturebox3()
        For LoopIndex = 1 To 10
            p3_t(LoopIndex) = New PictureBox
            MainForm.Controls.Add(p3_t(LoopIndex))
            p3_t(LoopIndex).Visible = False
        Next
    End Sub
End Module
