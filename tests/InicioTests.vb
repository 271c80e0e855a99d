''' <summary>
''' Tests for startup and resizing. They check that only active orders appear as tiles, that the
''' zone label and header grid are filled, and that halving and then restoring the window width
''' scales the salons panel proportionally.
''' </summary>
Public Class InicioTests

    <Fact>
    Public Sub ArrancaMostrandoLosPedidosActivosYNoLosServidos()
        Using formulario = Arrancar(Pedidos)
            Assert.Equal({"Pedido 12", "Pedido 15"}, Tiles(formulario))
            Assert.False(formulario.lblNoTienePendientes.Visible)
            Assert.Equal("Comedor", formulario.lblNomZona.Text)
            Assert.Equal(1, formulario.grid_cabecera.Rows.Count)
            ' The expected value is 20L because the cell holds a boxed Long, and comparing it as
            ' Object with an Integer 20 would not be equal.
            Assert.Equal(20L, formulario.grid_cabecera.Rows(0).Cells("numPedido").Value)
        End Using
    End Sub

    <Fact>
    Public Sub AlRedimensionarEscalaLosControlesUnaSolaVez()
        Using formulario = Arrancar(Pedidos)
            Dim ancho = formulario.panel_salones.Width
            formulario.Width \= 2
            ' Integer division plus a tolerance of two pixels allows for rounding when the width
            ' is halved.
            Assert.InRange(formulario.panel_salones.Width, ancho \ 2 - 2, ancho \ 2 + 2)
            formulario.Width *= 2
            ' After the width is restored, the panel must be back near its first width, within
            ' four pixels; repeated scaling would leave it far off.
            Assert.InRange(formulario.panel_salones.Width, ancho - 4, ancho + 4)
        End Using
    End Sub

End Class
