' Shows kitchen orders on a touch screen. cargarGrid reads the pending lines of DestinoPedidos,
' shows one tile per sale that still has units to serve, and lists the fully served dispatches in
' grid_cabecera. Tapping a tile or a grid row sets the shared Valor and valorEnvio. AbrirPedido,
' the detail filters and kitchen printing all read those two values. tmrActualizar counts
' SegCorrientes down and reloads at zero, while the configuration panel stops that timer and saves
' its settings to the TABLA_IDIOMA row of the current idioma. Kitchen tickets are sent either as
' ESC/POS text or drawn through a PrintDocument, depending on the mode stored for the printer.
Imports PanelTactil2017
Imports UtilidadesNet
Imports PanelTactilTicket

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"


    ''' <summary>
    ''' Connection that every query and update in this form goes through.
    ''' </summary>
    Private dbl As ConexionNet
    ''' <summary>
    ''' True after the pending view is opened, and set False each time the timer reloads.
    ''' </summary>
    Private primeraCarga As Boolean

    ''' <summary>
    ''' When True, leaving the configuration shows a restart notice.
    ''' </summary>
    Private r350Instalada As Boolean
    Private colorSel As Color
    Private colorMesaSel As Color
    ''' <summary>
    ''' Tag of the last colour button pressed; the settings statements save it as ultCodigoZona.
    ''' </summary>
    Private seleccionada As Integer
    ''' <summary>
    ''' Seconds left before the next automatic reload, mirrored in lblSegActualizacion.
    ''' </summary>
    Dim SegCorrientes As Integer


    ''' <summary>
    ''' Picks the row in TABLA_IDIOMA, TABLA_DIRECTO_IMP and TABLA_IMP_RED; its quotes are doubled
    ''' wherever it enters SQL.
    ''' </summary>
    Dim idioma As String
    ''' <summary>
    ''' Set by imprimirEnvioCocina before each print, together with imp_cocina.
    ''' </summary>
    Private secuenciaCorteCocina As String
    Private imp_cocina As String

    Dim colorezar As ColorearNet
    ''' <summary>
    ''' Cleared in FormClosing.
    ''' </summary>
    Private Shared frmPrincipalInstancia As frmPrincipal


#End Region

    Public WithEvents grid_cabecera As DataGridView

    ''' <summary>
    ''' Highlights this filter, empties grid_Detalles and refills it with mode 2, the units still to
    ''' serve; btnVerServidos does the same with mode 3. AbrirPedido calls these handlers directly.
    ''' </summary>
    Private Sub btnVerNoServidos_Click(sender As Object, e As EventArgs) Handles btnVerNoServidos.Click

        btnVerTodo.BackColor = colorezar.ObtenercolorFondoBoton
        btnVerNoServidos.BackColor = colorezar.ObtenerColor_Foco
        btnVerServidos.BackColor = colorezar.ObtenercolorFondoBoton
        ' Rows are removed one at a time from the top until none remain.
        While grid_Detalles.Rows.Count > 0
            grid_Detalles.Rows.RemoveAt(0)
        End While

        ObtenerDatosDetalle(Valor, grid_Detalles, valorEnvio, 2)
        grid_Detalles.ClearSelection()
    End Sub

    Private Sub btnVerServidos_Click(sender As Object, e As EventArgs) Handles btnVerServidos.Click
        btnVerTodo.BackColor = colorezar.ObtenercolorFondoBoton
        btnVerNoServidos.BackColor = colorezar.ObtenercolorFondoBoton
        btnVerServidos.BackColor = colorezar.ObtenerColor_Foco
        While grid_Detalles.Rows.Count > 0
            grid_Detalles.Rows.RemoveAt(0)
        End While

        ObtenerDatosDetalle(Valor, grid_Detalles, valorEnvio, 3)
        grid_Detalles.ClearSelection()
    End Sub


    ''' <summary>
    ''' Returns numMesa from the first TABLA_VENTAS row with this codigo. It returns an empty string
    ''' when no row matches or the value is null. The kitchen ticket calls it with 0.
    ''' </summary>
    Public Function numMesaXCodigo(ByVal codMesa As Long) As String
        Dim resultado As String = ""

        Dim strConsulta = "select * from " & TABLA_VENTAS & " where codigo=" & codMesa
        Dim datosLeidos = dbl.ConsultaBD_DataTableReader(strConsulta)
        If datosLeidos.Read Then
            resultado = IIf(IsDBNull(datosLeidos("numMesa")), "", datosLeidos("numMesa"))
        End If
        datosLeidos.Close()
        Return resultado
    End Function
    ''' <summary>
    ''' Same lookup as numMesaXCodigo, for the name column of TABLA_ZONAS_VENTAS.
    ''' </summary>
    Public Function nomSalonXCodigo(ByVal codSalon As Long) As String
        Dim resultado As String = ""

        Dim strConsulta = "Select * from " & TABLA_ZONAS_VENTAS & " where codigo=" & codSalon
        Dim datosLeidos = dbl.ConsultaBD_DataTableReader(strConsulta)
        If datosLeidos.Read Then
            resultado = IIf(IsDBNull(datosLeidos("nombre")), "", datosLeidos("nombre"))
        End If
        datosLeidos.Close()
        Return resultado
    End Function


    ''' <summary>
    ''' Each tick either counts down or reloads. Starting from a Tag of 15, fifteen ticks bring
    ''' SegCorrientes to 0 and the sixteenth tick reloads and restarts the count. A Tag that
    ''' converts to 0 makes every tick reload.
    ''' </summary>
    Private Sub tmrActualizar_Tick(sender As Object, e As EventArgs) Handles tmrActualizar.Tick
        If SegCorrientes > 0 Then
            SegCorrientes -= 1
            lblSegActualizacion.Text = SegCorrientes
        Else

            Dim colLineas As New List(Of Object)

            ' Tiles are emptied before cargarGrid rebuilds them.
            PanelVentasACtivas.MostrarLista(colLineas)

            primeraCarga = False
            cargarGrid()

            SegCorrientes = lblSegundos.Tag
            lblSegActualizacion.Text = SegCorrientes
        End If

    End Sub

    Private Sub tmrHora_Tick(sender As Object, e As EventArgs) Handles tmrHora.Tick
        lblHora.Text = String.Format("{0}", DateTime.Now)
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        frmSolicitar.Show()
    End Sub

    Private Sub bt_salir_salones_Click(sender As Object, e As EventArgs) Handles bt_salir_salones.Click
        Me.Close()
    End Sub

    ''' <summary>Opens another database; its name goes to lblCarpeta when it opened.</summary>
    Private Sub cmdCrearConexion_Click(sender As Object, e As EventArgs) Handles cmdCrearConexion.Click
        ' AbrirConexion may replace conexionBD. Comparing references detects a new object, so the
        ' label changes only for a new connection that is open.
        Dim anterior = conexionBD
        AbrirConexion()
        If conexionBD IsNot anterior AndAlso conexionBD.State = ConnectionState.Open Then lblCarpeta.Text = obtenerNombreBD()
    End Sub

    ''' <summary>Without scroll bars on the touch screen, these page grid_Detalles up and down.</summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click, Button11.Click
        ' Button10 pages back and Button11 pages forward.
        PasarPagina(grid_Detalles, If(sender Is Button10, -1, 1))
    End Sub

    ''' <summary>These page the orders list that shows: grid_cabecera or the tiles.</summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click, Button13.Click
        Dim sentido As Integer = If(sender Is Button12, -1, 1)
        If grid_cabecera.Visible Then
            PasarPagina(grid_cabecera, sentido)
        Else
            ' AutoScrollPosition reads back a negative offset but is set with a positive one, so
            ' subtracting Y gives the current offset before a page is added. Example: scrolled 300
            ' px with a client height of 400, Button13 sets 700 and Button12 sets -100.
            PanelVentasACtivas.AutoScrollPosition = New Point(0, sentido * PanelVentasACtivas.ClientSize.Height - PanelVentasACtivas.AutoScrollPosition.Y)
        End If
    End Sub

    ''' <summary>
    ''' Makes current the last row of the next page, which the grid scrolls to its bottom, or the first
    ''' row of the previous page, which it scrolls to its top: Mono doesn't scroll when
    ''' FirstDisplayedScrollingRowIndex is set. A current cell raises no CellClick.
    ''' </summary>
    Private Sub PasarPagina(grid As DataGridView, sentido As Integer)
        If grid.Rows.Count = 0 Then Exit Sub
        ' Counts only fully shown rows; the minimum of 1 still moves a grid too short to show one
        ' whole row.
        Dim pagina As Integer = Math.Max(1, grid.DisplayedRowCount(False))
        ' Example: the first shown row is 10 and 5 rows fit. Forward targets 10+9=19, the last row
        ' of rows 15–19. Back targets 10−5=5, the first row of rows 5–9.
        Dim fila As Integer = grid.Rows.GetFirstRow(DataGridViewElementStates.Displayed) + If(sentido > 0, 2 * pagina - 1, -pagina)
        ' The target is clamped to the existing rows, so the first and last pages stop at the
        ' ends. The cell is taken from the first visible column because CurrentCell can't be a
        ' hidden cell.
        grid.CurrentCell = grid.Rows(Math.Max(0, Math.Min(grid.Rows.Count - 1, fila))).Cells(grid.Columns.Cast(Of DataGridViewColumn)().First(Function(columna) columna.Visible).Index)
        ' Leaves no row highlighted after paging.
        grid.ClearSelection()
    End Sub

    ''' <summary>
    ''' Settings cover panel_salones, and no reload runs while the panel is open. The panel is
    ''' closed by CerrarPanelConfig, or by btnSalirConfig, which saves the settings.
    ''' </summary>
    Private Sub btnConfiguracion_Click(sender As Object, e As EventArgs) Handles btnConfiguracion.Click
        PanelConfig.Location = panel_salones.Location
        PanelConfig.Height = panel_salones.Height - PanelConfig.Top
        PanelConfig.Visible = True
        btnConfiguracion.Visible = False
        bt_salir_salones.Visible = False
        btnSalirConfig.Visible = True
        tmrActualizar.Enabled = False
        PanelGrid.Visible = False
    End Sub

    Private Sub PanelVentasACtivas_ObjetoSeleccionado(sender As Object, obj As PanelTactilTicket.ObjetoPanel) Handles PanelVentasACtivas.ObjetoSeleccionado

        ' Built in cargarGrid: Valor0 is the sale number, Valor1 the caption "Pedido n", Valor2
        ' the colour as an ARGB number.
        Dim dy As BDConsultas.DyValor
        dy = obj.Valor
        ' The sale number is passed through CodigoSalon so that PantallaInicial opens this sale.
        CodigoSalon = dy.Valor0

        lblNomZona.Text = dy.Valor1
        If dy.Valor2.Length > 0 Then
            ' Alpha is forced to 255 so the stored colour is drawn opaque; with no colour stored,
            ' Transparent is used.
            colorMesaSel = Color.FromArgb(255, Color.FromArgb(dy.Valor2))
        Else
            colorMesaSel = Color.Transparent
        End If

        PanelGrid.Visible = False

        LimpiarPantalla()
        PantallaInicial()

    End Sub
    ''' <summary>
    ''' Stores the chosen zone and writes the same settings as btnSalirConfig. It then redraws
    ''' through LimpiarPantalla and PantallaInicial.
    ''' </summary>
    Private Sub PanelGrid_ObjetoSeleccionado(sender As Object, obj As PanelTactil2017.ObjetoPanel)

        ValorZona = CLng(obj.Valor)

        lblNomZona.Text = obtenerNomZonaXCodigo(ValorZona)
        Dim linea As String = ""

        ' Val reads the leading number of the label, so "15 Seg" saves 15. Each assignment is
        ' followed by SEP_BD.
        linea = "update " & TABLA_IDIOMA & " set" & " ultCodigoZona=" & seleccionada & SEP_BD & " , " & "ultTipoVistaZona=" & ValorZona & SEP_BD & " , " & "ultSegRefresco_vistaZona=" & Val(lblSegundos.Text) & SEP_BD & " , activarSegActualizacion=" &
            BtnOnOffTotal.Valor & SEP_BD & " , pedirPwdAnular=" & BtnOnOffPwd.Valor & SEP_BD 'separo las instrucciones con comas

        ' Updates only the row of the current idioma.
        dbl.Update_BD_Local(TABLA_IDIOMA, linea, "", False, "where idioma='" & Replace(idioma, "'", "''") & "'", False, "", "", "", -1)

        LimpiarPantalla()
        PantallaInicial()

    End Sub


    ''' <summary>
    ''' Clears the sale labels, the tiles and grid_Detalles; cargarGrid fills the tiles again
    ''' afterwards.
    ''' </summary>
    Public Sub LimpiarPantalla()
        lblNomMesa.Text = ""
        lblSalon.Text = ""
        PanelVentasACtivas.MostrarLista(New List(Of Object))
        PanelVentasACtivas.MostrarLista(New List(Of Object))
        If grid_Detalles.Rows.Count > 0 Then grid_Detalles.Rows.Clear()

    End Sub

    ''' <summary>
    ''' Opens the sale of the tile last tapped, all its dispatches, or else shows the zone's name; then
    ''' reloads the orders.
    ''' </summary>
    Public Sub PantallaInicial()
        ' CodigoSalon is above 0 only after a tile tap. Resetting it to 0 means the next call
        ' shows the zone name instead of reopening the same sale. valorEnvio -1 means every
        ' dispatch of the sale.
        If CodigoSalon > 0 Then
            Valor = CodigoSalon
            valorEnvio = -1
            CodigoSalon = 0
            AbrirPedido()
        Else
            lblNomZona.Text = obtenerNomZonaXCodigo(ValorZona)
        End If
        ' The tiles and grid_cabecera are reloaded in both branches.
        cargarGrid()
    End Sub

    ''' <summary>Shows the open sale (Valor, valorEnvio) with its units still to serve, or its served ones.</summary>
    Private Sub AbrirPedido(Optional servidos As Boolean = False)
        lblNumPedido.Text = Valor
        lblNumPedido.Visible = True
        PanelGrid.Visible = True
        ' Calling the filter handlers keeps the colours of the three filter buttons in step with
        ' what grid_Detalles shows.
        If servidos Then btnVerServidos_Click(btnVerServidos, EventArgs.Empty) Else btnVerNoServidos_Click(btnVerNoServidos, EventArgs.Empty)
        lblTotal.Text = CalcularTotal()
    End Sub

    Private Sub grid_cabecera_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_cabecera.CellClick
        ' The header row has index -1 and is ignored. PasarPagina changes CurrentCell, which
        ' raises no CellClick, so paging never opens a dispatch.
        If e.RowIndex > -1 Then
            Valor = grid_cabecera.Rows(e.RowIndex).Cells("numPedido").Value
            valorEnvio = grid_cabecera.Rows(e.RowIndex).Cells("numEnvio").Value
            ' grid_cabecera lists only fully served dispatches, so the served filter is opened.
            AbrirPedido(True)
        End If
    End Sub

    ''' <summary>
    ''' Shows a tile for each active order that has units still to serve, and lists in grid_cabecera
    ''' the dispatches whose units are all served.
    ''' </summary>
    Public Sub cargarGrid()
        ' Each dispatch: sale, dispatch, hour, and whether all its units are served.
        Dim envios As New Dictionary(Of String, Object())
        ' Only lines with MESA=0 and estado=1 are read. The ordering keeps each sale's dispatches
        ' together, and the first line of each dispatch supplies its date.
        Dim lineas = dbl.ConsultaBD_DataTableReader("select * from DestinoPedidos where MESA=0 and estado=1 order by numventa,idenvio,linea")
        While lineas.Read
            ' A line lacking unidades, NumProducto or IdEnvio is skipped and cannot create or mark
            ' a dispatch.
            If Not IsDBNull(lineas("unidades")) And Not IsDBNull(lineas("NumProducto")) And Not IsDBNull(lineas("IdEnvio")) Then
                Dim clave As String = lineas("numventa") & ";" & lineas("IdEnvio")
                ' A new dispatch starts with its all-served flag at True.
                If Not envios.ContainsKey(clave) Then envios(clave) = {lineas("numventa"), lineas("IdEnvio"), lineas("fecha"), True}
                ' Units are numbered as ObtenerDatosDetalle does: 1 to n, or n to -1 when negative.
                Dim unidades As Integer = lineas("unidades")
                ' Example ranges: 3 units gives 1..3, and -2 gives -2..-1. 0 gives 0..-1, which
                ' has no iterations, so a zero-unit line leaves the flag as it was.
                For unidad = Math.Min(1, unidades) To Math.Max(-1, unidades)
                    ' Once the flag is False, AndAlso stops further estaServido calls for that
                    ' dispatch.
                    If envios(clave)(3) AndAlso Not estaServido(lineas("numventa"), lineas("NumProducto"), unidad, lineas("IdEnvio")) Then envios(clave)(3) = False
                Next
            End If
        End While
        lineas.Close()

        Dim ventas As New List(Of Long)
        Dim tiles As New List(Of Object)
        grid_cabecera.Rows.Clear()
        ' Served dispatches become grid rows. The others give one tile per sale, dated by the
        ' first pending dispatch met, so a sale can show both a tile and served rows.
        For Each envio In envios.Values
            If envio(3) Then
                grid_cabecera.Rows.Add(envio(0), envio(1), envio(2))
            ElseIf Not ventas.Contains(envio(0)) Then
                ventas.Add(envio(0))
                ' Valor2 carries colorSel; it is read back when the tile is tapped.
                Dim dy As New BDConsultas.DyValor With {.Valor0 = envio(0), .Valor1 = "Pedido " & envio(0), .Valor2 = colorSel.ToArgb()}
                tiles.Add(New PanelTactilTicket.ObjetoPanel With {.Valor = dy, .Texto = dy.Valor1 & vbNewLine & envio(2)})
            End If
        Next
        PanelVentasACtivas.MostrarLista(tiles)
        ' The message shows only in the tile view with no tiles; the served view hides the panel,
        ' so it stays off there.
        lblNoTienePendientes.Visible = tiles.Count = 0 And PanelVentasACtivas.Visible
    End Sub

    ''' <summary>
    ''' Returns the zone's name from TABLA_ZONAS_VENTAS, or an empty string when there is no row or
    ''' the name is null.
    ''' </summary>
    Public Function obtenerNomZonaXCodigo(ByVal codzona As Long) As String

        Dim resultado As String = ""

        Dim datoLeido = dbl.ConsultaBD_DataTableReader("select * from " & TABLA_ZONAS_VENTAS & " where codigo=" & codzona)
        If datoLeido.Read Then
            If Not IsDBNull(datoLeido("nombre")) Then resultado = datoLeido("nombre")

        End If
        datoLeido.Close()

        Return resultado

    End Function
    ''' <summary>
    ''' Saves the panel's settings and the printer setting, shows a notice if r350Instalada is set,
    ''' then closes the form.
    ''' </summary>
    Private Sub btnSalirConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalirConfig.Click
        Dim linea As String = ""

        linea = "update " & TABLA_IDIOMA & " set" & " ultCodigoZona=" & seleccionada & SEP_BD & " , " & "ultTipoVistaZona=" & ValorZona & SEP_BD & " , " & "ultSegRefresco_vistaZona=" & Val(lblSegundos.Text) & SEP_BD & " , activarSegActualizacion=" &
            BtnOnOffTotal.Valor & SEP_BD & " , pedirPwdAnular=" & BtnOnOffPwd.Valor & SEP_BD 'separo las instrucciones con comas

        dbl.Update_BD_Local(TABLA_IDIOMA, linea, "", False, "where idioma='" & Replace(idioma, "'", "''") & "'", False, "", "", "", -1)

        ' Called directly so the printer setting is written even when its switch was not touched.
        BtnOnOffUsarImpresora_CambiaValor()

        If r350Instalada = True Then MsgBox("Debe reiniciar la aplicacion para que surjan efecto los cambios", MsgBoxStyle.Information, "Informacion")
        PanelConfig.Visible = False
        Me.Close()
    End Sub

    Private Sub btnColor6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnColor6.Click, btnColor5.Click, btnColor4.Click, btnColor3.Click, btnColor2.Click, btnColor1.Click


        ' Late-bound read of the pressed button's Tag; it is saved when the panel is left or a
        ' zone is chosen.
        seleccionada = sender.Tag
        btnColorSel.BackColor = sender.BackColor

    End Sub
    Private Sub SelectorSeg_Scroll(sender As Object, e As EventArgs) Handles SelectorSeg.Scroll
        ' Settings saving parses this text back with Val.
        lblSegundos.Text = SelectorSeg.Value & " Seg"
    End Sub

    ''' <summary>
    ''' Pending view: the tiles and the timer are on and both lists are emptied. PantallaInicial
    ''' then reloads and reopens a sale only if one was tapped.
    ''' </summary>
    Private Sub btnMostrarSinServir_Click(sender As Object, e As EventArgs) Handles btnMostrarSinServir.Click

        tmrActualizar.Enabled = True
        PanelVentasACtivas.Visible = True
        btnMostrarSinServir.BackColor = colorSel
        btnPedidosServidos.BackColor = Color.White
        grid_cabecera.Visible = False
        PanelGrid.Visible = False
        lblNumPedido.Visible = False
        bt_enviarcocina.Text = "Enviar a Cocina"
        Dim colLineas As New List(Of Object)
        PanelVentasACtivas.MostrarLista(colLineas)

        While grid_Detalles.Rows.Count > 0
            grid_Detalles.Rows.RemoveAt(0)
        End While

        primeraCarga = True
        PantallaInicial()

    End Sub

    ''' <summary>
    ''' Served view: the timer stops, so grid_cabecera keeps what the last cargarGrid loaded. The
    ''' send button is hidden.
    ''' </summary>
    Private Sub btnPedidosServidos_Click(sender As Object, e As EventArgs) Handles btnPedidosServidos.Click
        tmrActualizar.Enabled = False
        PanelVentasACtivas.Visible = False
        btnMostrarSinServir.BackColor = Color.White
        btnPedidosServidos.BackColor = colorSel
        lblNoTienePendientes.Visible = False
        grid_cabecera.Visible = True
        grid_cabecera.Location = PanelVentasACtivas.Location
        PanelGrid.Visible = False
        lblNumPedido.Visible = False
        bt_enviarcocina.Text = "Enviar a Barra"
        bt_enviarcocina.Visible = False

    End Sub

    Private Sub btnUtilizarVisor_CambiaValor() Handles btnUtilizarVisor.CambiaValor

        ' These statements have no WHERE, so every row of TABLA_PRINCIPAL is updated. -1 is
        ' written for on and 0 for off. Switching on also blanks instVisorcocina.
        If btnUtilizarVisor.Valor = True Then
            dbl.GrabacionBD("UPDATE " & TABLA_PRINCIPAL & " set " & "UtilizarVisorCocina=-1" & SEP_BD)
            dbl.GrabacionBD("UPDATE " & TABLA_PRINCIPAL & " set " & "instVisorcocina=''" & SEP_BD)

        Else
            dbl.GrabacionBD("UPDATE " & TABLA_PRINCIPAL & " set " & "UtilizarVisorCocina=0" & SEP_BD)

        End If

    End Sub

    ''' <summary>Saves the printer setting when it is switched; leaving the panel saves it too.</summary>
    Private Sub BtnOnOffUsarImpresora_CambiaValor() Handles BtnOnOffUsarImpresora.CambiaValor

        ' Every call writes the LEER_CAJON_dinero statement to every row. Only when the switch is
        ' on is the Campo_Comando_Cajon column also blanked.
        If BtnOnOffUsarImpresora.Valor = True Then
            dbl.GrabacionBD("UPDATE " & TABLA_PRINCIPAL & " set " & "LEER_CAJON_dinero=" & SEP_BD)
            dbl.GrabacionBD("UPDATE " & TABLA_PRINCIPAL & " set " & Campo_Comando_Cajon & "=''" & SEP_BD)

        Else
            dbl.GrabacionBD("UPDATE " & TABLA_PRINCIPAL & " set " & "LEER_CAJON_dinero=" & SEP_BD)

        End If

    End Sub

    ''' <summary>
    ''' A tap on the panel background closes it without saving, restarts the reload timer and shows
    ''' PanelGrid again.
    ''' </summary>
    Private Sub CerrarPanelConfig(sender As Object, e As EventArgs) Handles PanelConfig.Click
        PanelConfig.Visible = False
        btnConfiguracion.Visible = True
        bt_salir_salones.Visible = True
        tmrActualizar.Enabled = True
        PanelGrid.Visible = True

    End Sub

    Private Sub frmPrincipal_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        frmPrincipalInstancia = Nothing
    End Sub

    Private Sub bt_enviarcocina_Click(sender As Object, e As EventArgs) Handles bt_enviarcocina.Click

        ' A ticket is printed only if some row holds a value in its imp cell; an empty grid prints
        ' nothing.
        If grid_Detalles.Rows.Count > 0 Then

            Dim hayComida As Boolean = False

            For Each fila As DataGridViewRow In grid_Detalles.Rows
                If Not IsNothing(fila.Cells("imp").Value) Then
                    hayComida = True
                    Exit For
                End If
            Next

            If hayComida Then

                imprimirEnvioCocina()
            End If

        End If


    End Sub

    ''' <summary>
    ''' Refills grid_Detalles with the units still to serve for the current Valor and valorEnvio,
    ''' leaving the filter button colours unchanged.
    ''' </summary>
    Public Sub recargarGrids()
        While grid_Detalles.Rows.Count > 0
            grid_Detalles.Rows.RemoveAt(0)
        End While

        ObtenerDatosDetalle(Valor, grid_Detalles, valorEnvio, 2)
        grid_Detalles.ClearSelection()

    End Sub

    ''' <summary>
    ''' Returns the cut sequence stored for this zone and language, or an empty string when there is
    ''' none.
    ''' </summary>
    Public Function obtenerSecuenciaCorte(ByVal zona As Long) As String

        Dim consulta As String = "select * from " & TABLA_DIRECTO_IMP & " where codZonaImp=" & zona & " and idioma='" & Replace(idioma, "'", "''") & "'"
        Dim datosLeidos = dbl.ConsultaBD_DataTableReader(consulta)
        Dim resultado As String = ""
        If datosLeidos.Read Then
            resultado = IIf(IsDBNull(datosLeidos("secuenciaCorte")), "", datosLeidos("secuenciaCorte"))

        End If
        datosLeidos.Close()
        Return resultado

    End Function
    ''' <summary>
    ''' Returns 1 when modoImpresion is "escpos" in any letter case and 2 otherwise. A missing row
    ''' or a null value counts as GDI, giving 2.
    ''' </summary>
    Public Function ObtenerModoImpresion(ByVal nombre As String) As Integer
        Dim resultado As Integer = 2
        Dim modo As String = "GDI"

        Dim strConsulta = "Select modoImpresion from " & TABLA_IMP_RED & " where nombre='" & Replace(nombre, "'", "''") & "' and idioma='" & Replace(idioma, "'", "''") & "'"

        Dim rs As DataTableReader = dbl.ConsultaBD_DataTableReader(strConsulta)
        If rs.Read Then modo = IIf(IsDBNull(rs("modoImpresion")), "GDI", rs("modoImpresion"))
        rs.Close()
        If LCase(modo) = "escpos" Then resultado = 1

        Return resultado

    End Function
    ''' <summary>The kitchen ticket of the open sale, numCaracteres_ImpCocina characters wide.</summary>
    Public Function leerCabeceraImpresionCocina() As String
        ' The ticket uses the current Valor, valorEnvio and ValorZona, the zone's name, and the
        ' table number looked up with code 0.
        Return ObtenerTextoCocina(numCaracteres_ImpCocina, Valor, 0, valorEnvio, ValorZona, obtenerNomZonaXCodigo(ValorZona), 0, numMesaXCodigo(0), "", "")
    End Function

    ''' <summary>Draws the kitchen ticket on the page in FuenteImpCocina (the graphic path).</summary>
    Private Sub ImprimirCocina(sender As Object, e As Printing.PrintPageEventArgs)
        ' Draws the whole ticket once at the top-left margin in 9-point type. HasMorePages stays
        ' false, so a single page is printed.
        Using fuente As New Font(FuenteImpCocina, 9)
            e.Graphics.DrawString(leerCabeceraImpresionCocina(), fuente, Brushes.Black, e.MarginBounds.Location)
        End Using
    End Sub

    ''' <summary>
    ''' Fetches the printer for kind 5, the cut sequence for zone 2 and the printer's mode, then
    ''' prints the ticket. With an empty printer name nothing is printed, and every path returns an
    ''' empty string.
    ''' </summary>
    Public Function imprimirEnvioCocina() As String
        Dim res As String = ""
        imp_cocina = obtenerImpresora(dbl, 5, FuenteImpCocina, numCaracteres_ImpCocina)
        secuenciaCorteCocina = obtenerSecuenciaCorte(2)

        Dim modo As Integer = ObtenerModoImpresion(imp_cocina)
        Dim textoComanda As String
        If imp_cocina.Length > 0 Then

            Dim noMod As Boolean = True

            If noMod = True Then

                If modo = 1 Then

                    textoComanda = leerCabeceraImpresionCocina()
                    ' ESC/POS path: an empty ticket sends nothing; otherwise three line feeds are
                    ' appended before sending.
                    If textoComanda.Length > 0 Then
                        textoComanda &= vbLf & vbLf & vbLf

                        imprimirESCPos(textoComanda, imp_cocina, secuenciaCorteCocina, False, -1, Nothing, 0)
                    End If
                Else

                    ' Printer names containing "onenote" in any letter case get no graphic job.
                    If Not LCase(imp_cocina).Contains("onenote") Then

                        ' activa la impresion sin recibo, en tamaño a grafico
                        Dim documento As New Printing.PrintDocument()
                        documento.PrinterSettings.PrinterName = imp_cocina
                        ' StandardPrintController prints without showing a progress dialog.
                        documento.PrintController = New System.Drawing.Printing.StandardPrintController()
                        Dim ps As New Printing.PaperSource
                        ps.SourceName = "Automatically Select"
                        ps.RawKind = 276
                        documento.DefaultPageSettings.PaperSource = ps


                        ' Print raises PrintPage, which ImprimirCocina handles to draw the ticket.
                        AddHandler documento.PrintPage, AddressOf ImprimirCocina

                        documento.Print()

                        ' After the graphic job, the cut is sent only when a sequence is stored
                        ' for zone 2.
                        If secuenciaCorteCocina.Length > 0 Then CortarTicket(imp_cocina, secuenciaCorteCocina, "")

                    End If

                End If

            End If

        End If

        Return res

    End Function

End Class
