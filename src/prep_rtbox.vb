Module prep_rtbox
    ''' <summary>
    ''' The text of spieg.rtf between tag_inizio and tag_fine, in MainForm.rtb.
    ''' </summary>
    Public Sub p_rtb(alt, larg, Optional x = 0, Optional y = 90, Optional backcol = Nothing, Optional tag_inizio = "", Optional tag_fine = "")
        Dim inizio, fine As Object
        MainForm.rtbm.LoadFile("spieg.rtf")
        inizio = MainForm.rtbm.Find(tag_inizio) + Len(tag_inizio)
        fine = MainForm.rtbm.Find(tag_fine)
        MainForm.rtbm.SelectionStart = inizio
        MainForm.rtbm.SelectionLength = fine - inizio
        ' Mono writes the euro sign of SelectedRtf as \'20AC, which reads back as " AC".
        MainForm.rtb.Rtf = Replace(MainForm.rtbm.SelectedRtf, "\'20AC", "\'80")
        MainForm.rtb.SelectionLength = 0
        MainForm.rtb.BackColor = backcol
        posiziona(MainForm.rtb, x, y, larg, alt)
    End Sub
    Public Sub p_rtb2(alt, larg, x, y, backcol, tag_inizio, tag_fine)
        p_rtb(alt, larg, x, y, backcol, tag_inizio, tag_fine)
    End Sub
End Module
