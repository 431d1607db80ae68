Module prep_operaz

    'griglia dell'ultima operazione: numero delle colonne e indici delle sue linee in LineLabels, nell'ordine dato
    Public colonne_operaz
    Public linee_operaz As New List(Of Integer)

    ''' <summary>
    ''' Squared paper of colonne x righe cells in op_t(1..colonne*righe), always from op_t(1), row by
    ''' row: cell (col, rig) is op_t((rig - 1) * colonne + col). The lines lie on the top edge of row
    ''' linea_rig from column linea_col for linea_lung cells; they are prepared hidden, and the
    ''' checker of the operation shows them.
    ''' </summary>
    Public Sub p_operaz(x, y, larg_cella, alt_cella, colonne, righe, caratteri, col, rig, linea_col, linea_rig, linea_lung, dim_font, tipo, Optional min_d = 0)
        colonne_operaz = colonne
        For LoopIndex = 1 To UBound(op_t)
            op_t(LoopIndex).Visible = False
            op_t(LoopIndex).Text = ""
        Next
        Dim sx, dx, su, giu
        For LoopIndex = 1 To colonne * righe
            sx = Int((x + ((LoopIndex - 1) Mod colonne) * larg_cella) * Scale)
            dx = Int((x + ((LoopIndex - 1) Mod colonne + 1) * larg_cella) * Scale)
            su = Int((y + ((LoopIndex - 1) \ colonne) * alt_cella) * FontScale)
            giu = Int((y + ((LoopIndex - 1) \ colonne + 1) * alt_cella) * FontScale)
            With op_t(LoopIndex)
                ' One pixel more than the step, so the borders of neighbouring cells overlap.
                .SetBounds(sx, su, dx - sx + 1, giu - su + 1)
                .BorderStyle = BorderStyle.FixedSingle
                .BackColor = Color.White
                .ForeColor = Color.Black
                .Font = New Font("arial", dim_font * FontScale, FontStyle.Bold)
                .TextAlign = ContentAlignment.MiddleCenter
                .Visible = True
                .BringToFront()
            End With
        Next
        For LoopIndex = 0 To UBound(caratteri)
            op_t((rig(LoopIndex) - 1) * colonne + col(LoopIndex)).Text = caratteri(LoopIndex)
        Next

        For Each n In linee_operaz
            If CStr(LineLabels(n).Tag) = "operaz" Then
                LineLabels(n).Visible = False
                LineLabels(n).Tag = ""
            End If
        Next
        linee_operaz.Clear()
        For LoopIndex = 0 To UBound(linea_col)
            Dim n = 1
            Do While LineLabels(n).Visible Or CStr(LineLabels(n).Tag) <> ""
                n += 1
            Loop
            sx = Int((x + (linea_col(LoopIndex) - 1) * larg_cella) * Scale)
            dx = Int((x + (linea_col(LoopIndex) - 1 + linea_lung(LoopIndex)) * larg_cella) * Scale)
            su = Int((y + (linea_rig(LoopIndex) - 1) * alt_cella) * FontScale)
            With LineLabels(n)
                .SetBounds(sx, su - 1, dx - sx + 1, 3)
                .BackColor = Color.Black
                .Tag = "operaz"
            End With
            linee_operaz.Add(n)
        Next
    End Sub
End Module
