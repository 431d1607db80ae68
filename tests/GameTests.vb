''' <summary>
''' Checks several Game routines. memorizza's read flags return the fields a write stored. calc_pos
''' and calc4_pos lay out grids by rows and by columns respectively. Finish walks from item to
''' exercise to the menu. scarica_es and scarica_tutto each hide or clear different things.
''' </summary>
Public Class GameTests
    <Fact>
    Public Sub memorizza_legge_i_campi_scritti_senza_cambiarli()
        Dim letti = Esegui(Function()
                               ' A read call sets one flag position. The 8th flag returns the 2nd
                               ' argument, the 9th the 4th, the 10th the 5th, the 11th the 6th,
                               ' the 12th the 3rd, the 14th the 13th, the 16th the 15th and the
                               ' 18th the 17th. The 12th is read again to show reading changes
                               ' nothing.
                               Game.memorizza(True, 1, "c", 3, 10, 20, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mousedown", Nothing, 37, Nothing, 55, Nothing, Nothing)
                               Return New Object() {Game.memorizza(, , , , , , , True), Game.memorizza(, , , , , , , , True), Game.memorizza(, , , , , , , , , True), Game.memorizza(, , , , , , , , , , True), Game.memorizza(, , , , , , , , , , , True), Game.memorizza(, , , , , , , , , , , , , True), Game.memorizza(, , , , , , , , , , , , , , , True), Game.memorizza(, , , , , , , , , , , , , , , , , True), Game.memorizza(, , , , , , , , , , , True)}
                           End Function)
        Assert.Equal(New Object() {1, 3, 10, 20, "c", "mousedown", 37, 55, "c"}, letti)
    End Sub

    <Fact>
    Public Sub calc_pos_per_righe_e_calc4_pos_per_colonne()
        ' calc fills a row of three before stepping down; calc4 fills a column of two before
        ' stepping across, so its fourth x is 110.
        Dim p = Esegui(Function() New Object() {Game.calc_posx(10, 100, 2, 3), Game.calc_posy(5, 50, 2, 3), Game.calc4_posx(10, 100, 2, 3), Game.calc4_posy(5, 50, 2, 3)})
        Assert.Equal(New Double() {10, 110, 210, 10, 110, 210}, p(0))
        Assert.Equal(New Double() {5, 5, 5, 55, 55, 55}, p(1))
        Assert.Equal(New Double() {10, 10, 110, 110, 210, 210}, p(2))
        Assert.Equal(New Double() {5, 55, 5, 55, 5, 55}, p(3))
    End Sub

    <Fact>
    Public Sub Finish_passa_agli_item_agli_esercizi_e_alla_fine_al_menu()
        Dim passi = Esegui(Function()
                               Dim visti As New List(Of String)
                               variabili_public.n_intervento = -4
                               variabili_public.eserc(1) = 2
                               variabili_public.eserc(2) = 1
                               variabili_public.ult_eserc = 2
                               variabili_public.esercx = 1
                               variabili_public.CurrentExercise = 1
                               variabili_public.sotto_es = 3
                               ' Exercise 1 has two items, so the first call goes to item 2. The
                               ' second goes to exercise 2, whose single item is the last one, so
                               ' the third call returns to the menu with n_intervento 0.
                               For k = 1 To 3
                                   Game.Finish()
                                   visti.Add(variabili_public.esercx & "." & variabili_public.CurrentExercise & "." & variabili_public.sotto_es & "." & variabili_public.n_intervento)
                               Next
                               Return visti
                           End Function)
        Assert.Equal(New String() {"1.2.1.-4", "2.1.1.-4", "1.1.1.0"}, passi)
        Assert.True(Esegui(Function() variabili_public.ct(1).Visible AndAlso Not MainForm.ResultPanel.Visible))
    End Sub

    <Fact>
    Public Sub scarica_es_nasconde_lo_schermo_e_tiene_l_evento_scarica_tutto_no()
        Dim r = Esegui(Function()
                           variabili_public.lt(5).Visible = True
                           variabili_public.pt(150).Visible = True
                           MainForm.SourceControl.Visible = True
                           MainForm.ResultPanel.Visible = True
                           ' scarica_es hides lt(5), pt(150) and SourceControl but keeps
                           ' ResultPanel and the 12th-flag field; scarica_tutto also hides
                           ' ResultPanel and empties that field.
                           Game.memorizza(True, 1, "inizio", 0, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mousedown", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                           Game.scarica_es()
                           Dim dopo_es = New Object() {variabili_public.lt(5).Visible, variabili_public.pt(150).Visible, MainForm.SourceControl.Visible, MainForm.ResultPanel.Visible, Game.memorizza(, , , , , , , , , , , True)}
                           Game.scarica_tutto()
                           Return New Object() {dopo_es, MainForm.ResultPanel.Visible, Game.memorizza(, , , , , , , , , , , True)}
                       End Function)
        Assert.Equal(New Object() {False, False, False, True, "inizio"}, r(0))
        Assert.False(r(1))
        Assert.Null(r(2))
    End Sub
End Class
