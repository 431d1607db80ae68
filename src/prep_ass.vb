Module prep_ass
    ''' <summary>
    ''' Two columns of cards to link: the left texts in SetTwoLabels(1..n), the right ones in
    ''' SetTwoLabels(n+1..2n), row by row. Colours repeat when fewer than the cards are given.
    ''' </summary>
    Public Sub p_ass_vert_l2_12(x_sx, y, larg_sx, larg_dx, alt, x_dx, passo_y, dim_font, testi_sx, testi_dx, col_sx, col_dx)
        Dim n = UBound(testi_sx) + 1
        Dim carattere As New Font("arial", dim_font * FontScale, FontStyle.Bold)
        For i = 0 To n - 1
            cartellino_ass(SetTwoLabels(i + 1), testi_sx(i), x_sx, y + i * passo_y, larg_sx, alt, col_sx(i Mod (UBound(col_sx) + 1)), carattere)
            cartellino_ass(SetTwoLabels(n + i + 1), testi_dx(i), x_dx, y + i * passo_y, larg_dx, alt, col_dx(i Mod (UBound(col_dx) + 1)), carattere)
        Next
    End Sub

    Private Sub cartellino_ass(l, testo, x, y, larg, alt, colore, carattere)
        l.AutoSize = False
        l.Text = testo
        l.Font = carattere
        l.BackColor = colore
        l.ForeColor = Color.Black
        l.BorderStyle = BorderStyle.FixedSingle
        l.TextAlign = ContentAlignment.MiddleCenter
        l.SetBounds(x * Scale, y * FontScale, larg * Scale, alt * FontScale)
        l.Enabled = True
        l.Visible = True
    End Sub
End Module
