''' <summary>
''' Fills st(1..20) with new picture boxes, added to MainForm but hidden.
''' </summary>
Module carica_st
    Public Sub carica_20s()
        For LoopIndex = 1 To 20
            st(LoopIndex) = New PictureBox
            MainForm.Controls.Add(st(LoopIndex))
            st(LoopIndex).Visible = False
        Next
    End Sub
End Module
