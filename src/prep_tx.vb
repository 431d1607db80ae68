''' <summary>
''' Places pooled text boxes on the form. Each p_ routine picks one of the shared TextBox arrays and
''' hands caselle its arrays of sizes, positions, texts, colours and fonts; caselle fills one box
''' per entry of posx. p_t2_7 and p_t_7 fix the text to black bold Arial scaled by FontScale. The
''' fraction routines add a bar from LineLabels, and p_fraz_t7_2 adds a backing card from
''' SetTwoLabels.
''' </summary>
Module prep_tx
    Public Sub p_t(alt, larg, testo, posx, posy, backcol, forecol, font)
        caselle(TableData, alt, larg, testo, posx, posy, backcol, forecol, font)
    End Sub
    Public Sub p_t1_10(alt, larg, testo, posx, posy, backcol, forecol, font)
        caselle(t1_t, alt, larg, testo, posx, posy, backcol, forecol, font)
    End Sub
    Public Sub p_t2_7(larg, alt, posx, posy, backcol, testo, dim_car)
        caselle(t2_t, alt, larg, testo, posx, posy, backcol, {Color.Black}, {New Font("arial", dim_car * FontScale, FontStyle.Bold)})
    End Sub
    Public Sub p_t4(alt, larg, testo, posx, posy, backcol, forecol, font)
        caselle(t4_t, alt, larg, testo, posx, posy, backcol, forecol, font)
    End Sub
    Public Sub p_t6(alt, larg, testo, posx, posy, backcol, forecol, font)
        caselle(t6_t, alt, larg, testo, posx, posy, backcol, forecol, font)
    End Sub
    Public Sub p_t7(alt, larg, testo, posx, posy, backcol, forecol, font)
        caselle(t7_t, alt, larg, testo, posx, posy, backcol, forecol, font)
    End Sub
    Public Sub p_t8(alt, larg, testo, posx, posy, backcol, forecol, font)
        caselle(t8_t, alt, larg, testo, posx, posy, backcol, forecol, font)
    End Sub
    Public Sub p_t_7(alt, larg, posx, posy, testo, dim_car, backcol)
        caselle(TableData, alt, larg, testo, posx, posy, backcol, {Color.Black}, {New Font("arial", dim_car * FontScale, FontStyle.Bold)})
    End Sub

    ''' <summary>
    ''' A fraction: numerator box, bar (LineLabels) and denominator box, one under the other.
    ''' </summary>
    Public Sub p_fraz_t7(x, y, larg, alt, numeratore, denominatore, backcol, font, forecol)
        ' n1 and n2 come from the same libero calls that caselle's loop makes, first from 0 and
        ' then from the previous result, so they name the two boxes caselle is about to fill.
        Dim n1 = libero(t7_t, 0), n2 = libero(t7_t, n1)
        caselle(t7_t, {alt}, {larg}, {numeratore, denominatore}, {x, x}, {y, y + alt + 4}, {backcol}, {forecol}, {font})
        Dim k = libero(LineLabels, 0)
        ' With y 100 and alt 30, the numerator spans 100 to 130, the bar 131 to 133, and the
        ' denominator starts at 134.
        posiziona(LineLabels(k), x, y + alt + 1, larg, 2)
        LineLabels(k).BackColor = forecol
        'la frazione sta sopra i cartellini su cui è scritta
        t7_t(n1).BringToFront() : t7_t(n2).BringToFront() : LineLabels(k).BringToFront()
    End Sub

    ''' <summary>
    ''' As p_fraz_t7, on a card of the boxes' colour (SetTwoLabels) sent behind them.
    ''' </summary>
    Public Sub p_fraz_t7_2(x, y, larg, alt, numeratore, denominatore, backcol, font, forecol)
        Dim k = libero(SetTwoLabels, 0)
        ' With y 100 and alt 30, the card runs from 98 to 164, which is the denominator's lower
        ' edge.
        posiziona(SetTwoLabels(k), x - 2, y - 2, larg + 4, 2 * alt + 6)
        SetTwoLabels(k).SendToBack()
        SetTwoLabels(k).Text = ""
        SetTwoLabels(k).BorderStyle = BorderStyle.None
        SetTwoLabels(k).BackColor = backcol
        p_fraz_t7(x, y, larg, alt, numeratore, denominatore, backcol, font, forecol)
    End Sub

    ''' <summary>
    ''' The loop runs once per entry of posx, so posx alone sets how many boxes are filled;
    ''' p_fraz_t7 passes two positions but single-entry arrays for the rest.
    ''' </summary>
    Private Sub caselle(vettore, alt, larg, testo, posx, posy, backcol, forecol, font)
        Dim k = 0
        For i = 0 To UBound(posx)
            k = libero(vettore, k)
            vettore(k).Multiline = True
            posiziona(vettore(k), el(posx, i), el(posy, i), el(larg, i), el(alt, i))
            vettore(k).Text = el(testo, i)
            vettore(k).BackColor = el(backcol, i)
            vettore(k).ForeColor = el(forecol, i)
            vettore(k).Font = el(font, i)
        Next
    End Sub
End Module
