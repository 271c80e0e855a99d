''' <summary>
''' Tests of the configuration panel, the zone pictures and the page buttons, each starting the main
''' form with Entorno's Arrancar on a new database and checking both the controls and the rows that
''' Leer reads back. Settings are changed through the panel's buttons and through private handlers
''' reached by Miembro. Then the form is closed and started again with Reanudar on the same
''' database, so the assertions on the second form check what was kept across a restart.
''' </summary>
Public Class ConfiguracionTests

    <Fact>
    Public Sub LosAjustesSeGuardanAlSalirYSeLeenAlArrancarDeNuevo()
        Dim formulario = Arrancar(Pedidos)
        ' Seeds a drawer command so the check below can see it emptied; the test expects that to
        ' happen while the panel is still open, before its exit button.
        Ejecutar("UPDATE Principal SET ComandoCajon = '27,112'")
        formulario.btnConfiguracion.PerformClick()
        formulario.SelectorSeg.Value = 45
        ' Setting Value does not raise Scroll, so the handler is called by reflection, as a drag
        ' of the slider would call it.
        Miembro(formulario, "SelectorSeg_Scroll", formulario.SelectorSeg, EventArgs.Empty)
        formulario.btnColor3.PerformClick()
        formulario.BtnOnOffTotal.PerformClick()
        formulario.BtnOnOffUsarImpresora.PerformClick()
        formulario.btnUtilizarVisor.PerformClick()
        Assert.Equal("", Leer("select ComandoCajon from Principal"))
        formulario.btnSalirConfig.PerformClick()
        ' The panel's exit button is expected to dispose the whole form, not only hide the panel.
        Assert.True(formulario.IsDisposed)

        ' The 45 seconds, the Khaki of the third colour button and the two switches turned off
        ' must come back on a new form.
        Using formulario2 = Reanudar()
            Assert.Equal(45, formulario2.SelectorSeg.Value)
            Assert.Equal("45 Seg", formulario2.lblSegundos.Text)
            Assert.Equal(Color.Khaki, formulario2.btnColorSel.BackColor)
            Assert.False(formulario2.BtnOnOffTotal.Valor)
            Assert.False(formulario2.btnUtilizarVisor.Valor)
        End Using
    End Sub

    <Fact>
    Public Sub ElPanelSeCierraSinGuardarYSalirCierraElPrograma()
        Dim formulario = Arrancar(Pedidos)
        formulario.btnConfiguracion.PerformClick()
        formulario.BtnOnOffTotal.PerformClick()
        ' The panel has no PerformClick, so Clic raises its Click; this is expected to close it
        ' without saving, so the timer runs again and ActivarSegActualizacion still reads 1.
        Clic(formulario.PanelConfig)
        Assert.False(formulario.PanelConfig.Visible)
        Assert.True(formulario.tmrActualizar.Enabled)
        Assert.Equal(1L, Leer("select ActivarSegActualizacion from Idiomas"))
        formulario.bt_salir_salones.PerformClick()
        Assert.True(formulario.IsDisposed)
    End Sub

    <Fact>
    Public Sub LaZonaElegidaSeGuardaEnVistasYSeMuestra()
        Using formulario = Arrancar(Pedidos)
            Clic(formulario.PictureBox3)
            ' Zone 4 is Terraza in the Pedidos rows; the choice is kept in Vistas under group 1,
            ' the BD_idGrupo that Arrancar writes to Visor.ini.
            Assert.Equal(4L, Leer("select CodigoDeZona from Vistas where Grupo = 1"))
            Assert.Equal("Terraza", formulario.lblNomZona.Text)
            Clic(formulario.PictureBox4)
            Assert.Equal(5L, Leer("select CodigoDeZona from Vistas where Grupo = 1"))
            Assert.Equal("Barra", formulario.lblNomZona.Text)
        End Using
    End Sub

    <Fact>
    Public Sub LosBotonesDeDesplazamientoPasanPagina()
        ' One dish of 100 units gives enough rows that the grid has to scroll.
        Using formulario = Arrancar("INSERT INTO DestinoPedidos (NumVenta, IdEnvio, Linea, NumProducto, CodProd, Denom, Unidades, Fecha) VALUES (40, 1, 1, 1, 107, 'Croquetas', 100, '14:00')")
            Tocar(formulario, "Pedido 40")
            ' The row that the grid really shows first, once painted.
            Dim primera = Function()
                              formulario.grid_Detalles.Refresh()
                              Return formulario.grid_Detalles.Rows.GetFirstRow(DataGridViewElementStates.Displayed)
                          End Function
            ' Button11 pages down: the first shown row must move past 0, move again on a second
            ' press, and Button10 must come back to the page of the first press.
            formulario.Button11.PerformClick()
            Dim pagina = primera()
            Assert.True(pagina > 0)
            formulario.Button11.PerformClick()
            Assert.True(primera() > pagina)
            formulario.Button10.PerformClick()
            Assert.Equal(pagina, primera())
            ' Paging writes no served rows for the sale.
            Assert.Equal(0L, Leer("select count(*) from ServidosParcial where NumVenta=40"))
        End Using
    End Sub

End Class
