Partial Module ScreenPreparer
    ''' <summary>
    ''' The timed drill's screen: the prompts in lt(1..n), each card larg wide, with the empty
    ''' answer box TableData(i) beside it, and lt(n+1) for the time left, read by att_calc_vel.
    ''' </summary>
    Public Sub p_calc_vel(operazioni, larg)
        ' n is the number of prompts; with ten prompts the cards are lt(1) to lt(10), the boxes
        ' are TableData(1) to TableData(10) and the timer label is lt(11).
        Dim n = UBound(operazioni) + 1
        For i = 1 To n
            With TableData(i)
                .Text = ""
                .Font = New Font("arial", 16 * FontScale, FontStyle.Bold)
                .BackColor = Color.Yellow
                .ForeColor = Color.Black
                ' The card spans 40 to 40 + larg and the box starts ten units after it: with larg
                ' 130 the card ends at 170 and the box starts at 180, both times Scale.
                .Left = (50 + larg) * Scale
                ' Rows are 45 units apart starting from 100, so the tenth row sits at 505 times
                ' FontScale.
                .Top = (100 + (i - 1) * 45) * FontScale
                .Width = 100 * Scale
                .Height = 36 * FontScale
                .Visible = True
                .BringToFront()
            End With
            With lt(i)
                .Text = operazioni(i - 1)
                .Font = New Font("arial", 16 * FontScale, FontStyle.Bold)
                .TextAlign = ContentAlignment.MiddleRight
                .BackColor = Color.LightCyan
                .ForeColor = Color.Black
                .BorderStyle = BorderStyle.FixedSingle
                .Left = 40 * Scale
                .Top = (100 + (i - 1) * 45) * FontScale
                .Width = larg * Scale
                ' The card takes the box's height so that each pair lines up.
                .Height = TableData(i).Height
                .Visible = True
            End With
        Next
        With lt(n + 1)
            .Text = ""
            .Font = New Font("arial", 18 * FontScale, FontStyle.Bold)
            .TextAlign = ContentAlignment.MiddleCenter
            .BackColor = Color.LightYellow
            .ForeColor = Color.Red
            .BorderStyle = BorderStyle.FixedSingle
            .Left = 340 * Scale
            .Top = 100 * FontScale
            .Width = 200 * Scale
            .Height = 40 * FontScale
            .Visible = True
        End With
    End Sub
End Module
