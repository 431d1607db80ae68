''' <summary>
''' Adds ten hidden Panels to MainForm in pat slots 1 to 10.
''' </summary>
Module carica_pat
    Public Sub carica_10panel()
        For LoopIndex = 1 To 10
            pat(LoopIndex) = New Panel
            MainForm.Controls.Add(pat(LoopIndex))
            pat(LoopIndex).Visible = False
        Next
    End Sub
End Module
