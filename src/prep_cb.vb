''' <summary>
''' p_c makes one control for each index of posx. It takes the next slot of ct that libero returns,
''' starting from k, and reads position, size, text, colour and font through el from the parallel
''' arguments. p_c_6 passes dark gray and a bold Arial font scaled by FontScale.
''' </summary>
Module prep_cb
    Public Sub p_c(alt, larg, testo, posx, posy, backcol, font)
        Dim k = 0
        For i = 0 To UBound(posx)
            k = libero(ct, k)
            posiziona(ct(k), el(posx, i), el(posy, i), el(larg, i), el(alt, i))
            ct(k).Text = el(testo, i)
            ct(k).BackColor = el(backcol, i)
            ct(k).Font = el(font, i)
        Next
    End Sub
    Public Sub p_c_6(alt, larg, posx, posy, dim_car, testo)
        p_c(alt, larg, testo, posx, posy, {Color.DarkGray}, {New Font("arial", dim_car * FontScale, FontStyle.Bold)})
    End Sub
End Module
