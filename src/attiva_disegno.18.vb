' Runs two keyboard-driven drawing exercises as stage machines keyed on sotto_es: stage 1 records
' the target and prepares the form, stage 2 handles each key event read back through memorizza,
' and stage 3 waits for "inizio" before calling Finish. In one exercise arrow keys resize a
' control taken from pt until Enter compares its size with the target in step units. In the other
' they change a rectangle's column and row counts until Enter compares their product with the
' target area. Module fields carry each target from stage 1 into the later calls.
Partial Module attiva_disegno

    ''' <summary>
    ''' Column count, row count and target area of the rectangle exercise, set in stage 1 and
    ''' changed by arrow keys.
    ''' </summary>
    Private _cursorColumn As Object
    Private _cursorRow As Object
    Private _rectangleArea As Object
    ''' <summary>
    ''' State of the resize exercise: heights are scaled by FontScale, while widths and the step are
    ''' scaled by Scale.
    ''' </summary>
    Private _selectedIndex As Object
    Private _scaledHeight As Object
    Private _scaledWidth As Object
    Private _scaleStep As Object
    Private _scrollValue As Object
    Private _controlArray As Object

    ''' <summary>
    ''' Resize exercise; quale picks the control in pt, alt and larg give its target size, and dx is
    ''' the unscaled size of one arrow-key step.
    ''' </summary>
    Sub att_ingr_im_ok(quale, alt, larg, dx, scroll)

        If sotto_es = 1 Then

            _selectedIndex = quale
            _scaledHeight = alt * FontScale
            _scaledWidth = larg * Scale
            _scaleStep = dx * Scale
            _scrollValue = scroll
            _controlArray = pt

            ' Shows and focuses t and the ok button, and disables inizio until the exercise moves
            ' on.
            MainForm.t.Top = 700 * Scale

            MainForm.t.Visible = True
            MainForm.t.Enabled = True
            MainForm.t.Focus()
            MainForm.ok.Visible = True
            MainForm.ok.Enabled = True
            MainForm.inizio.Text = ""
            MainForm.inizio.Enabled = False

            sotto_es = 2


        ElseIf sotto_es = 2 Then

            Dim chi, cosa, quale_mem, tasto, ok, larg_giusta, alt_giusta
            ' Each call passes True in a different position; the four results are used as event
            ' source, event kind, index and key.
            chi = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
            cosa = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
            quale_mem = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
            tasto = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)

            If chi = "t" Then

                If cosa = "keydown" Then
                    If tasto = Keys.Right Then
                        _controlArray(_selectedIndex).Width = _controlArray(_selectedIndex).Width + _scaleStep
                    End If

                    ' Left narrows the control only while its width is at least one step, so a
                    ' step cannot take the width below zero.
                    If _controlArray(_selectedIndex).Width >= _scaleStep Then
                        If tasto = Keys.Left Then _controlArray(_selectedIndex).Width = _controlArray(_selectedIndex).Width - _scaleStep
                    End If

                    ' Down moves the top edge down and shrinks the height by the same amount, and
                    ' Up does the reverse, so the bottom edge never moves.
                    If _controlArray(_selectedIndex).Height >= _scaleStep Then
                        If tasto = Keys.Down Then
                            _controlArray(_selectedIndex).SetBounds(_controlArray(_selectedIndex).Left, _controlArray(_selectedIndex).Top + _scaleStep, _controlArray(_selectedIndex).Width, _controlArray(_selectedIndex).Height - _scaleStep)
                        End If
                    End If

                    If tasto = Keys.Up Then
                        _controlArray(_selectedIndex).SetBounds(_controlArray(_selectedIndex).Left, _controlArray(_selectedIndex).Top - _scaleStep, _controlArray(_selectedIndex).Width, _controlArray(_selectedIndex).Height + _scaleStep)
                    End If

                    If tasto = Keys.Enter Then

                        ' Sizes are compared as rounded step counts, e.g. dx 10 and Scale 1.5 give
                        ' a step of 15, so a width of 88 (5.87 steps, rounded to 6) matches a
                        ' scaled target width of 90.
                        If CInt(_controlArray(_selectedIndex).Width / _scaleStep) - CInt(_scaledWidth / _scaleStep) = 0 Then larg_giusta = True
                        If CInt(_controlArray(_selectedIndex).Height / (_scaleStep * FontScale / Scale)) - CInt(_scaledHeight / (_scaleStep * FontScale / Scale)) = 0 Then alt_giusta = True
                        If larg_giusta = True And alt_giusta = True Then ok = True

                        If ok <> True Then errore()
                        If ok = True Then p_inizio(3, _scrollValue)

                    End If


                    ' The grid is redrawn after every keydown, including Enter.
                    p_reticolo2(RETICOLO_X, RETICOLO_Y, RETICOLO_LARG_C, RETICOLO_ALT_C, RETICOLO_RIG, RETICOLO_COL, RETICOLO_COLOR, RETICOLO_SPESS)

                End If

            End If

        ElseIf sotto_es = 3 Then
            Dim che_inizio
            che_inizio = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
            ' Stage 3 ends the exercise only when the stored action is "inizio".
            If che_inizio = "inizio" Then Finish()
        End If

    End Sub

    Sub att_ingr_im_ok_vecchia(quale, alt, larg, dx, scroll)

    End Sub

    ''' <summary>
    ''' Rectangle exercise; larg and alt are the starting column and row counts, and superficie is
    ''' the area the product must reach.
    ''' </summary>
    Sub att_ingr_rettangolo_ok(larg, alt, superficie)

        If sotto_es = 1 Then

            _cursorColumn = larg 'larghezza
            _cursorRow = alt
            _rectangleArea = superficie

            sotto_es = 2

            MainForm.SourceControl.Visible = True
            ' SourceControl is placed off-screen and given focus, so it takes key events without
            ' being seen.
            MainForm.SourceControl.Left = -100
            MainForm.SourceControl.Focus()


        ElseIf sotto_es = 2 Then

            Dim chi, cosa, quale, tasto
            chi = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
            cosa = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
            quale = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
            tasto = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)

            If chi = "p" Then

                If cosa = "keydown" Then

                    If tasto = Keys.Up Then _cursorRow = _cursorRow - 1
                    If tasto = Keys.Down Then _cursorRow = _cursorRow + 1

                    If tasto = Keys.Left Then _cursorColumn = _cursorColumn - 1
                    If tasto = Keys.Right Then _cursorColumn = _cursorColumn + 1

                    ' All 300 cells and the label are hidden before the rectangle is redrawn at
                    ' its new size.
                    For LoopIndex = 1 To 300
                        l3_t(LoopIndex).Visible = False
                    Next
                    SetTwoLabels(1).visible = False

                    ' A count that drops to 0 is pushed back to 1, so the rectangle keeps at least
                    ' one row and one column.
                    If _cursorColumn = 0 Then _cursorColumn = _cursorColumn + 1
                    If _cursorRow = 0 Then _cursorRow = _cursorRow + 1

                    ' The first cell's position, width and colour are read even though it is
                    ' hidden, so the new rectangle is drawn where the old one began.
                    prep_rettangolo_con_reticolo(l3_t(1).Left / Scale, l3_t(1).Top / FontScale, l3_t(1).Width / Scale, _cursorColumn, _cursorRow, l3_t(1).BackColor)

                    SetTwoLabels(1).SendToBack()

                End If


                If chi = "p" Then

                    If cosa = "keydown" Then

                        If tasto = Keys.Enter Then


                            ' With an area of 12, both 3 by 4 and 2 by 6 pass, because only the
                            ' product is checked.
                            If _cursorColumn * _cursorRow <> _rectangleArea Then errore()

                            If _cursorColumn * _cursorRow = _rectangleArea Then

                                esatto()

                                p_inizio(3, True)

                            End If

                        End If

                    End If


                End If

            End If

        ElseIf sotto_es = 3 Then
            Dim che_inizio
            che_inizio = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
            If che_inizio = "inizio" Then : Finish() : End If
        End If

    End Sub

    Sub att_punti_ret_ok1_vecchia(x, y, dx, color, spess, autoredr, scroll)

    End Sub

End Module
