Partial Module prep_imm
    ''' <summary>
    ''' Every picture gets a transparent background, and the other arrays follow el, so a
    ''' one-element array applies to all items.
    ''' </summary>
    Public Sub p_im(alt, larg, posx, posy, immagine, modo, bordo)
        immagini(pt, alt, larg, posx, posy, immagine, modo, bordo, {Color.Transparent})
    End Sub

    ''' <summary>
    ''' Pictures of the image store (mag_imm_picturebox(slot)) at their own size times scala.
    ''' </summary>
    Public Sub p_im2(posx, posy, slot, scala, bordo)
        ' The sizes come from the store's picture box, not from its image, times that item's
        ' scale, and StretchImage makes the image fill them.
        Dim alt(UBound(posx)), larg(UBound(posx)), immagine(UBound(posx))
        For i = 0 To UBound(posx)
            Dim sorgente = mag_imm_picturebox(el(slot, i))
            alt(i) = sorgente.Height * el(scala, i)
            larg(i) = sorgente.Width * el(scala, i)
            immagine(i) = sorgente.Image
        Next
        immagini(pt, alt, larg, posx, posy, immagine, {PictureBoxSizeMode.StretchImage}, bordo, {Color.Transparent})
    End Sub
    Public Sub p_im3_6(posx, posy, slot, scala, bordo, visibile)
        p_im2(posx, posy, slot, scala, bordo)
    End Sub
    Public Sub p_p1_t_2(alt, larg, posx, posy, modo, bordo, backcol, slot)
        Dim immagine(UBound(slot))
        For i = 0 To UBound(slot)
            immagine(i) = mag_imm_picturebox(slot(i)).Image
        Next
        immagini(p1_t, alt, larg, posx, posy, immagine, modo, bordo, backcol)
    End Sub

    ''' <summary>
    ''' The three callers above share this routine: libero gives each item the next hidden slot
    ''' after the previous one, starting from slot 1, and posiziona shows and enables the slot
    ''' before its image and styles are set.
    ''' </summary>
    Private Sub immagini(vettore, alt, larg, posx, posy, immagine, modo, bordo, backcol)
        Dim k = 0
        For i = 0 To UBound(posx)
            ' With pt(1) shown and pt(2) and pt(3) hidden, two items take pt(2) and then pt(3).
            k = libero(vettore, k)
            posiziona(vettore(k), el(posx, i), el(posy, i), el(larg, i), el(alt, i))
            vettore(k).Image = el(immagine, i)
            vettore(k).SizeMode = el(modo, i)
            vettore(k).BorderStyle = el(bordo, i)
            vettore(k).BackColor = el(backcol, i)
        Next
    End Sub
End Module
