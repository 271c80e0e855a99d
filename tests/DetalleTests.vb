''' <summary>
''' Tests of the detail grid that opens when a tile is tapped: how a dish's units become rows, how
''' the notes in LineasPedido attach to units, the three filters, serving and unserving a unit by a
''' click, and the list of served orders. Most tests start from Entorno's Pedidos rows, so the
''' expected rows and counts follow from those inserts; others add a sale of their own with unusual
''' values. Cells are read through Columna, and grid taps go through Clic, which calls OnCellClick.
''' </summary>
Public Class DetalleTests

    <Fact>
    Public Sub TocarUnTileAbreElPedidoConSusUnidadesSinServirYSusNotas()
        Using formulario = Arrancar(Pedidos)
            Tocar(formulario, "Pedido 12")
            Assert.True(formulario.PanelGrid.Visible)
            Assert.Equal("12", formulario.lblNumPedido.Text)
            ' The first salad unit takes the first note; the solomillo's only unit takes both, joined.
            Assert.Equal({"Ensalada mixta", "sin cebolla", "Solomillo", "poco hecho// con patatas", "Tarta de queso con frutos rojos del bosque"},
                         Columna(formulario.grid_Detalles, "DENOMINACION"))
            ' Sale 12 has 2+1+1 = 4 units and ServidosParcial already holds one salad unit, so 3
            ' remain to serve; note rows are not counted.
            Assert.Equal("3", formulario.lblTotal.Text)
        End Using
    End Sub

    <Fact>
    Public Sub LosFiltrosMuestranTodoLoServidoOLoPendiente()
        Using formulario = Arrancar(Pedidos)
            Tocar(formulario, "Pedido 12")
            formulario.btnVerTodo.PerformClick()
            Assert.Equal(Color.Orange, formulario.btnVerTodo.BackColor)
            ' Four units plus three note rows make 7: each salad unit has its own note, and the
            ' solomillo's two notes are joined into one row.
            Assert.Equal(7, formulario.grid_Detalles.Rows.Count)
            formulario.btnVerServidos.PerformClick()
            ' The second salad unit is served, with the second note.
            Assert.Equal({"Ensalada mixta", "aliño aparte"}, Columna(formulario.grid_Detalles, "DENOMINACION"))
            ' Note rows have no LINEA; the served unit is the salad's second.
            Assert.Equal({2, Nothing}, Columna(formulario.grid_Detalles, "LINEA"))
            formulario.btnVerNoServidos.PerformClick()
            ' Back to the five unserved rows, and the All button drops the orange focus colour for
            ' the plain button colour.
            Assert.Equal(5, formulario.grid_Detalles.Rows.Count)
            Assert.Equal(Color.WhiteSmoke, formulario.btnVerTodo.BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub ClicEnUnaUnidadLaSirveYOtroClicLaDesmarca()
        Using formulario = Arrancar(Pedidos)
            Tocar(formulario, "Pedido 12")
            Dim fila = formulario.grid_Detalles.Rows(0)
            Clic(formulario.grid_Detalles, 0)
            Assert.Equal(1L, Leer("select count(*) from ServidosParcial where NumVenta=12 and IdEnvio=1 and NumProducto=1 and Linea=1"))
            Assert.Equal(Color.LightGreen, fila.DefaultCellStyle.BackColor)
            Assert.NotEqual("", fila.Cells("hoservido").Value)
            Assert.Equal("2", formulario.lblTotal.Text)
            Assert.Equal(0, fila.Cells("imp").Value)

            ' A second click undoes it: the row turns white, its served cell empties and the
            ' ServidosParcial row is deleted, so the unit also shows as unserved under All.
            Clic(formulario.grid_Detalles, 0)
            Assert.Equal(Color.White, fila.DefaultCellStyle.BackColor)
            Assert.Null(fila.Cells("servido").Value)
            Assert.Equal("3", formulario.lblTotal.Text)
            Assert.Equal(0L, Leer("select count(*) from ServidosParcial where NumVenta=12 and IdEnvio=1 and NumProducto=1 and Linea=1"))
            formulario.btnVerTodo.PerformClick()
            Assert.Null(formulario.grid_Detalles.Rows(0).Cells("servido").Value)
        End Using
    End Sub

    <Fact>
    Public Sub UnEnvioServidoPasaAlListadoDeServidosYSeAbreDesdeAhi()
        Using formulario = Arrancar(Pedidos)
            Tocar(formulario, "Pedido 15")
            ' Sale 15's three paella units, all in dispatch 1, are served one by one; after a
            ' reload its tile is gone and it joins sale 20 in the served list.
            For fila = 0 To 2
                Clic(formulario.grid_Detalles, fila)
            Next
            formulario.cargarGrid()
            Assert.Equal({"Pedido 12"}, Tiles(formulario))
            Assert.Equal({15L, 20L}, Columna(formulario.grid_cabecera, "numPedido"))

            formulario.btnPedidosServidos.PerformClick()
            Assert.True(formulario.grid_cabecera.Visible)
            Clic(formulario.grid_cabecera, 0)
            Assert.Equal("15", formulario.lblNumPedido.Text)
            Assert.True(formulario.PanelGrid.Visible)
            ' Opening from the served list keeps dispatch 1 rather than -1, which would open every
            ' dispatch of the sale.
            Assert.Equal(1L, Miembro(formulario, "valorEnvio"))
            ' It opens on the served filter, with the hours the units were served.
            Assert.Equal({1, 2, 3}, Columna(formulario.grid_Detalles, "LINEA"))
            Assert.DoesNotContain("", Columna(formulario.grid_Detalles, "hoservido"))
            Assert.Equal(Color.Orange, formulario.btnVerServidos.BackColor)

            ' This button leaves the served list and shows the tiles again.
            formulario.btnMostrarSinServir.PerformClick()
            Assert.False(formulario.grid_cabecera.Visible)
            Assert.True(formulario.PanelVentasACtivas.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub LasUnidadesNegativasSonFilasSinNotasLasLineasIncompletasNoParanLaCargaYUnaVentaCeroNoCargaNada()
        ' Sale 30 has wine with -2 units, a dish with no name and a line with no units, plus a
        ' note on the wine.
        Using formulario = Arrancar("INSERT INTO DestinoPedidos (NumVenta, IdEnvio, Linea, NumProducto, CodProd, Denom, Unidades, Fecha) VALUES (30, 1, 1, 1, 106, 'Vino', -2, '14:00'), (30, 1, 2, 2, 107, NULL, 1, '14:00'), (30, 1, 3, 3, 108, 'Pan', NULL, '14:00')",
                                    "INSERT INTO LineasPedido (NumVenta, IdEnvio, Linea, NumProducto, Codigo, Tipo, Observaciones) VALUES (30, 1, 1, 1, 106, 5, 'anulado')")
            Assert.Equal({"Pedido 30"}, Tiles(formulario))
            Tocar(formulario, "Pedido 30")
            ' A dish with no name still shows its unit; a line with no units shows nothing.
            Assert.Equal({-2, -1, 1}, Columna(formulario.grid_Detalles, "LINEA"))
            Assert.Equal({-1, -1, 1}, Columna(formulario.grid_Detalles, "UNIDADES"))
            Assert.Equal({"Vino", "Vino", ""}, Columna(formulario.grid_Detalles, "DENOMINACION"))

            ' Sale 0 is expected to leave the grid as it was, still three rows, instead of
            ' clearing it.
            formulario.ObtenerDatosDetalle(0, formulario.grid_Detalles, -1, 1)
            Assert.Equal(3, formulario.grid_Detalles.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub LasFilasDeNotasNoCuentanComoUnidades()
        Using formulario = Arrancar(Pedidos)
            ' A row with ORDEN -1 is a note row, so with only that row nothing is left to serve
            ' and the total is 0; a row with ORDEN 1 counts as one unserved unit.
            formulario.grid_Detalles.Rows.Add()
            formulario.grid_Detalles.Rows(0).Cells("ORDEN").Value = -1
            Assert.True(formulario.ComprobarEstanServidos())
            Assert.Equal(0, formulario.CalcularTotal())
            formulario.grid_Detalles.Rows.Add()
            formulario.grid_Detalles.Rows(1).Cells("ORDEN").Value = 1
            Assert.False(formulario.ComprobarEstanServidos())
            Assert.Equal(1, formulario.CalcularTotal())
        End Using
    End Sub

End Class
