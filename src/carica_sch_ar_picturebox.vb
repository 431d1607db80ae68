''' <summary>
''' Creates a single picture box in sch_ar, added to MainForm hidden.
''' </summary>
Module carica_sch_ar_picturebox
    Public Sub carica_sch_ar()
        sch_ar = New PictureBox
        MainForm.Controls.Add(sch_ar)
        sch_ar.Visible = False
    End Sub
End Module
