' Sets up shared display values and a table of lesson descriptions, then sends control to one of
' many lesson modules chosen by the shared integer n_intervento. partenza is the entry point: it
' sets n_intervento to -1, builds the pools of controls through the carica_ routines, and then
' calls comincia. comincia reruns inizializza, which fills colours, screen scale factors and the
' contenuto strings, and then calls prep_int on the module that matches n_intervento. ritorno uses
' the same number to call that module's ritorno_int. Both dispatchers read n_intervento when they
' are called, so whatever value it holds at that moment decides the target.
Imports dn = System.Drawing.Color
Module entrata

    ''' <summary>
    ''' Fills contenuto at indices 1 to 60 with one topic line each, written as a subject, a dash
    ''' and a learning goal. Index 0 and anything past 60 are not touched here, so the array must
    ''' already have at least 61 elements when this runs, or the assignment to index 60 throws.
    ''' Calling it again simply overwrites the same slots.
    ''' </summary>
    Public Sub definisci_contenuto()
        contenuto(1) = "Frazioni e numeri decimali - Rappresentare frazioni decimali e numeri decimali."
        contenuto(2) = "Frazioni e numeri decimali - Trasformare frazioni decimali in numeri decimali e viceversa."
        contenuto(3) = "Divisioni -  Cogliere il concetto di divisione."
        contenuto(4) = "Divisioni -  Riconoscere la divisione come operazione inversa della moltiplicazione."
        contenuto(5) = "I connettivi logici 'e' 'o'. - Usare correttamente i connettivi logici ‘e’ ed ‘o’. "
        contenuto(6) = "Problemi -  Risolvere problemi relativi a spesa, ricavo e guadagno."
        ' Several neighbouring indices hold identical text, for example 6 and 7, 9 and 10, and 31
        ' to 33. Each index still has its own slot, so editing one entry does not change its twin.
        contenuto(7) = "Problemi -  Risolvere problemi relativi a spesa, ricavo e guadagno."
        contenuto(8) = "Caselline -  Memorizzare le caselline del 8 e 9."
        contenuto(9) = "Triangoli - Classificare i triangoli in base ai lati e agli angoli."
        contenuto(10) = "Triangoli - Classificare i triangoli in base ai lati e agli angoli."
        contenuto(11) = "Divisioni - Eseguire la divisione per 10 di un numero intero o decimale."
        contenuto(12) = "Divisioni - Conoscere la proprietà distributiva della divisione."
        contenuto(13) = "Divisioni - Conoscere la proprietà invariantiva della divisione, saper dividere per 100 un numero intero o decimale."
        contenuto(14) = "Numeri - Saper rappresentare con l'abaco i numeri fino ai milioni."
        contenuto(15) = "Grafico cartesiano - Saper interpretare e tracciare un grafico cartesiano."
        contenuto(16) = "Problemi -  Risolvere problemi relativi al calcolo dei perimetri."
        contenuto(17) = "Problemi -  Risolvere problemi relativi al calcolo dei perimetri."
        contenuto(18) = "Caselline -  Memorizzare le caselline del 6 - 7 - 8 e 9."
        contenuto(19) = "Misure di peso - Eseguire equivalenze tra misure di peso."
        contenuto(20) = "Superfici - Comprendere il significato di estensione, equiestensione, area."
        contenuto(21) = "Numeri - Saper leggere scrivere e scomporre i numeri interi fino al milione."
        contenuto(22) = "Addizioni/sottrazioni - Riconoscere l'addizione e la sottrazione come operazioni inverse."
        contenuto(23) = "Addizioni - Riconoscere lo zero come elemento neutro dell'addizione."
        contenuto(24) = "Calcolo - Saper applicare nel calcolo orale la proprietà distributiva della moltiplicazione."
        contenuto(25) = "Insiemi -   Rappresentare insiemi disgiunti e congiunti mediante i diagrammi di Venn."
        contenuto(26) = "Problemi -  Risolvere problemi a 3 operazioni relativi a peso netto, peso lordo e tara."
        contenuto(27) = "Problemi -  Risolvere problemi a 3 operazioni relativi a peso netto, peso lordo e tara."
        contenuto(28) = "Calcolo - Eseguire moltiplicazioni con 2 cifre nel moltiplicando."
        contenuto(29) = "Superfici - Acquisire il concetto di unità di misura di superficie e comprendere il significato di equivalenza."
        contenuto(30) = "Simmetrie - Rappresentare la figura simmetrica rispetto ad un asse."
        contenuto(31) = "Divisioni -  Saper eseguire semplici divisioni con due cifre nel divisore."
        contenuto(32) = "Divisioni -  Saper eseguire semplici divisioni con due cifre nel divisore."
        contenuto(33) = "Divisioni -  Saper eseguire semplici divisioni con due cifre nel divisore."
        contenuto(34) = "Divisioni -  Riconoscere la divisione come operazione inversa della moltiplicazione."
        contenuto(35) = "Probabilità - Confrontare le probabilità di semplici eventi in situazioni di gioco."
        contenuto(36) = "Problemi -  Risolvere problemi generici con tre operazioni."
        contenuto(37) = "Problemi -  Risolvere problemi con tre operazioni relativi al calcolo dei perimetri."
        contenuto(38) = "Calcolo - Eseguire moltiplicazioni con 2 cifre nel moltiplicando."
        contenuto(39) = "Piano cartesiano - Individuare punti su un reticolato a coordinate intere positive e realizzare ingrandimenti e impicciolimenti in scala."
        contenuto(40) = "traslazioni e rotazioni - Realizzare traslazioni e rotazioni di figure geometriche in un piano."
        contenuto(41) = "Frazioni - Saper calcolare quantità frazionarie di numeri naturali."
        contenuto(42) = "Numeri  decimali - Rappresentare i numeri decimali sulla linea dei numeri."
        contenuto(43) = "Multipli -  Saper individuare i multipli di un numero."
        contenuto(44) = "Operazioni -  Eseguire divisioni con due cifre nel divisore."
        contenuto(45) = "Insiemi - Saper definire e rappresentare con un diagramma l'insieme intersezione."
        contenuto(46) = "Problemi -  Risolvere problemi con le frazioni."
        contenuto(47) = "Problemi - Risolvere problemi con le frazioni."
        contenuto(48) = "Calcolo -  Eseguire mentalmente divisioni a due cifre nel divisore e con quoziente ad una cifra."
        contenuto(49) = "Simmetrie - Riconoscere simmetrie presenti in una figura piana."
        contenuto(50) = "Aree -  Saper calcolare l'area del rettangolo."
        contenuto(51) = "Frazioni -  Applicare il calcolo frazionario nell'ambito delle misure di lunghezza."
        contenuto(52) = "Multipli -  Saper individuare i divisori di un numero."
        contenuto(53) = "Operazioni -  Saper eseguire divisioni con la virgola nel dividendo."
        contenuto(54) = "Operazioni -  Eseguire divisioni con la virgola nel divisore."
        contenuto(55) = "Diagrammi di flusso - Conoscere alcune importanti convenzioni grafiche per tracciare diagrammi di flusso."
        contenuto(56) = "Problemi - Risolvere problemi con due operazioni attinenti all'area del rettangolo."
        contenuto(57) = "Problemi - Risolvere problemi con due operazioni attinenti all'area del rettangolo."
        contenuto(58) = "Caselline -  Memorizzare le caselline del 6 - 7 - 8 - 9."
        contenuto(59) = "Misure di superficie - Conoscere le unità di misura delle superfici."
        ' Index 60 is the last one written, the same as Case 60, the highest case handled in
        ' comincia and ritorno.
        contenuto(60) = "Aree e perimetri -  Saper calcolare l'area e il perimetro del rettangolo."

    End Sub

    ''' <summary>
    ''' Runs inizializza first, then calls prep_int on the module tied to the current n_intervento.
    ''' Because inizializza runs on every call, colours, scale factors and contenuto are recomputed
    ''' each time a lesson starts, not only once at launch.
    ''' </summary>
    Public Sub comincia()
        inizializza()
        ' Dispatch is purely by value: after partenza sets -1, for example, the InterventionMinus1
        ' branch runs. There is no Case Else, so a value with no branch, such as -4 or 61, leaves
        ' the Select without preparing any module, and comincia returns with no error.
        Select Case n_intervento
            ' The negative values -7, -6, -5, -3, -2 and -1 each have a branch; -4 has none, here
            ' or in ritorno.
            Case -7
                int_schede.prep_int()
            Case -6
                int_istr.prep_int()
            Case -5
                int_codice.prep_int()
            Case -3
                ReviewIntervention.prep_int()
            Case -2
                ObjectivesIntervention.prep_int()
            Case -1
                InterventionMinus1.prep_int()
            ' Every integer from 0 to 60 has its own branch, and each of these 61 branches calls
            ' prep_int on a different module.
            Case 0
                Intervention00.prep_int()
            Case 1
                ExerciseRunner.prep_int()
            Case 2
                ExerciseModule.prep_int()
            Case 3
                Exercises.prep_int()
            Case 4
                DivisionExerciseModule.prep_int()
            Case 5
                ExerciseController.prep_int()
            Case 6
                ExerciseFlow.prep_int()
            Case 7
                ExerciseController2.prep_int()
            Case 8
                Intervention08.prep_int()
            Case 9
                ExerciseModule2.prep_int()
            Case 10
                ExerciseController3.prep_int()
            Case 11
                ExerciseRunner2.prep_int()
            Case 12
                ExerciseRunner3.prep_int()
            Case 13
                ExerciseScreen.prep_int()
            Case 14
                AbacusExerciseSession.prep_int()
            Case 15
                ExerciseRunner4.prep_int()
            Case 16
                ExerciseController4.prep_int()
            Case 17
                ExerciseController5.prep_int()
            Case 18
                ExerciseRunner5.prep_int()
            Case 19
                ExerciseFlow2.prep_int()
            Case 20
                ExerciseRunner6.prep_int()
            Case 21
                ExerciseRunner7.prep_int()
            Case 22
                ExerciseFlow3.prep_int()
            Case 23
                IntegerExercises.prep_int()
            Case 24
                MultiplicationExercises.prep_int()
            Case 25
                ExerciseModule3.prep_int()
            Case 26
                ExerciseRunner8.prep_int()
            Case 27
                ExerciseRunner9.prep_int()
            Case 28
                MultiplicationDrills.prep_int()
            Case 29
                ExerciseFlow4.prep_int()
            Case 30
                SymmetryLesson.prep_int()
            Case 31
                DivisionExercises.prep_int()
            Case 32
                ExerciseRunner10.prep_int()
            Case 33
                ExerciseModule4.prep_int()
            Case 34
                ExerciseRunner11.prep_int()
            Case 35
                ExerciseModule5.prep_int()
            Case 36
                ExerciseRunner12.prep_int()
            Case 37
                ExerciseRunner13.prep_int()
            Case 38
                ExerciseRunner14.prep_int()
            Case 39
                ExerciseModule6.prep_int()
            Case 40
                TransformationExercises.prep_int()
            Case 41
                ExerciseModule7.prep_int()
            Case 42
                ExerciseRunner15.prep_int()
            Case 43
                ExerciseFlow5.prep_int()
            Case 44
                ExerciseModule8.prep_int()
            Case 45
                ExerciseRunner16.prep_int()
            Case 46
                ExerciseController6.prep_int()
            Case 47
                ExerciseRunner17.prep_int()
            Case 48
                ExerciseSet.prep_int()
            Case 49
                SymmetryExercises.prep_int()
            Case 50
                ExerciseLogic.prep_int()
            Case 51
                ExerciseRunner18.prep_int()
            Case 52
                ExerciseRunner19.prep_int()
            Case 53
                DivisionExercises2.prep_int()
            Case 54
                DivisionExerciseRunner.prep_int()
            Case 55
                ExerciseRunner20.prep_int()
            Case 56
                ExerciseModule9.prep_int()
            Case 57
                ExerciseRunner21.prep_int()
            Case 58
                ExerciseRunner22.prep_int()
            Case 59
                ExerciseRunner23.prep_int()
            ' Case 60 is the upper end. When a lesson is added, the branches here and in ritorno
            ' have to stay in step, since each number must reach the same module in both places.
            Case 60
                ExerciseModule10.prep_int()

        End Select
    End Sub


    ''' <summary>
    ''' Prepares the shared values the lesson modules read: the colour variables, screen-relative
    ''' scale factors, pi, an aspect-ratio correction, then the texts from prep_testi and the
    ''' contenuto strings. It takes no input, and it sets the same values on each run apart from
    ''' whatever the screen reports.
    ''' </summary>
    Public Sub inizializza()

        'colori standard vb
        nero = QBColor(0)
        ' QBColor maps the numbers 0 to 15 onto the classic 16-colour Visual Basic palette and
        ' returns an RGB integer, so each variable in this block gets one fixed palette entry.
        blu = QBColor(1)
        verde = QBColor(2)
        ciano = QBColor(3)
        rosso = QBColor(4)
        magenta = QBColor(5)
        giallo_scuro = QBColor(6)
        grigio_chiaro = QBColor(7)
        grigio_scuro = QBColor(8)
        azzurro = QBColor(9)
        verde_chiaro = QBColor(10)
        ciano_chiaro = QBColor(11)
        rosso_chiaro = QBColor(12)
        magenta_chiaro = QBColor(13)
        giallo_chiaro = QBColor(14)
        bianco = QBColor(15)

        'colori personalizzati
        verde1 = 9170472
        ' These values are stored as plain numeric literals, without going through QBColor or
        ' System.Drawing.Color.
        verde2 = 12632064
        rosa = 6194681
        rosa1 = 4945884
        azzurro1 = 16448143
        azzurro2 = 14458702
        viola1 = 16711935
        viola = 14239379
        giallo1 = 715224

        ' The L suffix makes this literal a Long.
        arancio = 33023L

        ' nero is assigned a second time here, so the value it keeps after inizializza is
        ' System.Drawing.Color.Black, reached through the dn alias, and not the earlier
        ' QBColor(0).
        nero = dn.Black

        'rapp x e y
        Scale = GetSystemMetrics(0) / 800
        ' GetSystemMetrics with index 0 returns the primary screen width in pixels and with index
        ' 1 the height. Scale is therefore the width relative to 800 and FontScale the height
        ' relative to 600. On a 1920 by 1080 screen Scale is 2.4 and FontScale is 1.8; on 800 by
        ' 600 both are 1.
        FontScale = GetSystemMetrics(1) / 600
        ' rst is the mean of the two factors, a single multiplier lying between them: for 1920 by
        ' 1080 it is (2.4 + 1.8) / 2 = 2.1.
        rst = (Scale + FontScale) / 2

        ' Pi to 14 decimal places, kept as a shared value rather than read from Math.PI.
        pigreco = 3.14159265358979

        Dim larghezza As Integer
        Dim altezza As Integer
        ' Width and height are read here from Screen.PrimaryScreen. Both are Integers, but the /
        ' operator in Visual Basic always yields a Double, so the ratio below is not truncated to
        ' a whole number.
        larghezza = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        altezza = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height
        ' RPV compares a 16:9 aspect ratio with the actual one. On 1920 by 1080 it is 1.7778 /
        ' 1.7778 = 1. On 1280 by 1024 the ratio is 1.25, so RPV is about 1.4222. Screens wider
        ' than 16:9 give values below 1. A zero height gives an infinite ratio and an RPV of 0
        ' without an exception, because the division is done in Double.
        RPV = (16 / 9) / (larghezza / altezza)

        ' prep_testi runs before definisci_contenuto, and both run only after the colours and
        ' scale values above have been set.
        prep_testi()
        definisci_contenuto()

    End Sub

    ''' <summary>
    ''' Entry point for the lesson sequence. It sets the starting lesson number, creates every pool
    ''' of controls through the carica_ routines, and only then calls comincia, so the first
    ''' module's prep_int runs after all those loaders have finished.
    ''' </summary>
    Public Sub partenza()
        ' -1 is the starting value, so the first comincia call goes to the InterventionMinus1
        ' branch.
        n_intervento = -1
        '80 pulsanti 
        carica_ct.carica_80button()

        '70 label 
        carica_lt.carica_70label()

        '30 label1
        carica_l1_t.carica_label1()

        '30 label2
        carica_l2_t.carica_30label2()

        '30 label3
        carica_l3_t.carica_label3()

        '30 textbox
        carica_tt.carica_30textbox()

        '10 textbox1
        carica_t1_t.carica_10textbox1()

        '50 pictureBox
        carica_pt.carica_50picturebox()

        '10 pictureBox1
        carica_p1_t.carica_10picturebox1()

        '10 pictureBox2
        carica_p2_t.carica_10picturebox2()

        '10 pictureBox3
        carica_p3_t.carica_picturebox3()

        '10 Panel
        carica_pat.carica_10panel()

        '1 picturebox da usare come lente di ingrandimento
        carica_mag_imm_picturebox.carica_mag_imm()

        '1 picturebox da usare come lente di ingrandimento intestazione scheda
        carica_sch_ar_picturebox.carica_sch_ar()

        '40 label_op
        carica_op_t.carica_40_label_op()

        '10 linee
        carica_lin_t.carica_10lin()

        '10 ellissi
        carica_elliss_t.carica_10elliss()

        '20 s
        carica_st.carica_20s()

        '20 s1
        carica_s1_t.carica_20s1()

        '10 textbox1
        carica_t1_t.carica_10textbox1()

        'textbox2
        carica_t2_t.carica_textbox2()

        'textbox3
        carica_t3_t.carica_textbox3()

        'textbox4
        carica_t4_t.carica_textbox4()

        'textbox5
        carica_t5_t.carica_textbox5()

        'textbox6
        carica_t6_t.carica_textbox6()

        'textbox7
        carica_t7_t.carica_textbox7()

        'textbox8
        carica_t8_t.carica_textbox8()

        ' comincia is the last step, so the first lesson module is prepared only after every
        ' carica_ call above has returned; comincia also reruns inizializza before dispatching.
        comincia()

    End Sub

    ''' <summary>
    ''' Counterpart of comincia: it calls ritorno_int on the module selected by the current
    ''' n_intervento, using the same number-to-module table as comincia. Unlike comincia, it does
    ''' not run inizializza first, and a value with no case does nothing.
    ''' </summary>
    Public Sub ritorno()

        ' The mapping must match comincia case by case. If the two disagree, the module whose
        ' ritorno_int runs would not be the one whose prep_int ran.
        Select Case n_intervento
            Case -7
                int_schede.ritorno_int()

            Case -6
                int_istr.ritorno_int()

            Case -5
                int_codice.ritorno_int()

            Case -3
                ReviewIntervention.ritorno_int()

            Case -2
                ObjectivesIntervention.ritorno_int()

            ' -1 is the value partenza sets, so until other code changes n_intervento, ritorno
            ' reaches InterventionMinus1.
            Case -1
                InterventionMinus1.ritorno_int()

            Case 0
                Intervention00.ritorno_int()

            Case 1
                ExerciseRunner.ritorno_int()

            Case 2
                ExerciseModule.ritorno_int()

            Case 3
                Exercises.ritorno_int()

            Case 4
                DivisionExerciseModule.ritorno_int()

            Case 5
                ExerciseController.ritorno_int()

            Case 6
                ExerciseFlow.ritorno_int()

            Case 7
                ExerciseController2.ritorno_int()

            Case 8
                Intervention08.ritorno_int()

            Case 9
                ExerciseModule2.ritorno_int()

            Case 10
                ExerciseController3.ritorno_int()

            Case 11
                ExerciseRunner2.ritorno_int()

            Case 12
                ExerciseRunner3.ritorno_int()

            Case 13
                ExerciseScreen.ritorno_int()

            Case 14
                AbacusExerciseSession.ritorno_int()

            Case 15
                ExerciseRunner4.ritorno_int()

            Case 16
                ExerciseController4.ritorno_int()

            Case 17
                ExerciseController5.ritorno_int()

            Case 18
                ExerciseRunner5.ritorno_int()

            Case 19
                ExerciseFlow2.ritorno_int()

            Case 20
                ExerciseRunner6.ritorno_int()

            Case 21
                ExerciseRunner7.ritorno_int()

            Case 22
                ExerciseFlow3.ritorno_int()

            Case 23
                IntegerExercises.ritorno_int()

            Case 24
                MultiplicationExercises.ritorno_int()

            Case 25
                ExerciseModule3.ritorno_int()

            Case 26
                ExerciseRunner8.ritorno_int()

            Case 27
                ExerciseRunner9.ritorno_int()

            Case 28
                MultiplicationDrills.ritorno_int()

            Case 29
                ExerciseFlow4.ritorno_int()

            Case 30
                SymmetryLesson.ritorno_int()

            Case 31
                DivisionExercises.ritorno_int()

            Case 32
                ExerciseRunner10.ritorno_int()

            Case 33
                ExerciseModule4.ritorno_int()

            Case 34
                ExerciseRunner11.ritorno_int()

            Case 35
                ExerciseModule5.ritorno_int()

            Case 36
                ExerciseRunner12.ritorno_int()

            Case 37
                ExerciseRunner13.ritorno_int()

            Case 38
                ExerciseRunner14.ritorno_int()

            Case 39
                ExerciseModule6.ritorno_int()

            Case 40
                TransformationExercises.ritorno_int()

            Case 41
                ExerciseModule7.ritorno_int()

            Case 42
                ExerciseRunner15.ritorno_int()

            Case 43
                ExerciseFlow5.ritorno_int()

            Case 44
                ExerciseModule8.ritorno_int()

            Case 45
                ExerciseRunner16.ritorno_int()

            Case 46
                ExerciseController6.ritorno_int()

            Case 47
                ExerciseRunner17.ritorno_int()

            Case 48
                ExerciseSet.ritorno_int()

            Case 49
                SymmetryExercises.ritorno_int()

            Case 50
                ExerciseLogic.ritorno_int()

            Case 51
                ExerciseRunner18.ritorno_int()

            Case 52
                ExerciseRunner19.ritorno_int()

            Case 53
                DivisionExercises2.ritorno_int()

            Case 54
                DivisionExerciseRunner.ritorno_int()

            Case 55
                ExerciseRunner20.ritorno_int()

            Case 56
                ExerciseModule9.ritorno_int()

            Case 57
                ExerciseRunner21.ritorno_int()

            Case 58
                ExerciseRunner22.ritorno_int()

            Case 59
                ExerciseRunner23.ritorno_int()

            ' Case 60 closes the table. There is no branch for -4 or for anything above 60, the
            ' same as in comincia.
            Case 60
                ExerciseModule10.ritorno_int()

        End Select

    End Sub

End Module
