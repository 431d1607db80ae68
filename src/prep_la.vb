Module prep_la
    Public Sub p_l(alt, larg, testo, posx, posy, backcol, font, align, bordo, forecol)
        etichette(lt, alt, larg, testo, posx, posy, font, align, bordo, backcol, forecol)
    End Sub
    Public Sub p_l1_11(alt, larg, testo, posx, posy, font, align, bordo, forecol, backcol)
        etichette(l1_t, alt, larg, testo, posx, posy, font, align, bordo, backcol, forecol)
    End Sub
    Public Sub p_l2(alt, larg, testo, posx, posy, font, align, bordo, backcol, forecol)
        etichette(SetTwoLabels, alt, larg, testo, posx, posy, font, align, bordo, backcol, forecol)
    End Sub
    Public Sub p_l2_7(alt, larg, posx, posy, testo, dim_car, backcol)
        etichette(SetTwoLabels, alt, larg, testo, posx, posy, {New Font("arial", dim_car * FontScale, FontStyle.Bold)}, {2}, {1}, backcol, {Color.Black})
    End Sub
    Public Sub p_l3(alt, larg, testo, posx, posy, font, align, bordo, backcol, forecol)
        etichette(l3_t, alt, larg, testo, posx, posy, font, align, bordo, backcol, forecol)
    End Sub
    Public Sub p_l_trasp(alt, larg, testo, posx, posy, font, align, bordo, backcol, forecol)
        etichette(lt, alt, larg, testo, posx, posy, font, align, bordo, backcol, forecol)
    End Sub
    Public Sub p_l_traspbis(posx, posy, testo, larg, alt, font, align, bordo, backcol, forecol)
        'come lt(1) sulla stessa schermata: disabilitata non prende il mouse, e il clic va alla tessera sotto
        l1_t(etichette(l1_t, alt, larg, testo, posx, posy, font, align, bordo, backcol, forecol)).Enabled = False
    End Sub
    ''' <summary>
    ''' The card of a mixed number: its whole part on the left; the fraction goes on it at x+55.
    ''' </summary>
    Public Sub p_misto_l2(x, y, alt, larg, testo, backcol, backcol2, dim_car, forecol)
        etichette(SetTwoLabels, {alt}, {larg}, {testo}, {x}, {y}, {New Font("arial", dim_car * FontScale, FontStyle.Bold)}, {ContentAlignment.MiddleLeft}, {1}, {backcol}, {forecol})
    End Sub

    ''' <summary>Places the labels in the lowest hidden slots; returns the last slot taken.</summary>
    Private Function etichette(vettore, alt, larg, testo, posx, posy, font, align, bordo, backcol, forecol)
        Dim k = 0
        For i = 0 To UBound(posx)
            k = libero(vettore, k)
            posiziona(vettore(k), el(posx, i), el(posy, i), el(larg, i), el(alt, i))
            vettore(k).Text = el(testo, i)
            vettore(k).Font = el(font, i)
            vettore(k).TextAlign = el(align, i)
            vettore(k).BorderStyle = el(bordo, i)
            vettore(k).BackColor = el(backcol, i)
            vettore(k).ForeColor = el(forecol, i)
        Next
        Return k
    End Function

    ''' <summary>
    ''' Element i of a parallel array; a one-element array applies to every item, and past the end
    ''' of a shorter one the first element does.
    ''' </summary>
    Friend Function el(dati, i)
        If UBound(dati) = 0 Or i > UBound(dati) Then Return dati(0)
        Return dati(i)
    End Function

    ''' <summary>
    ''' The lowest hidden slot after k: each call goes on over the slots already shown and reuses
    ''' the hidden ones.
    ''' </summary>
    Friend Function libero(vettore, k)
        k += 1
        Do While vettore(k).Visible
            k += 1
        Loop
        Return k
    End Function

    ''' <summary>
    ''' Places a control from 800x600 design units and shows it.
    ''' </summary>
    Friend Sub posiziona(c, x, y, larg, alt)
        c.Left = x * Scale
        c.Top = y * FontScale
        c.Width = larg * Scale
        c.Height = alt * FontScale
        c.Visible = True
        c.Enabled = True
        ' Under Mono a control that appears is drawn above all the others: once the event is over,
        ' moving each shown control one place and back puts it again where its z-order says.
        If Not riordino_atteso Then MainForm.BeginInvoke(New MethodInvoker(AddressOf riordina))
        riordino_atteso = True
    End Sub

    Private riordino_atteso As Boolean

    Private Sub riordina()
        riordino_atteso = False
        'Mono mette in ordine una finestra solo rispetto a quelle già apparse: prima le si lascia apparire
        Application.DoEvents()
        For posto = 1 To MainForm.Controls.Count - 1
            Dim c = MainForm.Controls(posto)
            If c.Visible Then
                MainForm.Controls.SetChildIndex(c, posto - 1)
                MainForm.Controls.SetChildIndex(c, posto)
            End If
        Next
    End Sub
End Module
