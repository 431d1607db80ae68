''' <summary>
''' Builds forty PictureBox controls on MainForm and keeps each one in the shared LineLabels array
''' at indexes 1 through 40. carica_10lin creates and attaches them one pair at a time, then hides
''' them all in a final pass. Code that reads LineLabels must therefore run after this and make the
''' boxes visible itself.
''' </summary>
Module carica_lin_t
    ''' <summary>
    ''' LineLabels must already have an upper bound of at least 40, or the first out-of-range
    ''' assignment throws. A second call adds forty more boxes, and the earlier ones stay in
    ''' MainForm.Controls but can no longer be reached through LineLabels.
    ''' </summary>
    Public Sub carica_10lin()
        ' Index 0 is never filled, so a loop over LineLabels that starts at 0 finds Nothing there.
        LineLabels(1) = New PictureBox
        ' Adding the box to Controls makes MainForm its parent, so the form shows and disposes it;
        ' position and size keep their defaults.
        MainForm.Controls.Add(LineLabels(1))
        LineLabels(2) = New PictureBox
        MainForm.Controls.Add(LineLabels(2))
        LineLabels(3) = New PictureBox
        MainForm.Controls.Add(LineLabels(3))
        LineLabels(4) = New PictureBox
        MainForm.Controls.Add(LineLabels(4))
        LineLabels(5) = New PictureBox
        MainForm.Controls.Add(LineLabels(5))
        LineLabels(6) = New PictureBox
        MainForm.Controls.Add(LineLabels(6))
        LineLabels(7) = New PictureBox
        MainForm.Controls.Add(LineLabels(7))
        LineLabels(8) = New PictureBox
        MainForm.Controls.Add(LineLabels(8))
        LineLabels(9) = New PictureBox
        MainForm.Controls.Add(LineLabels(9))
        LineLabels(10) = New PictureBox
        MainForm.Controls.Add(LineLabels(10))
        LineLabels(11) = New PictureBox
        MainForm.Controls.Add(LineLabels(11))
        LineLabels(12) = New PictureBox
        MainForm.Controls.Add(LineLabels(12))
        LineLabels(13) = New PictureBox
        MainForm.Controls.Add(LineLabels(13))
        LineLabels(14) = New PictureBox
        MainForm.Controls.Add(LineLabels(14))
        LineLabels(15) = New PictureBox
        MainForm.Controls.Add(LineLabels(15))
        LineLabels(16) = New PictureBox
        MainForm.Controls.Add(LineLabels(16))
        LineLabels(17) = New PictureBox
        MainForm.Controls.Add(LineLabels(17))
        LineLabels(18) = New PictureBox
        MainForm.Controls.Add(LineLabels(18))
        LineLabels(19) = New PictureBox
        MainForm.Controls.Add(LineLabels(19))
        LineLabels(20) = New PictureBox
        MainForm.Controls.Add(LineLabels(20))
        LineLabels(21) = New PictureBox
        MainForm.Controls.Add(LineLabels(21))
        LineLabels(22) = New PictureBox
        MainForm.Controls.Add(LineLabels(22))
        LineLabels(23) = New PictureBox
        MainForm.Controls.Add(LineLabels(23))
        LineLabels(24) = New PictureBox
        MainForm.Controls.Add(LineLabels(24))
        LineLabels(25) = New PictureBox
        MainForm.Controls.Add(LineLabels(25))
        LineLabels(26) = New PictureBox
        MainForm.Controls.Add(LineLabels(26))
        LineLabels(27) = New PictureBox
        MainForm.Controls.Add(LineLabels(27))
        LineLabels(28) = New PictureBox
        MainForm.Controls.Add(LineLabels(28))
        LineLabels(29) = New PictureBox
        MainForm.Controls.Add(LineLabels(29))
        LineLabels(30) = New PictureBox
        MainForm.Controls.Add(LineLabels(30))
        LineLabels(31) = New PictureBox
        MainForm.Controls.Add(LineLabels(31))
        LineLabels(32) = New PictureBox
        MainForm.Controls.Add(LineLabels(32))
        LineLabels(33) = New PictureBox
        MainForm.Controls.Add(LineLabels(33))
        LineLabels(34) = New PictureBox
        MainForm.Controls.Add(LineLabels(34))
        LineLabels(35) = New PictureBox
        MainForm.Controls.Add(LineLabels(35))
        LineLabels(36) = New PictureBox
        MainForm.Controls.Add(LineLabels(36))
        LineLabels(37) = New PictureBox
        MainForm.Controls.Add(LineLabels(37))
        LineLabels(38) = New PictureBox
        MainForm.Controls.Add(LineLabels(38))
        LineLabels(39) = New PictureBox
        MainForm.Controls.Add(LineLabels(39))
        LineLabels(40) = New PictureBox
        MainForm.Controls.Add(LineLabels(40))


        ' LoopIndex is not declared here, so the loop writes a variable that other code shares,
        ' and that variable holds 41 when the loop ends.
        For LoopIndex = 1 To 40
            ' The lowercase visible binds to the Visible property because Visual Basic ignores
            ' case.
            LineLabels(LoopIndex).visible = False
        Next
    End Sub
End Module
