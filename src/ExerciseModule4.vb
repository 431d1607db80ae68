Module ExerciseModule4

	''' <summary>
	''' Every esercizioNN routine follows this pattern. Only the keys, the coltast digits and, for
	''' three-digit dividends, the sizes differ.
	''' </summary>
	Private Sub esercizio01()
		' Drawing happens only when CurrentExercise and sotto_es are both 1 and memorizza returns
		' "inizio". Any other combination leaves the screen as it is, apart from the call made
		' when sotto_es is above 1.
		If CurrentExercise = 1 Then
			If sotto_es = 1 Then
				' The two memorizza calls differ only in which optional argument is True: the
				' twelfth here, the fourteenth on the next line. Only this first result decides
				' whether the exercise is drawn.
				Dim esito = memorizza(, , , , , , , , , , , True)
				Dim esito2 = memorizza(, , , , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					' This exercise is 98 : 12 = 8 remainder 2. In the att_operaz_2 call, coltast
					' holds the quotient digit "8", then the product 8 × 12 = 96 as "6", "9" with
					' units first, then the remainder "2", then "-" and "r". coltast,
					' indice_vettcoltast and indice_ris each have six entries and must stay
					' aligned position by position. The p_operaz keys, their indice_vettcoltast
					' and bordo_tast also share one length, six here. maxr and maxc (9, 5) repeat
					' max_lib and max_b.
					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					'p_operaz(tempo, larghezzaris, larghezzanum, altezzanum, max_lib, max_b, tastonum, indice_vettcoltast, bordo_tast, bordo_num, bordo_risultato, y, t_larghezza, var_dis = 0, min_d = 0)
					p_operaz(100, 150, 30, 30, 9, 5, {"9", "8", ":", "1", "2", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
					'att_operaz_2(coltast, indice_vettcoltast, indice_ris, indice_sov, dati, dati_var, maxr, maxc, numsegni)
					att_operaz_2({"8", "6", "9", "2", "-", "r"}, {8, 3, 2, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, New Object() {}, New Object() {}, 9, 5, 1)
				End If
			ElseIf sotto_es > 1 Then
				' On later sub-steps att_operaz_2 receives zero for all nine arguments instead of
				' the layout arrays.
				att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
			End If
		End If
	End Sub

	Private Sub esercizio02()
		If CurrentExercise = 1 Then
			If sotto_es = 1 Then
				Dim esito = memorizza(, , , , , , , , , , , True)
				Dim esito2 = memorizza(, , , , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					'p_operaz(tempo, larghezzaris, larghezzanum, altezzanum, max_lib, max_b, tastonum, indice_vettcoltast, bordo_tast, bordo_num, bordo_risultato, y, t_larghezza, var_dis = 0, min_d = 0)
					p_operaz(100, 150, 30, 30, 9, 5, {"7", "6", ":", "1", "5", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
					'att_operaz_2(coltast, indice_vettcoltast, indice_ris, indice_sov, dati, dati_var, maxr, maxc, numsegni)
					att_operaz_2({"5", "5", "7", "1", "-", "r"}, {8, 3, 2, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, New Object() {}, New Object() {}, 9, 5, 1)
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
				Dim esito2 = memorizza(, , , , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					'p_operaz(tempo, larghezzaris, larghezzanum, altezzanum, max_lib, max_b, tastonum, indice_vettcoltast, bordo_tast, bordo_num, bordo_risultato, y, t_larghezza, var_dis = 0, min_d = 0)
					p_operaz(100, 150, 30, 30, 9, 5, {"5", "0", ":", "1", "2", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
					'att_operaz_2(coltast, indice_vettcoltast, indice_ris, indice_sov, dati, dati_var, maxr, maxc, numsegni)
					att_operaz_2({"4", "8", "4", "2", "-", "r"}, {8, 3, 2, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, New Object() {}, New Object() {}, 9, 5, 1)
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
				Dim esito2 = memorizza(, , , , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					'p_operaz(tempo, larghezzaris, larghezzanum, altezzanum, max_lib, max_b, tastonum, indice_vettcoltast, bordo_tast, bordo_num, bordo_risultato, y, t_larghezza, var_dis = 0, min_d = 0)
					p_operaz(100, 150, 30, 30, 9, 5, {"8", "4", ":", "1", "5", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
					'att_operaz_2(coltast, indice_vettcoltast, indice_ris, indice_sov, dati, dati_var, maxr, maxc, numsegni)
					att_operaz_2({"5", "5", "7", "9", "-", "r"}, {8, 3, 2, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, New Object() {}, New Object() {}, 9, 5, 1)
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
				Dim esito2 = memorizza(, , , , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					' This is the three-digit dividend layout: 128 : 21 = 6 remainder 2, with
					' product 126 written "6", "2", "1". There are seven keys instead of six, and
					' max_lib and maxr rise to 10. y becomes {3}, and coltast grows to eight
					' entries along with its two index arrays.
					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					'p_operaz(tempo, larghezzaris, larghezzanum, altezzanum, max_lib, max_b, tastonum, indice_vettcoltast, bordo_tast, bordo_num, bordo_risultato, y, t_larghezza, var_dis = 0, min_d = 0)
					p_operaz(100, 150, 30, 30, 10, 5, {"1", "2", "8", ":", "2", "1", "="}, {2, 3, 4, 5, 6, 7, 8}, {2, 2, 2, 2, 2, 2, 2}, {2}, {4}, {3}, 18, 0)
					'att_operaz_2(coltast, indice_vettcoltast, indice_ris, indice_sov, dati, dati_var, maxr, maxc, numsegni)
					att_operaz_2({"6", "6", "2", "1", "2", "-", "-", "r"}, {9, 4, 3, 2, 4, 3, 2, 5}, {2, 3, 3, 3, 4, 4, 4, 4}, {4}, New Object() {}, New Object() {}, 10, 5, 1)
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
				Dim esito2 = memorizza(, , , , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					' This exercise is 126 : 32 = 3 remainder 30. The product 96 has only two
					' digits and the remainder is written "0", "3". That gives seven coltast
					' entries, one fewer than the other three-digit exercises. Its index arrays
					' and indice_sov {3} differ from theirs to match.
					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					'p_operaz(tempo, larghezzaris, larghezzanum, altezzanum, max_lib, max_b, tastonum, indice_vettcoltast, bordo_tast, bordo_num, bordo_risultato, y, t_larghezza, var_dis = 0, min_d = 0)
					p_operaz(100, 150, 30, 30, 10, 5, {"1", "2", "6", ":", "3", "2", "="}, {2, 3, 4, 5, 6, 7, 8}, {2, 2, 2, 2, 2, 2, 2}, {2}, {4}, {3}, 18, 0)
					'att_operaz_2(coltast, indice_vettcoltast, indice_ris, indice_sov, dati, dati_var, maxr, maxc, numsegni)
					att_operaz_2({"3", "6", "9", "0", "3", "-", "r"}, {9, 4, 3, 4, 3, 2, 5}, {2, 3, 3, 4, 4, 4, 4}, {3}, New Object() {}, New Object() {}, 10, 5, 1)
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
				Dim esito2 = memorizza(, , , , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					'p_operaz(tempo, larghezzaris, larghezzanum, altezzanum, max_lib, max_b, tastonum, indice_vettcoltast, bordo_tast, bordo_num, bordo_risultato, y, t_larghezza, var_dis = 0, min_d = 0)
					p_operaz(100, 150, 30, 30, 10, 5, {"1", "4", "2", ":", "2", "5", "="}, {2, 3, 4, 5, 6, 7, 8}, {2, 2, 2, 2, 2, 2, 2}, {2}, {4}, {3}, 18, 0)
					'att_operaz_2(coltast, indice_vettcoltast, indice_ris, indice_sov, dati, dati_var, maxr, maxc, numsegni)
					att_operaz_2({"5", "5", "2", "1", "7", "1", "-", "r"}, {9, 4, 3, 2, 4, 3, 2, 5}, {2, 3, 3, 3, 4, 4, 4, 4}, {4}, New Object() {}, New Object() {}, 10, 5, 1)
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
				Dim esito2 = memorizza(, , , , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					'p_operaz(tempo, larghezzaris, larghezzanum, altezzanum, max_lib, max_b, tastonum, indice_vettcoltast, bordo_tast, bordo_num, bordo_risultato, y, t_larghezza, var_dis = 0, min_d = 0)
					p_operaz(100, 150, 30, 30, 10, 5, {"1", "3", "5", ":", "2", "5", "="}, {2, 3, 4, 5, 6, 7, 8}, {2, 2, 2, 2, 2, 2, 2}, {2}, {4}, {3}, 18, 0)
					'att_operaz_2(coltast, indice_vettcoltast, indice_ris, indice_sov, dati, dati_var, maxr, maxc, numsegni)
					att_operaz_2({"5", "5", "2", "1", "0", "1", "-", "r"}, {9, 4, 3, 2, 4, 3, 2, 5}, {2, 3, 3, 3, 4, 4, 4, 4}, {4}, New Object() {}, New Object() {}, 10, 5, 1)
				End If
			ElseIf sotto_es > 1 Then
				att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
			End If
		End If
	End Sub

	Private Sub esercizio09()
		If CurrentExercise = 1 Then
			If sotto_es = 1 Then
				Dim esito = memorizza(, , , , , , , , , , , True)
				Dim esito2 = memorizza(, , , , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					'p_operaz(tempo, larghezzaris, larghezzanum, altezzanum, max_lib, max_b, tastonum, indice_vettcoltast, bordo_tast, bordo_num, bordo_risultato, y, t_larghezza, var_dis = 0, min_d = 0)
					p_operaz(100, 150, 30, 30, 9, 5, {"4", "8", ":", "1", "3", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
					'att_operaz_2(coltast, indice_vettcoltast, indice_ris, indice_sov, dati, dati_var, maxr, maxc, numsegni)
					att_operaz_2({"3", "9", "3", "9", "-", "r"}, {8, 3, 2, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, New Object() {}, New Object() {}, 9, 5, 1)
				End If
			ElseIf sotto_es > 1 Then
				att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
			End If
		End If
	End Sub

	Private Sub esercizio10()
		If CurrentExercise = 1 Then
			If sotto_es = 1 Then
				Dim esito = memorizza(, , , , , , , , , , , True)
				Dim esito2 = memorizza(, , , , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					' This exercise is 56 : 15 = 3 remainder 11, with product 45 written "5", "4".
					' The two-digit remainder takes two entries, "1", "1", in place of "-".
					' coltast still has the six entries of the other two-digit exercises.
					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					'p_operaz(tempo, larghezzaris, larghezzanum, altezzanum, max_lib, max_b, tastonum, indice_vettcoltast, bordo_tast, bordo_num, bordo_risultato, y, t_larghezza, var_dis = 0, min_d = 0)
					p_operaz(100, 150, 30, 30, 9, 5, {"5", "6", ":", "1", "5", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
					'att_operaz_2(coltast, indice_vettcoltast, indice_ris, indice_sov, dati, dati_var, maxr, maxc, numsegni)
					att_operaz_2({"3", "5", "4", "1", "1", "r"}, {8, 3, 2, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, New Object() {}, New Object() {}, 9, 5, 1)
				End If
			ElseIf sotto_es > 1 Then
				att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
			End If
		End If
	End Sub

	Private Sub esercizio11()
		If CurrentExercise = 1 Then
			If sotto_es = 1 Then
				Dim esito = memorizza(, , , , , , , , , , , True)
				Dim esito2 = memorizza(, , , , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					'p_operaz(tempo, larghezzaris, larghezzanum, altezzanum, max_lib, max_b, tastonum, indice_vettcoltast, bordo_tast, bordo_num, bordo_risultato, y, t_larghezza, var_dis = 0, min_d = 0)
					p_operaz(100, 150, 30, 30, 9, 5, {"3", "8", ":", "1", "2", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
					'att_operaz_2(coltast, indice_vettcoltast, indice_ris, indice_sov, dati, dati_var, maxr, maxc, numsegni)
					att_operaz_2({"3", "6", "3", "2", "-", "r"}, {8, 3, 2, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, New Object() {}, New Object() {}, 9, 5, 1)
				End If
			ElseIf sotto_es > 1 Then
				att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
			End If
		End If
	End Sub

	Private Sub esercizio12()
		If CurrentExercise = 1 Then
			If sotto_es = 1 Then
				Dim esito = memorizza(, , , , , , , , , , , True)
				Dim esito2 = memorizza(, , , , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					'p_operaz(tempo, larghezzaris, larghezzanum, altezzanum, max_lib, max_b, tastonum, indice_vettcoltast, bordo_tast, bordo_num, bordo_risultato, y, t_larghezza, var_dis = 0, min_d = 0)
					p_operaz(100, 150, 30, 30, 9, 5, {"6", "6", ":", "1", "3", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
					'att_operaz_2(coltast, indice_vettcoltast, indice_ris, indice_sov, dati, dati_var, maxr, maxc, numsegni)
					att_operaz_2({"5", "5", "6", "1", "-", "r"}, {8, 3, 2, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, New Object() {}, New Object() {}, 9, 5, 1)
				End If
			ElseIf sotto_es > 1 Then
				att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
			End If
		End If
	End Sub

	Private Sub esercizio13()
		If CurrentExercise = 1 Then
			If sotto_es = 1 Then
				Dim esito = memorizza(, , , , , , , , , , , True)
				Dim esito2 = memorizza(, , , , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					' This exercise is 125 : 25 = 5 remainder 0. The zero remainder is still
					' entered as "0" in coltast.
					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					'p_operaz(tempo, larghezzaris, larghezzanum, altezzanum, max_lib, max_b, tastonum, indice_vettcoltast, bordo_tast, bordo_num, bordo_risultato, y, t_larghezza, var_dis = 0, min_d = 0)
					p_operaz(100, 150, 30, 30, 10, 5, {"1", "2", "5", ":", "2", "5", "="}, {2, 3, 4, 5, 6, 7, 8}, {2, 2, 2, 2, 2, 2, 2}, {2}, {4}, {3}, 18, 0)
					'att_operaz_2(coltast, indice_vettcoltast, indice_ris, indice_sov, dati, dati_var, maxr, maxc, numsegni)
					att_operaz_2({"5", "5", "2", "1", "0", "-", "-", "r"}, {9, 4, 3, 2, 4, 3, 2, 5}, {2, 3, 3, 3, 4, 4, 4, 4}, {4}, New Object() {}, New Object() {}, 10, 5, 1)
				End If
			ElseIf sotto_es > 1 Then
				att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
			End If
		End If
	End Sub

	Private Sub esercizio14()
		If CurrentExercise = 1 Then
			If sotto_es = 1 Then
				Dim esito = memorizza(, , , , , , , , , , , True)
				Dim esito2 = memorizza(, , , , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					'p_operaz(tempo, larghezzaris, larghezzanum, altezzanum, max_lib, max_b, tastonum, indice_vettcoltast, bordo_tast, bordo_num, bordo_risultato, y, t_larghezza, var_dis = 0, min_d = 0)
					p_operaz(100, 150, 30, 30, 10, 5, {"1", "0", "6", ":", "2", "5", "="}, {2, 3, 4, 5, 6, 7, 8}, {2, 2, 2, 2, 2, 2, 2}, {2}, {4}, {3}, 18, 0)
					'att_operaz_2(coltast, indice_vettcoltast, indice_ris, indice_sov, dati, dati_var, maxr, maxc, numsegni)
					att_operaz_2({"4", "0", "0", "1", "6", "-", "-", "r"}, {9, 4, 3, 2, 4, 3, 2, 5}, {2, 3, 3, 3, 4, 4, 4, 4}, {4}, New Object() {}, New Object() {}, 10, 5, 1)
				End If
			ElseIf sotto_es > 1 Then
				att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
			End If
		End If
	End Sub

	Private Sub esercizio15()
		If CurrentExercise = 1 Then
			If sotto_es = 1 Then
				Dim esito = memorizza(, , , , , , , , , , , True)
				Dim esito2 = memorizza(, , , , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					'p_operaz(tempo, larghezzaris, larghezzanum, altezzanum, max_lib, max_b, tastonum, indice_vettcoltast, bordo_tast, bordo_num, bordo_risultato, y, t_larghezza, var_dis = 0, min_d = 0)
					p_operaz(100, 150, 30, 30, 9, 5, {"7", "6", ":", "3", "5", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
					'att_operaz_2(coltast, indice_vettcoltast, indice_ris, indice_sov, dati, dati_var, maxr, maxc, numsegni)
					att_operaz_2({"2", "0", "7", "6", "-", "r"}, {8, 3, 2, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, New Object() {}, New Object() {}, 9, 5, 1)
				End If
			ElseIf sotto_es > 1 Then
				att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
			End If
		End If
	End Sub

	Private Sub esercizio16()
		If CurrentExercise = 1 Then
			If sotto_es = 1 Then
				Dim esito = memorizza(, , , , , , , , , , , True)
				Dim esito2 = memorizza(, , , , , , , , , , , , , True)

				If esito = "inizio" Then
					Dim consegna = "Esegui questa divisione."
					Dim spiegazione = spieg_operaz

					p_cons8(consegna, 120, 14, 12, 2, True, spiegazione, 1)
					'p_operaz(tempo, larghezzaris, larghezzanum, altezzanum, max_lib, max_b, tastonum, indice_vettcoltast, bordo_tast, bordo_num, bordo_risultato, y, t_larghezza, var_dis = 0, min_d = 0)
					p_operaz(100, 150, 30, 30, 9, 5, {"9", "8", ":", "4", "5", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {2}, 18, 0)
					'att_operaz_2(coltast, indice_vettcoltast, indice_ris, indice_sov, dati, dati_var, maxr, maxc, numsegni)
					att_operaz_2({"2", "0", "9", "8", "-", "r"}, {8, 3, 2, 3, 2, 4}, {2, 3, 3, 4, 4, 4}, {3}, New Object() {}, New Object() {}, 9, 5, 1)
				End If
			ElseIf sotto_es > 1 Then
				att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
			End If
		End If
	End Sub

	Private Sub esercizio17()
	End Sub

	Private Sub esercizio18()
	End Sub

	Private Sub esercizio19()
	End Sub

	Private Sub esercizio20()
	End Sub

	Sub inizio()
		' The branch follows the visibility of ResultPanel. When it is hidden, p_schermo runs.
		' When it is visible, n_intervento is zeroed and the current exercise is dispatched
		' through ritorno after scarica_tutto.
		If MainForm.ResultPanel.Visible = False Then
			p_schermo()
		ElseIf MainForm.ResultPanel.Visible = True Then

			n_intervento = 0

			scarica_tutto()
			ritorno()
		End If
	End Sub

	Sub prep_int()

		' Entries 1 to 16 are set to 1 and entries 17 to 20 to 0, matching the sixteen exercise
		' routines that have content.
		eserc(1) = 1
		eserc(2) = 1
		eserc(3) = 1
		eserc(4) = 1
		eserc(5) = 1
		eserc(6) = 1
		eserc(7) = 1
		eserc(8) = 1
		eserc(9) = 1
		eserc(10) = 1
		eserc(11) = 1
		eserc(12) = 1
		eserc(13) = 1
		eserc(14) = 1
		eserc(15) = 1
		eserc(16) = 1
		eserc(17) = 0
		eserc(18) = 0
		eserc(19) = 0
		eserc(20) = 0

		' ult_eserc is the base of the remaining-exercise counter in ritorno. It equals the last
		' index set to 1 above. esercizio17 to esercizio20 have empty bodies, so a higher value
		' would count exercises that show nothing.
		ult_eserc = 16
		' Every position counter starts at 1 and NumberCount at 0 before prep_intervento is
		' called.
		esercx = 1
		CurrentExercise = 1
		sotto_es = 1
		sotto_sotto_es = 1
		NumberCount = 0
		prep_intervento()
	End Sub

	Sub ritorno_int()
		' This is the public entry to the private ritorno.
		ritorno()
	End Sub

	Private Sub ritorno()
		' The counter shows how many exercises are left after the current one, computed as
		' ult_eserc - esercx. That gives 16 - 1 = 15 on the first exercise and 0 on the sixteenth.
		' The Integer becomes text by implicit conversion. It is written before the Select, so it
		' changes even when esercx matches no case.
		MainForm.conta_es.text = ult_eserc - esercx
		' Cases 17 to 20 call routines with empty bodies. An esercx outside 1 to 20 runs nothing.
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
			Case 13
				esercizio13()
			Case 14
				esercizio14()
			Case 15
				esercizio15()
			Case 16
				esercizio16()
			Case 17
				esercizio17()
			Case 18
				esercizio18()
			Case 19
				esercizio19()
			Case 20
				esercizio20()
		End Select
	End Sub


End Module
