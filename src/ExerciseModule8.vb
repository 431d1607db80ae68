''' <summary>
''' Sets up eight long-division drills, one step each, with slots 9 to 12 left empty. As in the
''' other exercise modules, prep_int sets the counters, and inizio or ritorno_int reach ritorno,
''' which picks the routine by esercx. Each routine draws the dividend and divisor with p_operaz and
''' gives att_operaz_2 the expected quotient, products and remainders with their grid cells.
''' </summary>
Module ExerciseModule8

	''' <summary>
	''' Sets up 87 : 21. The expected entries agree with quotient 4, product 84 (its 4 and 8 at
	''' columns 3 and 2 of row 3), and remainder 87 - 84 = 3.
	''' </summary>
	Private Sub esercizio01()
		If CurrentExercise = 1 Then
			If sotto_es = 1 Then
				' Only the twelfth optional argument is given; the setup runs only on "inizio".
				Dim esito = memorizza(, , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					p_operaz(100, 150, 30, 30, 9, 5, {"8", "7", ":", "2", "1", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
					att_operaz_2({"4", "4", "8", "3", "-", "r"}, {8, 3, 2, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, New Object() {}, New Object() {}, 9, 5, 1)
				End If
			ElseIf sotto_es > 1 Then
				' Later sub-steps pass zeros to the same checker.
				att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
			End If
		End If
	End Sub

	Private Sub esercizio02()
		If CurrentExercise = 1 Then
			If sotto_es = 1 Then
				Dim esito = memorizza(, , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					p_operaz(100, 150, 30, 30, 9, 5, {"9", "5", ":", "3", "1", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
					att_operaz_2({"3", "3", "9", "2", "-", "r"}, {8, 3, 2, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, New Object() {}, New Object() {}, 9, 5, 1)
				End If
			ElseIf sotto_es > 1 Then
				att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
			End If
		End If
	End Sub

	Private Sub esercizio03()
		If CurrentExercise = 1 Then
			If sotto_es = 1 Then
				Dim esito = memorizza(, , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					p_operaz(100, 150, 30, 30, 9, 5, {"7", "9", ":", "1", "6", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
					att_operaz_2({"4", "4", "6", "5", "1", "r"}, {8, 3, 2, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, New Object() {}, New Object() {}, 9, 5, 1)
				End If
			ElseIf sotto_es > 1 Then
				att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
			End If
		End If
	End Sub

	Private Sub esercizio04()
		If CurrentExercise = 1 Then
			If sotto_es = 1 Then
				Dim esito = memorizza(, , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					' Sets up 155 : 17 = 9 remainder 2. The digits 3, 5 and 1 go to columns 4, 3
					' and 2, which read 153 = 17 × 9, and 155 - 153 = 2.
					p_operaz(100, 150, 30, 30, 10, 5, {"1", "5", "5", ":", "1", "7", "="}, {2, 3, 4, 5, 6, 7, 8}, {2, 2, 2, 2, 2, 2, 2}, {2}, {4}, {3}, 18, 0)
					att_operaz_2({"9", "3", "5", "1", "2", "-", "-", "r"}, {9, 4, 3, 2, 4, 3, 2, 5}, {2, 3, 3, 3, 4, 4, 4, 4}, {4}, New Object() {}, New Object() {}, 10, 5, 1)
				End If
			ElseIf sotto_es > 1 Then
				att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
			End If
		End If
	End Sub

	Private Sub esercizio05()
		If CurrentExercise = 1 Then
			If sotto_es = 1 Then
				Dim esito = memorizza(, , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					p_operaz(100, 150, 30, 30, 10, 5, {"1", "4", "0", ":", "3", "6", "="}, {2, 3, 4, 5, 6, 7, 8}, {2, 2, 2, 2, 2, 2, 2}, {2}, {4}, {3}, 18, 0)
					att_operaz_2({"3", "8", "0", "1", "2", "3", "-", "r"}, {9, 4, 3, 2, 4, 3, 2, 5}, {2, 3, 3, 3, 4, 4, 4, 4}, {4}, New Object() {}, New Object() {}, 10, 5, 1)
				End If
			ElseIf sotto_es > 1 Then
				att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
			End If
		End If
	End Sub

	Private Sub esercizio06()
		If CurrentExercise = 1 Then
			If sotto_es = 1 Then
				Dim esito = memorizza(, , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					p_operaz(100, 150, 30, 30, 10, 5, {"1", "0", "5", ":", "2", "3", "="}, {2, 3, 4, 5, 6, 7, 8}, {2, 2, 2, 2, 2, 2, 2}, {2}, {4}, {3}, 18, 0)
					att_operaz_2({"4", "2", "9", "3", "1", "-", "r"}, {9, 4, 3, 4, 3, 2, 5}, {2, 3, 3, 4, 4, 4, 4}, {3}, New Object() {}, New Object() {}, 10, 5, 1)
				End If
			ElseIf sotto_es > 1 Then
				att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
			End If
		End If
	End Sub

	Private Sub esercizio07()
		If CurrentExercise = 1 Then
			If sotto_es = 1 Then
				Dim esito = memorizza(, , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					' Sets up 384 : 16, which takes two rounds. In the first, 16 × 2 = 32 and 38 -
					' 32 = 6. The 4 is brought down to make 64, 16 × 4 = 64, and the remainder is
					' 0. The quotient digits 2 and 4 go to columns 9 and 10.
					p_operaz(100, 150, 30, 30, 11, 7, {"3", "8", "4", ":", "1", "6", "="}, {2, 3, 4, 5, 6, 7, 8}, {2, 2, 2, 2, 2, 2, 2}, {2, 3}, {4, 6}, {2, 2}, 18, 0)
					att_operaz_2({"2", "2", "3", "6", "-", "4", "4", "4", "6", "0", "-"}, {9, 3, 2, 3, 2, 4, 10, 4, 3, 4, 3}, {2, 3, 3, 4, 4, 4, 2, 5, 5, 6, 6}, {3, 9}, New Object() {}, New Object() {}, 11, 7, 0)
				End If
			ElseIf sotto_es > 1 Then
				att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
			End If
		End If
	End Sub

	Private Sub esercizio08()
		If CurrentExercise = 1 Then
			If sotto_es = 1 Then
				Dim esito = memorizza(, , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					' Same layout for 325 : 13 = 25. In the first round, 13 × 2 = 26 and 32 - 26 =
					' 6. The 5 is brought down to make 65, 13 × 5 = 65, and the remainder is 0.
					p_operaz(100, 150, 30, 30, 11, 7, {"3", "2", "5", ":", "1", "3", "="}, {2, 3, 4, 5, 6, 7, 8}, {2, 2, 2, 2, 2, 2, 2}, {2, 3}, {4, 6}, {2, 2}, 18, 0)
					att_operaz_2({"2", "6", "2", "6", "-", "5", "5", "5", "6", "0", "-"}, {9, 3, 2, 3, 2, 4, 10, 4, 3, 4, 3}, {2, 3, 3, 4, 4, 4, 2, 5, 5, 6, 6}, {3, 9}, New Object() {}, New Object() {}, 11, 7, 0)
				End If
			ElseIf sotto_es > 1 Then
				att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
			End If
		End If
	End Sub

	Private Sub esercizio09()
	End Sub

	Private Sub esercizio10()
	End Sub

	Private Sub esercizio11()
	End Sub

	Private Sub esercizio12()
	End Sub

	Sub inizio()
		If MainForm.ResultPanel.Visible = False Then
			p_schermo()
		ElseIf MainForm.ResultPanel.Visible = True Then

			n_intervento = 0

			scarica_tutto()
			ritorno()
		End If
	End Sub

	Sub prep_int()

		' One step for each of the eight filled routines, and 0 for the empty ones.
		eserc(1) = 1
		eserc(2) = 1
		eserc(3) = 1
		eserc(4) = 1
		eserc(5) = 1
		eserc(6) = 1
		eserc(7) = 1
		eserc(8) = 1
		eserc(9) = 0
		eserc(10) = 0
		eserc(11) = 0
		eserc(12) = 0

		ult_eserc = 8
		esercx = 1
		CurrentExercise = 1
		sotto_es = 1
		sotto_sotto_es = 1
		NumberCount = 0
		prep_intervento()
	End Sub

	Sub ritorno_int()
		ritorno()
	End Sub

	Private Sub ritorno()
		' Shows the exercises left: 8 - 1 = 7 at the first drill and 0 at the last.
		MainForm.conta_es.text = ult_eserc - esercx
		Select Case esercx
			Case 1
				esercizio01()
			Case 2
				esercizio02()
			Case 3
				esercizio03()
			Case 4
				esercizio04()
			Case 5
				esercizio05()
			Case 6
				esercizio06()
			Case 7
				esercizio07()
			Case 8
				esercizio08()
			Case 9
				esercizio09()
			Case 10
				esercizio10()
			Case 11
				esercizio11()
			Case 12
				esercizio12()
		End Select
	End Sub

End Module
