' Runs click-on-the-angle exercises as stage machines driven by the shared sotto_es value. Stage 1
' copies the caller's sector data into Static locals, then clears and disables MainForm.inizio.
' Stage 2 reads the pointer state through memorizza and hit-tests each left click against the
' stored sectors. It calls errore or esatto, redraws a hit sector with DrawAngleSector, and calls
' p_inizio(3, scroll) once the required sectors are found. Stage 3 waits for memorizza to report
' "inizio" and then calls fine.
Partial Module attiva_disegno
    ''' <summary>
    ''' Takes parallel arrays with one entry per sector, indexed from 0 to UBound(x), where each
    ''' sector is given by a start angle and an end angle.
    ''' </summary>
    Public Sub att_risposte_ang_vecchia(ByVal x As Object, ByVal y As Object, ByVal raggio As Object, ByVal lung_ang As Object, ByVal iniz As Object, ByVal fin As Object, ByVal color_a As Object, ByVal color_b As Object, ByVal spess As Object, ByVal scroll As Object)
        ' Static locals survive between calls, so the data stored in stage 1 is still there when
        ' later clicks arrive in stage 2.
        Static AnglePanel As Object
        Static PointXs As Object
        Static PointYs As Object
        Static Radii As Object
        Static AngleLengths As Object
        Static StartAngles As Object
        Static EndAngles As Object
        Static ColorsA As Object
        Static ValidCount As Object
        Static Thicknesses As Object
        Static ColorsB As Object
        Static NoIndex As Object
        Static StateArray As Object
        Static HitIndex As Object
        Static ScrollValues As Object

        Select Case sotto_es
            Case 1
                AnglePanel = MainForm.SourceControl
                PointXs = x
                PointYs = y
                Radii = raggio
                AngleLengths = lung_ang
                StartAngles = iniz
                EndAngles = fin
                ColorsA = color_a
                ColorsB = color_b
                Thicknesses = spess
                ScrollValues = scroll
                ' ValidCount counts distinct sectors found, and HitIndex keeps the most recent
                ' hit, starting at the -1 sentinel.
                ValidCount = 0
                NoIndex = -1
                HitIndex = NoIndex
                ' StateArray matches PointXs in size, and each slot holds -1 until its sector is
                ' first hit, then 2.
                StateArray = New Object(UBound(PointXs)) {}
                For LoopIndex = 0 To UBound(StateArray)
                    StateArray(LoopIndex) = -1
                Next
                ' MainForm.inizio stays blank and disabled while answers are being collected.
                MainForm.inizio.Text = ""
                MainForm.inizio.Enabled = False
                sotto_es = 2
            Case 2
                ' Different optional-argument positions of memorizza return the press flag, the
                ' event name and the pointer X and Y.
                Dim premuto = memorizza(, , , , , , , , , , , True)
                Dim op = memorizza(, , , , , , , , , , , , , True)
                Dim mx = memorizza(, , , , , , , , , True)
                Dim my = memorizza(, , , , , , , , , , True)

                If premuto = "p" Then
                    If op = "mousedown" Then
                        Dim puls = New Object(UBound(StateArray)) {}
                        For LoopIndex = 0 To UBound(puls)
                            ' Only positions and lengths are multiplied by Scale before testing,
                            ' while the angles are passed unchanged.
                            puls(LoopIndex) = val_p_int_ang2(PointXs(LoopIndex) * Scale, PointYs(LoopIndex) * Scale, StartAngles(LoopIndex), EndAngles(LoopIndex), mx, my, AngleLengths(LoopIndex) * Scale)
                        Next
                        Dim trov As Object
                        ' Every sector is tested and the last matching index wins, so if sectors 0
                        ' and 2 both contain the click, HitIndex becomes 2.
                        For LoopIndex = 0 To UBound(puls)
                            If puls(LoopIndex) = True Then
                                trov = True
                                HitIndex = LoopIndex
                            End If
                        Next

                        ' A click that hits no sector counts as a wrong answer and changes no
                        ' state.
                        If trov <> True Then
                            errore()
                        End If
                        If trov = True Then
                            esatto()
                            ' The hit sector is redrawn from its unscaled stored values.
                            DrawAngleSector(PointXs(HitIndex), PointYs(HitIndex), Radii(HitIndex), AngleLengths(HitIndex), Thicknesses(HitIndex), ColorsA(HitIndex), ColorsB(HitIndex), StartAngles(HitIndex), EndAngles(HitIndex))
                        End If
                        If trov = True Then
                            ' Repeat clicks on a sector already found do not raise the count,
                            ' because only a -1 slot is counted and then set to 2.
                            If StateArray(HitIndex) = -1 Then
                                ValidCount = ValidCount + 1
                                StateArray(HitIndex) = 2
                            End If

                        End If

                        ' For example, with three sectors (UBound 2), p_inizio runs after indices
                        ' 0, 1 and 2 have each been hit once.
                        If ValidCount = UBound(PointXs) + 1 Then
                            p_inizio(3, ScrollValues)
                        End If
                    End If
                End If

            Case 3
                Dim tasto = memorizza(, , , , , , , , , , , True)
                ' Stage 3 ignores everything except the "inizio" value and then calls fine.
                If tasto = "inizio" Then
                    Call fine()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Works like att_risposte_ang_vecchia, but each sector is given by a start angle plus an
    ''' amplitude, positions are multiplied by FontScale, and hits are tested with
    ''' val_p_int_ang2_nuova.
    ''' </summary>
    Public Sub att_risposte_ang(ByVal centrox As Object, ByVal centroy As Object, ByVal raggio As Object, ByVal lung_ang As Object, ByVal iniz As Object, ByVal amp As Object, ByVal color_a As Object, ByVal color_b As Object, ByVal spess As Object, ByVal scroll As Object)
        Static ViewPanel As Object
        Static CenterXs As Object
        Static CenterYs As Object
        Static RadiiList As Object
        Static SweepLengths As Object
        Static StartAngleList As Object
        Static Amplitudes As Object
        Static ColorsAList As Object
        Static ColorsBList As Object
        Static ThicknessList As Object
        Static ScrollList As Object
        Static HitCount As Object
        Static NoIndexValue As Object
        Static HitIndexValue As Object
        ' A Static local is initialised only once, so stage 1 resizes this array to the centrox
        ' passed.
        Static StateFlags(UBound(centrox))

        Select Case sotto_es
            Case 1
                ViewPanel = MainForm.SourceControl
                CenterXs = centrox
                CenterYs = centroy
                RadiiList = raggio
                SweepLengths = lung_ang
                StartAngleList = iniz
                Amplitudes = amp
                ColorsAList = color_a
                ColorsBList = color_b
                ThicknessList = spess
                ScrollList = scroll
                HitCount = 0
                NoIndexValue = -1
                HitIndexValue = NoIndexValue
                ' Resizing here makes StateFlags match the arrays of the current exercise, with
                ' all slots reset to -1.
                ReDim StateFlags(UBound(centrox))
                For LoopIndex = 0 To UBound(StateFlags)
                    StateFlags(LoopIndex) = -1
                Next
                MainForm.inizio.Text = ""
                MainForm.inizio.Enabled = False
                sotto_es = 2
            Case 2
                ' trov and puls are rebuilt on every call, so a hit from an earlier click never
                ' carries over.
                Dim trov = False
                Dim puls(UBound(CenterXs))
                Dim premuto = memorizza(, , , , , , , , , , , True)
                Dim op = memorizza(, , , , , , , , , , , , , True)
                Dim mx = memorizza(, , , , , , , , , True)
                Dim my = memorizza(, , , , , , , , , , True)

                If premuto = "p" Then
                    If op = "mousedown" Then
                        For LoopIndex = 0 To UBound(puls)
                            puls(LoopIndex) = -1
                        Next

                        For LoopIndex = 0 To UBound(puls)
                            ' Each sector is tested with its centre and sweep length multiplied by
                            ' FontScale, its start angle and amplitude unchanged, and the pointer
                            ' position.
                            puls(LoopIndex) = val_p_int_ang2_nuova(CenterXs(LoopIndex) * FontScale, CenterYs(LoopIndex) * FontScale, StartAngleList(LoopIndex), Amplitudes(LoopIndex), mx, my, SweepLengths(LoopIndex) * FontScale)
                        Next

                        For LoopIndex = 0 To UBound(puls)
                            If puls(LoopIndex) = True Then
                                trov = True
                                HitIndexValue = LoopIndex
                            End If
                        Next
                        If trov = False Then
                            errore()
                        End If
                        If trov = True Then
                            esatto()
                            ' Amplitudes fills the last DrawAngleSector argument, the slot that
                            ' receives end angles in the older routine.
                            DrawAngleSector(CenterXs(HitIndexValue), CenterYs(HitIndexValue), RadiiList(HitIndexValue), SweepLengths(HitIndexValue), ThicknessList(HitIndexValue), ColorsAList(HitIndexValue), ColorsBList(HitIndexValue), StartAngleList(HitIndexValue), Amplitudes(HitIndexValue))
                        End If
                        If trov = True Then
                            ' HitCount rises only on the first hit of each index, so it can never
                            ' exceed the number of sectors.
                            If StateFlags(HitIndexValue) = -1 Then
                                HitCount = HitCount + 1
                                StateFlags(HitIndexValue) = 2
                            End If
                        End If
                        ' Completion needs every index from 0 to UBound(CenterXs) to have been hit
                        ' at least once.
                        If HitCount = UBound(CenterXs) + 1 Then
                            p_inizio(3, ScrollList)
                        End If
                    End If

                End If


            Case 3
                Dim tasto = memorizza(, , , , , , , , , , , True)
                If tasto = "inizio" Then
                    Call fine()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Handles a single sector, so every argument is a scalar rather than an array, and there is no
    ''' per-sector bookkeeping.
    ''' </summary>
    Public Sub att_risposte_ang_nuova(ByVal centrox As Object, ByVal centroy As Object, ByVal raggio As Object, ByVal lung_ang As Object, ByVal iniz As Object, ByVal amp As Object, ByVal color_a As Object, ByVal color_b As Object, ByVal spess As Object, ByVal scroll As Object)
        Static ViewPanelRef As Object
        Static CenterXValues As Object
        Static CenterYValues As Object
        Static RadiusValues As Object
        Static AngleValues As Object
        Static StartValues As Object
        Static AmplitudeValues As Object
        Static ColorAValues As Object
        Static ColorBValues As Object
        Static spessore As Object
        Static ScrollSteps As Object

        Select Case sotto_es
            Case 1
                ViewPanelRef = MainForm.SourceControl
                CenterXValues = centrox
                CenterYValues = centroy
                RadiusValues = raggio
                AngleValues = lung_ang
                StartValues = iniz
                AmplitudeValues = amp
                ColorAValues = color_a
                ColorBValues = color_b
                spessore = spess
                ScrollSteps = scroll

                MainForm.inizio.Text = ""
                MainForm.inizio.Enabled = False
                sotto_es = 2
            Case 2
                Dim premuto = memorizza(, , , , , , , , , , , True)
                Dim op = memorizza(, , , , , , , , , , , , , True)
                Dim mx = memorizza(, , , , , , , , , True)
                Dim my = memorizza(, , , , , , , , , , True)

                If premuto = "p" Then
                    If op = "mousedown" Then

                        ' One hit test decides the answer, with the centre and sweep length
                        ' multiplied by FontScale.
                        Dim p = val_p_int_ang2_nuova(CenterXValues * FontScale, CenterYValues * FontScale, StartValues, AmplitudeValues, mx, my, AngleValues * FontScale)
                        Dim trov
                        If p = True Then
                            trov = True
                        End If
                        If trov <> True Then
                            errore()
                        End If
                        If trov = True Then
                            esatto()
                            ' Each correct click redraws the sector and calls p_inizio(3,
                            ' ScrollSteps) straight away, with no hit counting.
                            DrawAngleSector(CenterXValues, CenterYValues, RadiusValues, AngleValues, spessore, ColorAValues, ColorBValues, StartValues, AmplitudeValues)
                            p_inizio(3, ScrollSteps)
                        End If
                    End If

                End If


            Case 3
                Dim tasto = memorizza(, , , , , , , , , , , True)
                ' After the exercise, only the "inizio" value ends it by calling fine.
                If tasto = "inizio" Then
                    Call fine()
                End If
        End Select
    End Sub

End Module
