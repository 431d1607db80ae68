Partial Module prep_imm

    'insiemi disegnati da p_elliss, p_2elliss e p_sh (ellissi inscritte, in unità di progetto), letti dai controlli degli spostamenti
    Public n_insiemi As Integer
    Public insieme_x(3), insieme_y(3), insieme_larg(3), insieme_alt(3) As Double

    ''' <summary>
    ''' Pictures as p_im2 places them, in the first hidden pt, each with its image slot in Tag.
    ''' </summary>
    Public Sub p_im2_tag(posx, posy, immagini, scala, bordo)
        Dim k = 1
        For i = 0 To UBound(posx)
            While pt(k).Visible
                k += 1
            End While
            Dim slot = voce_im2(immagini, i)
            Dim img As Image = mag_imm_picturebox(slot).Image
            pt(k).Image = img
            pt(k).SizeMode = PictureBoxSizeMode.StretchImage
            pt(k).BorderStyle = voce_im2(bordo, i)
            pt(k).SetBounds(posx(i) * Scale, voce_im2(posy, i) * FontScale, img.Width * voce_im2(scala, i) * Scale, img.Height * voce_im2(scala, i) * FontScale)
            pt(k).Tag = slot
            pt(k).Enabled = True
            pt(k).Visible = True
        Next
    End Sub

    Private Function voce_im2(v, i)
        If UBound(v) = 0 Then Return v(0)
        Return v(i)
    End Function

    ''' <summary>
    ''' One set: an ellipse outline in LineLabels(1).
    ''' </summary>
    Public Sub p_elliss(x, y, alt, larg, colore, spess)
        n_insiemi = 1
        ellisse(1, x, y, alt, larg, colore, spess)
    End Sub

    ''' <summary>
    ''' Two sets: ellipse outlines in LineLabels(1) and LineLabels(2).
    ''' </summary>
    Public Sub p_2elliss(x1, x2, y1, y2, alt1, alt2, larg1, larg2, col1, col2, spess)
        n_insiemi = 2
        ellisse(1, x1, y1, alt1, larg1, col1, spess)
        ellisse(2, x2, y2, alt2, larg2, col2, spess)
    End Sub

    Private Sub ellisse(k, x, y, alt, larg, colore, spess)
        insieme_x(k) = x : insieme_y(k) = y : insieme_larg(k) = larg : insieme_alt(k) = alt
        Dim w = CInt(larg * Scale), h = CInt(alt * FontScale)
        Dim bmp As New Bitmap(w, h)
        Dim g = Graphics.FromImage(bmp)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.DrawEllipse(New Pen(CType(colore, Color), CSng(spess)), CSng(spess / 2), CSng(spess / 2), CSng(w - spess - 1), CSng(h - spess - 1))
        g.Dispose()
        With LineLabels(k)
            .Image = bmp
            .SizeMode = PictureBoxSizeMode.Normal
            .BackColor = Color.Transparent
            .SetBounds(x * Scale, y * FontScale, w, h)
            .Enabled = False
            .Visible = True
        End With
    End Sub

    ''' <summary>
    ''' Sets drawn as pictures in LineLabels(1..n); each set is the ellipse inscribed in its picture.
    ''' </summary>
    Public Sub p_sh(alt, larg, posx, posy, immagini, modo, bordo)
        n_insiemi = UBound(posx) + 1
        For i = 0 To UBound(posx)
            insieme_x(i + 1) = posx(i) : insieme_y(i + 1) = posy(i)
            insieme_larg(i + 1) = voce_im2(larg, i) : insieme_alt(i + 1) = voce_im2(alt, i)
            With LineLabels(i + 1)
                .Image = voce_im2(immagini, i)
                .SizeMode = voce_im2(modo, i)
                .BorderStyle = voce_im2(bordo, i)
                .SetBounds(posx(i) * Scale, posy(i) * FontScale, insieme_larg(i + 1) * Scale, insieme_alt(i + 1) * FontScale)
                .Enabled = True
                .Visible = True
            End With
        Next
    End Sub

    ''' <summary>
    ''' Names the two sets of the diagram picture shown in p1_t: "A" in its bottom left corner, "B"
    ''' in its bottom right one.
    ''' </summary>
    Public Sub p_nome_ins(Optional nomi = Nothing, Optional posx = Nothing, Optional posy = Nothing, Optional dim_font = Nothing, Optional colore = Nothing)
        Dim quadro As PictureBox = Nothing
        For LoopIndex = 1 To UBound(p1_t)
            If p1_t(LoopIndex) IsNot Nothing AndAlso p1_t(LoopIndex).Visible Then quadro = p1_t(LoopIndex) : Exit For
        Next
        If quadro Is Nothing Then Exit Sub
        If nomi Is Nothing Then nomi = {"A", "B"}
        If dim_font Is Nothing Then dim_font = 12
        If colore Is Nothing Then colore = Color.Cyan
        Dim x0 = quadro.Left / Scale, y0 = quadro.Top / FontScale, larg = quadro.Width / Scale, alt = quadro.Height / FontScale
        If posx Is Nothing Then posx = {x0 + 5, x0 + larg - 35}
        If posy Is Nothing Then posy = {y0 + alt - 30, y0 + alt - 30}
        Dim k = 1
        For i = 0 To UBound(nomi)
            While SetTwoLabels(k).Visible
                k += 1
            End While
            With SetTwoLabels(k)
                .AutoSize = False
                .Text = nomi(i)
                .Font = New Font("arial", dim_font * FontScale, FontStyle.Bold)
                .BackColor = colore
                .ForeColor = Color.Black
                .BorderStyle = BorderStyle.FixedSingle
                .TextAlign = ContentAlignment.MiddleCenter
                .SetBounds(posx(i) * Scale, posy(i) * FontScale, 30 * Scale, 25 * FontScale)
                .Visible = True
                .BringToFront()
            End With
        Next
    End Sub

    ''' <summary>
    ''' An abacus with n_aste rods (units on the right) showing numero: board lt(1), base lt(2),
    ''' rod names lt(3), top bar lt(4), the number in lt(8) (hidden for 0). Rod r (1 = leftmost) is
    ''' pt(n_aste*9+r) and its beads, from the bottom, pt((r-1)*9+1..9).
    ''' </summary>
    Public Sub p_abaco(larg, alt, x, y_base, n_aste, terzo, numero)
        Dim legno = Color.SaddleBrown, fondo = Color.Wheat
        Dim passo = larg / n_aste, alt_base = 25, alt_nomi = 25, alt_sbarra = 12
        Dim y_base_aste = y_base - alt_base - alt_nomi
        Dim y_cima = y_base - alt
        pezzo_abaco(lt(1), x, y_cima, larg, alt, fondo)
        pezzo_abaco(lt(2), x, y_base_aste, larg, alt_base, legno)
        pezzo_abaco(lt(3), x, y_base - alt_nomi, larg, alt_nomi, Color.White)
        pezzo_abaco(lt(4), x, y_cima, larg, alt_sbarra, legno)
        lt(1).SendToBack()
        Dim nomi = {"u", "da", "h", "k", "dak", "hk", "M"}
        Dim bmp As New Bitmap(CInt(larg * Scale), CInt(alt_nomi * FontScale))
        Dim g = Graphics.FromImage(bmp)
        Dim carattere As New Font("arial", 11 * FontScale, FontStyle.Bold)
        Dim centrato As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
        For r = 1 To n_aste
            g.DrawString(nomi(n_aste - r), carattere, Brushes.Black, New RectangleF((r - 1) * passo * Scale, 0, passo * Scale, alt_nomi * FontScale), centrato)
        Next
        g.Dispose()
        lt(3).Image = bmp
        Dim alt_asta = y_base_aste - y_cima - alt_sbarra
        Dim passo_p = Math.Min(28, (alt_asta - 8) / 9)
        For r = 1 To n_aste
            Dim asta = pt(n_aste * 9 + r)
            Dim w = CInt(passo * Scale), h = CInt(alt_asta * FontScale)
            Dim ba As New Bitmap(w, h)
            g = Graphics.FromImage(ba)
            g.FillRectangle(New SolidBrush(legno), w \ 2 - 2, 0, 4, h)
            g.Dispose()
            asta.Image = ba
            asta.SizeMode = PictureBoxSizeMode.Normal
            asta.BorderStyle = BorderStyle.None
            asta.BackColor = fondo
            asta.SetBounds((x + (r - 1) * passo) * Scale, (y_cima + alt_sbarra) * FontScale, w, h)
            asta.Enabled = True
            asta.Visible = True
            asta.BringToFront()
            Dim colore = Choose((n_aste - r) Mod 3 + 1, Color.RoyalBlue, Color.Red, Color.Green)
            For b = 1 To 9
                Dim pallina = pt((r - 1) * 9 + b)
                Dim pw = CInt(passo * 0.7 * Scale), ph = CInt((passo_p - 2) * FontScale)
                Dim bp As New Bitmap(pw, ph)
                g = Graphics.FromImage(bp)
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                g.FillEllipse(New SolidBrush(colore), 0, 0, pw - 1, ph - 1)
                g.Dispose()
                pallina.Image = bp
                pallina.SizeMode = PictureBoxSizeMode.Normal
                pallina.BorderStyle = BorderStyle.None
                pallina.BackColor = fondo
                pallina.SetBounds((x + (r - 1) * passo + passo * 0.15) * Scale, (y_base_aste - b * passo_p) * FontScale, pw, ph)
                pallina.Enabled = True
                pallina.BringToFront()
            Next
        Next
        abaco_rappr_num(pt, n_aste, terzo, numero)
        If numero <> 0 Then
            lt(8).AutoSize = False
            lt(8).Text = Format(numero, "##,##")
            lt(8).Font = New Font("arial", 16 * FontScale, FontStyle.Bold)
            lt(8).BackColor = Color.White
            lt(8).ForeColor = Color.Black
            lt(8).BorderStyle = BorderStyle.FixedSingle
            lt(8).TextAlign = ContentAlignment.MiddleCenter
            lt(8).SetBounds((x + larg / 2 - 90) * Scale, (y_cima + alt_sbarra + 2) * FontScale, 180 * Scale, 32 * FontScale)
            lt(8).Visible = True
            lt(8).BringToFront()
        Else
            lt(8).Visible = False
        End If
    End Sub

    Private Sub pezzo_abaco(l, x, y, larg, alt, colore)
        l.AutoSize = False
        l.Text = ""
        l.Image = Nothing
        l.BackColor = colore
        l.BorderStyle = BorderStyle.None
        l.SetBounds(x * Scale, y * FontScale, larg * Scale, alt * FontScale)
        l.Visible = True
    End Sub

    ''' <summary>
    ''' Shows numero on the abacus of p_abaco: on each rod as many beads as its digit.
    ''' </summary>
    Public Sub abaco_rappr_num(palline, n_aste, terzo, numero)
        Dim v As Double = CDbl(numero)
        For r = 1 To n_aste
            Dim cifra = Int(v / 10 ^ (n_aste - r)) Mod 10
            For b = 1 To 9
                palline((r - 1) * 9 + b).Visible = b <= cifra
            Next
        Next
    End Sub

    ''' <summary>
    ''' The cards of a game: faces in pt(1..n) with the given pictures, row by row, the last row at y
    ''' and the others above it, and over the same places their covers pt(n+1..2n), hidden.
    ''' </summary>
    Public Sub p_carte(x, y, scala, colonne, righe, passo_x, passo_y, immagini)
        Dim n = colonne * righe
        n_carte = n
        If Not carte_in_ascolto Then
            AddHandler MainForm.MouseDown, AddressOf clic_su_carta_coperta
            carte_in_ascolto = True
        End If
        For i = 0 To n - 1
            Dim img As Image = mag_imm_picturebox(immagini(i)).Image
            Dim px = (x + (i Mod colonne) * passo_x) * Scale, py = (y - (righe - 1 - i \ colonne) * passo_y) * FontScale
            Dim w = img.Width * scala * Scale, h = img.Height * scala * FontScale
            With pt(i + 1)
                .Image = img
                .SizeMode = PictureBoxSizeMode.StretchImage
                .BorderStyle = BorderStyle.FixedSingle
                .SetBounds(px, py, w, h)
                .Enabled = True
                .Visible = True
            End With
            With pt(n + i + 1)
                .Image = Nothing
                .BackColor = Color.SteelBlue
                .BorderStyle = BorderStyle.FixedSingle
                .SetBounds(px, py, w, h)
                .Visible = False
            End With
        Next
    End Sub

    Private n_carte As Integer, carte_in_ascolto As Boolean

    ''' <summary>
    ''' A press on a disabled cover reaches the form under Mono, while Windows gives it to the card
    ''' beneath, as the lesson expects: it is handed on to that card as an "im" press.
    ''' </summary>
    Private Sub clic_su_carta_coperta(sender As Object, e As MouseEventArgs)
        Dim punto = MainForm.PointToClient(Control.MousePosition)
        Dim coperta = False
        For k = n_carte + 1 To 2 * n_carte
            If pt(k).Visible And Not pt(k).Enabled And pt(k).Bounds.Contains(punto) Then coperta = True
        Next
        If Not coperta Then Exit Sub
        For k = 1 To n_carte
            If pt(k).Visible And pt(k).Enabled And pt(k).Bounds.Contains(punto) Then
                Dim bottone = If(e.Button = MouseButtons.Left, 1, If(e.Button = MouseButtons.Right, 2, 0))
                memorizza(True, bottone, "im", k, punto.X - pt(k).Left, punto.Y - pt(k).Top, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mousedown", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                entrata.ritorno()
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shuffles the places of the pictures pt(elenco(i)) among themselves.
    ''' </summary>
    Public Sub mescola_carte(elenco)
        Dim n = UBound(elenco)
        Dim px(n), py(n)
        For i = 0 To n
            px(i) = pt(elenco(i)).Left : py(i) = pt(elenco(i)).Top
        Next
        Randomize()
        For i = n To 1 Step -1
            Dim j = Int(Rnd() * (i + 1))
            Dim t = px(i) : px(i) = px(j) : px(j) = t
            t = py(i) : py(i) = py(j) : py(j) = t
        Next
        For i = 0 To n
            pt(elenco(i)).Left = px(i) : pt(elenco(i)).Top = py(i)
        Next
    End Sub

    ''' <summary>
    ''' An array of righe x colonne pictures, growing up from y_base, with the grid of its cells and
    ''' the numbers of its rows and columns, drawn in the first hidden pt.
    ''' </summary>
    Public Sub p_schier(x, y_base, passo_x, passo_y, max_col, max_rig, righe, colonne, quadro, scala, colore, pennello, slot, dim_font, spess)
        Dim margine = dim_font * 2
        Dim w = CInt((colonne * passo_x + margine + spess) * Scale), h = CInt((righe * passo_y + margine + spess) * FontScale)
        Dim bmp As New Bitmap(w, h)
        Dim g = Graphics.FromImage(bmp)
        Dim img As Image = quadro.Image
        Dim carattere As New Font("arial", dim_font * FontScale, FontStyle.Bold)
        Dim penna As New Pen(CType(colore, Color), spess)
        For r = 0 To righe - 1
            For c = 0 To colonne - 1
                Dim cx = (margine + c * passo_x) * Scale, cy = (margine + r * passo_y) * FontScale
                Dim iw = img.Width * scala * Scale, ih = img.Height * scala * FontScale
                g.DrawImage(img, CSng(cx + (passo_x * Scale - iw) / 2), CSng(cy + (passo_y * FontScale - ih) / 2), CSng(iw), CSng(ih))
                g.DrawRectangle(penna, CSng(cx), CSng(cy), CSng(passo_x * Scale), CSng(passo_y * FontScale))
            Next
            g.DrawString(CStr(r + 1), carattere, CType(pennello, Brush), 0, CSng((margine + r * passo_y + passo_y / 2 - dim_font) * FontScale))
        Next
        For c = 0 To colonne - 1
            g.DrawString(CStr(c + 1), carattere, CType(pennello, Brush), CSng((margine + c * passo_x + passo_x / 2 - dim_font / 2) * Scale), 0)
        Next
        g.Dispose()
        Dim k = 1
        While pt(k).Visible
            k += 1
        End While
        pt(k).Image = bmp
        pt(k).SizeMode = PictureBoxSizeMode.Normal
        pt(k).BorderStyle = BorderStyle.None
        pt(k).SetBounds((x - margine) * Scale, (y_base - righe * passo_y - margine) * FontScale, w, h)
        pt(k).Visible = True
    End Sub

    ''' <summary>
    ''' True when x equals, as a number, one of the elements of y.
    ''' </summary>
    Public Function val_x_incl_y(x, y) As Object
        For Each v In y
            If Val(v) = Val(x) Then Return True
        Next
        Return False
    End Function
End Module
