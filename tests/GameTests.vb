Public Class GameTests
    <Fact>
    Public Sub memorizza_legge_i_campi_scritti()
        Dim letti = Esegui(Function()
                               Game.memorizza(True, 1, "c", 3, 10, 20, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, "mousedown", Nothing, 37, Nothing, 55, Nothing, Nothing)
                               Return New Object() {Game.memorizza(, , , , , , , True), Game.memorizza(, , , , , , , , True), Game.memorizza(, , , , , , , , , True), Game.memorizza(, , , , , , , , , , True), Game.memorizza(, , , , , , , , , , , True), Game.memorizza(, , , , , , , , , , , , , True), Game.memorizza(, , , , , , , , , , , , , , , True), Game.memorizza(, , , , , , , , , , , , , , , , , True)}
                           End Function)
        Assert.Equal(New Object() {1, 3, 10, 20, "c", "mousedown", 37, 55}, letti)
    End Sub
End Class
