''' <summary>
''' Creates twenty picture boxes in s1_t(1..20), each added to MainForm and hidden.
''' </summary>
Module carica_s1_t
    Public Sub carica_20s1()
        For LoopIndex = 1 To 20
            s1_t(LoopIndex) = New PictureBox
            MainForm.Controls.Add(s1_t(LoopIndex))
            s1_t(LoopIndex).Visible = False
        Next
    End Sub
End Module
