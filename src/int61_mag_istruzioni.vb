Imports System.Drawing.Drawing2D

Module int61_mag_istruzioni


    ''' <summary>
    ''' contr must expose CreateGraphics, and the pie is lost on the next repaint.
    ''' </summary>
    Public Sub prep_sett_ellittico_vuoto(ByVal x, ByVal y, ByVal larg, ByVal alt, ByVal iniz_ang, ByVal ampiezza, ByVal colore, ByVal spess, ByVal contr)

        'pre disegnare archi, settori e archi ellittici

        Dim colpenna As Color = Nothing
        colpenna = colore

        Dim pen As New Pen(colpenna, spess)

        Dim p_x As Single = x
        Dim p_y As Single = y
        Dim larg_cerchio As Single = larg
        Dim alt_cerchio As Single = alt
        ' Both angles are in degrees, measured clockwise from the x axis.
        Dim a_init As Single = iniz_ang
        Dim a_sweep As Single = ampiezza
        Dim grafico

        '-------------------ART 4---------------------------
        grafico = contr.CreateGraphics
        'devo fare cosi.. se usassi la classe graphics.fromhdc(grafico) sotto, mi darebbe errore in colore.

        'qui sintassi drawpie (art 4)
        grafico.DrawPie(pen, p_x, p_y, larg_cerchio, alt_cerchio, a_init, a_sweep)
        pen.Dispose()
        grafico.Dispose()

    End Sub


    Public Sub aiuto_button()

        'cosi funziona..
        MainForm.Button1.Visible = True
        MainForm.Button1.Height = 100
        MainForm.Button1.Width = 700
        MainForm.Button1.Font = New System.Drawing.Font("arial", 16 * FontScale, FontStyle.Bold)
        MainForm.Button1.BringToFront()

    End Sub

    Public Sub disegna_poligono_pieno_STAMPO(ByVal punti, ByVal colore, ByVal contr)

        'definiamo grafico, in cui ci sara la definizione completa del metodo
        Dim grafico = contr.CreateGraphics

        'crea color per brush ART 3
        Dim colorpennello As Color
        colorpennello = colore

        'crea brush per par 1
        Dim sb As New SolidBrush(colorpennello)

        'qui sintassi e nome definitivo
        grafico.FillPolygon(sb, punti)
        sb.Dispose()
        grafico.Dispose()

    End Sub

    Public Sub crea_bmp_stampo()


        ' A control with zero width or height makes the Bitmap constructor throw.
        Dim mia_bmp As New Bitmap(MainForm.SourceControl.Width, MainForm.SourceControl.Height)

        MainForm.SourceControl.DrawToBitmap(mia_bmp, New Rectangle(0, 0, mia_bmp.Width, mia_bmp.Height))

        MainForm.SourceControl.Image = mia_bmp

        MainForm.SourceControl.BackgroundImage = mia_bmp
    End Sub

    Public Sub crea_bmp2_stampo()

        'creiamo il bitmap grande quanto la pictbox1
        Dim mia_bmp As New Bitmap(MainForm.SourceControl.Width, MainForm.SourceControl.Height)

        'siamo in grado di applicare la classe graphics al bitmap(prima risolviamo il riferimento a system.drawing)
        Dim g As Graphics = Graphics.FromImage(mia_bmp)

        'sfondo bianco
        g.Clear(Color.White)
        'ellisse rossa
        g.FillEllipse(Brushes.Red, 50, 30, 120, 80)

        'liberiamo risorse/ distruggiamo classe graphics
        g.Dispose()

        'ora carichiamo la bitmap
        MainForm.SourceControl.Image = mia_bmp

    End Sub

    Public Sub crea_poligono_pieno_bmp_stampo(ByVal cx, ByVal cy, ByVal color_b, ByVal color_a, ByVal spess, ByVal raggio, ByVal n_lati, ByVal orient)

        ' Each call overwrites the POL_REG_ values with its own arguments.
        POL_REG_CX = cx ' nel 1° punto
        POL_REG_CY = cy ' nel 1° punto
        POL_REG_COLOR_B = color_b
        POL_REG_COLOR_A = color_a
        POL_REG_SPESS = spess
        POL_REG_RAGGIO = raggio
        POL_REG_LATI = n_lati
        POL_REG_ORIENT = orient 'non richiesto

        'creare il modulo grafico abilitato ad operare sulla bitmap
        Dim g As Graphics = Graphics.FromImage(MIA_BITMAP)

        'settare antialiasing
        g.SmoothingMode = SmoothingMode.AntiAlias

        'regola matematica beta (rispetta asse x(poli pari) ed asse y(poli dispari) se orient vale 0)
        Dim PUNT As New PointF(cx, cy)
        Dim n_punt As Integer = n_lati
        ' An n_lati of 0 gives an empty array, and the loop then runs no times.
        Dim vet_punti(n_punt - 1) As PointF
        Dim col_pnn As Color
        For i = 0 To n_punt - 1
            ' orient is in degrees, and a positive value turns the polygon clockwise on screen.
            Dim ang_ori As Double = (orient * Math.PI) / 180
            ' Vertices are 2π/n apart and start at -π/2, so vertex 0 sits straight above the
            ' centre because screen y grows downward. Example: cx=100, cy=100, raggio=50, orient=0
            ' puts vertex 0 at (100, 50).
            Dim ang As Double = 2 * Math.PI * i / n_punt - (Math.PI / 2) + ang_ori
            Dim pt_x As Single = PUNT.X + (raggio * Math.Cos(ang))
            Dim pt_y As Single = PUNT.Y + (raggio * Math.Sin(ang))
            vet_punti(i) = New PointF(pt_x, pt_y)
        Next

        'riempimento
        Using pnn_rempl As SolidBrush = New SolidBrush(color_a)
            ' The fill comes first so the border is drawn over it; in the other order the fill
            ' would cover the inner half of the pen.
            g.FillPolygon(pnn_rempl, vet_punti)
        End Using

        'contorno

        col_pnn = Nothing
        col_pnn = color_b

        Using pn_pol As Pen = New Pen(col_pnn, spess)
            g.DrawPolygon(pn_pol, vet_punti)
        End Using

        g.Dispose()

        ' Drawing into the bitmap does not repaint the control, so it is refreshed here.
        MainForm.SourceControl.Refresh()

    End Sub

    ''' <summary>
    ''' Drawing made with CreateGraphics is not kept: the next repaint of the control erases it.
    ''' </summary>
    Public Sub crea_poligono_pieno_stampo(ByVal cx, ByVal cy, ByVal color_b, ByVal color_a, ByVal spess, ByVal raggio, ByVal n_lati, ByVal orient)

        POL_REG_CX = cx ' nel 1° punto
        POL_REG_CY = cy ' nel 1° punto
        POL_REG_COLOR_B = color_b
        POL_REG_COLOR_A = color_a
        POL_REG_SPESS = spess
        POL_REG_RAGGIO = raggio
        POL_REG_LATI = n_lati
        POL_REG_ORIENT = orient 'non richiesto

        'creare il modulo grafico direttamente sul controllo
        Dim g = MainForm.SourceControl.CreateGraphics()

        'settare antialiasing
        g.SmoothingMode = SmoothingMode.AntiAlias

        'regola matematica beta (rispetta asse x(poli pari) ed asse y(poli dispari) se orient vale 0)
        Dim PUNT As New PointF(cx, cy)
        Dim n_punt As Integer = n_lati
        Dim vet_punti(n_punt - 1) As PointF
        Dim col_pnn As Color
        For i = 0 To n_punt - 1
            Dim ang_ori As Double = (orient * Math.PI) / 180
            ' Same vertex rule as the bitmap version.
            Dim ang As Double = 2 * Math.PI * i / n_punt - (Math.PI / 2) + ang_ori
            Dim pt_x As Single = PUNT.X + (raggio * Math.Cos(ang))
            Dim pt_y As Single = PUNT.Y + (raggio * Math.Sin(ang))
            vet_punti(i) = New PointF(pt_x, pt_y)
        Next

        'riempimento
        Using pnn_rempl As SolidBrush = New SolidBrush(color_a)
            g.FillPolygon(pnn_rempl, vet_punti)
        End Using

        'contorno

        col_pnn = Nothing
        col_pnn = color_b

        Using pn_pol As Pen = New Pen(col_pnn, spess)
            g.DrawPolygon(pn_pol, vet_punti)
        End Using

        g.Dispose()

    End Sub


End Module
