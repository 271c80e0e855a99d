Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnMostrarSinServir = New System.Windows.Forms.Button()
        Me.btnPedidosServidos = New System.Windows.Forms.Button()
        Me.lblNomZona = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.lblHora = New System.Windows.Forms.Label()
        Me.lblSegActualizacion = New System.Windows.Forms.Label()
        Me.lblSegundos2 = New System.Windows.Forms.Label()
        Me.btnConfiguracion = New System.Windows.Forms.Button()
        Me.bt_salir_salones = New System.Windows.Forms.Button()
        Me.panel_salones = New System.Windows.Forms.Panel()
        Me.PanelGrid = New System.Windows.Forms.Panel()
        Me.PanelConfig = New System.Windows.Forms.Panel()
        Me.lblNoTienePendientes = New System.Windows.Forms.Label()
        Me.PanelVentasACtivas = New PanelTactilTicket.PanelTactil()
        Me.grid_cabecera = New System.Windows.Forms.DataGridView()
        Me.lblNumPedido = New System.Windows.Forms.Label()
        Me.lblNomMesa = New System.Windows.Forms.Label()
        Me.lblSalon = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.btnVerTodo = New System.Windows.Forms.Button()
        Me.btnVerNoServidos = New System.Windows.Forms.Button()
        Me.btnVerServidos = New System.Windows.Forms.Button()
        Me.grid_Detalles = New System.Windows.Forms.DataGridView()
        Me.bt_enviarcocina = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.cmdCrearConexion = New System.Windows.Forms.Button()
        Me.lblCarpeta = New System.Windows.Forms.Label()
        Me.SelectorSeg = New System.Windows.Forms.TrackBar()
        Me.lblSegundos = New System.Windows.Forms.Label()
        Me.btnColor1 = New System.Windows.Forms.Button()
        Me.btnColor2 = New System.Windows.Forms.Button()
        Me.btnColor3 = New System.Windows.Forms.Button()
        Me.btnColor4 = New System.Windows.Forms.Button()
        Me.btnColor5 = New System.Windows.Forms.Button()
        Me.btnColor6 = New System.Windows.Forms.Button()
        Me.btnColorSel = New System.Windows.Forms.Button()
        Me.BtnOnOffTotal = New Visor.btnOnOff()
        Me.BtnOnOffPwd = New Visor.btnOnOff()
        Me.btnUtilizarVisor = New Visor.btnOnOff()
        Me.BtnOnOffUsarImpresora = New Visor.btnOnOff()
        Me.btnSalirConfig = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.orden = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DENOMINACION = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UNIDADES = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.hopedido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.hoservido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NUMVENTA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LINEA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ServidoParcial = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.idEnvio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.servido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.imp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.numPedido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.numEnvio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Hora = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tmrActualizar = New System.Windows.Forms.Timer(Me.components)
        Me.tmrHora = New System.Windows.Forms.Timer(Me.components)
        Me.tmrIdiomas = New System.Windows.Forms.Timer(Me.components)
        CType(Me.grid_cabecera, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grid_Detalles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SelectorSeg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel_salones.SuspendLayout()
        Me.PanelGrid.SuspendLayout()
        Me.PanelConfig.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnMostrarSinServir
        '
        Me.btnMostrarSinServir.Location = New System.Drawing.Point(5, 5)
        Me.btnMostrarSinServir.Name = "btnMostrarSinServir"
        Me.btnMostrarSinServir.Size = New System.Drawing.Size(150, 50)
        Me.btnMostrarSinServir.Text = "Sin servir"
        '
        'btnPedidosServidos
        '
        Me.btnPedidosServidos.Location = New System.Drawing.Point(160, 5)
        Me.btnPedidosServidos.Name = "btnPedidosServidos"
        Me.btnPedidosServidos.Size = New System.Drawing.Size(150, 50)
        Me.btnPedidosServidos.Text = "Servidos"
        '
        'lblNomZona
        '
        Me.lblNomZona.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblNomZona.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNomZona.Location = New System.Drawing.Point(315, 5)
        Me.lblNomZona.Name = "lblNomZona"
        Me.lblNomZona.Size = New System.Drawing.Size(220, 50)
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.SteelBlue
        Me.PictureBox3.Location = New System.Drawing.Point(540, 10)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(40, 40)
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.SeaGreen
        Me.PictureBox4.Location = New System.Drawing.Point(585, 10)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(40, 40)
        '
        'lblHora
        '
        Me.lblHora.Location = New System.Drawing.Point(630, 5)
        Me.lblHora.Name = "lblHora"
        Me.lblHora.Size = New System.Drawing.Size(190, 25)
        '
        'lblSegActualizacion
        '
        Me.lblSegActualizacion.Location = New System.Drawing.Point(630, 30)
        Me.lblSegActualizacion.Name = "lblSegActualizacion"
        Me.lblSegActualizacion.Size = New System.Drawing.Size(40, 25)
        '
        'lblSegundos2
        '
        Me.lblSegundos2.Location = New System.Drawing.Point(675, 30)
        Me.lblSegundos2.Name = "lblSegundos2"
        Me.lblSegundos2.Size = New System.Drawing.Size(100, 25)
        '
        'btnConfiguracion
        '
        Me.btnConfiguracion.Location = New System.Drawing.Point(825, 5)
        Me.btnConfiguracion.Name = "btnConfiguracion"
        Me.btnConfiguracion.Size = New System.Drawing.Size(95, 50)
        Me.btnConfiguracion.Text = "Configuración"
        '
        'bt_salir_salones
        '
        Me.bt_salir_salones.Location = New System.Drawing.Point(925, 5)
        Me.bt_salir_salones.Name = "bt_salir_salones"
        Me.bt_salir_salones.Size = New System.Drawing.Size(95, 50)
        Me.bt_salir_salones.Text = "Salir"
        '
        'panel_salones
        '
        Me.panel_salones.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblNoTienePendientes, Me.PanelVentasACtivas, Me.grid_cabecera, Me.Button12, Me.Button13})
        Me.panel_salones.Location = New System.Drawing.Point(0, 60)
        Me.panel_salones.Name = "panel_salones"
        Me.panel_salones.Size = New System.Drawing.Size(520, 680)
        '
        'PanelGrid
        '
        Me.PanelGrid.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblNumPedido, Me.lblNomMesa, Me.lblSalon, Me.lblTotal, Me.btnVerTodo, Me.btnVerNoServidos, Me.btnVerServidos, Me.grid_Detalles, Me.bt_enviarcocina, Me.Button10, Me.Button11})
        Me.PanelGrid.Visible = False
        Me.PanelGrid.Location = New System.Drawing.Point(525, 60)
        Me.PanelGrid.Name = "PanelGrid"
        Me.PanelGrid.Size = New System.Drawing.Size(495, 680)
        '
        'PanelConfig
        '
        Me.PanelConfig.Controls.AddRange(New System.Windows.Forms.Control() {Me.SelectorSeg, Me.lblSegundos, Me.btnColor1, Me.btnColor2, Me.btnColor3, Me.btnColor4, Me.btnColor5, Me.btnColor6, Me.btnColorSel, Me.BtnOnOffTotal, Me.BtnOnOffPwd, Me.btnUtilizarVisor, Me.BtnOnOffUsarImpresora, Me.btnSalirConfig, Me.cmdCrearConexion, Me.lblCarpeta, Me.Button8, Me.Label3, Me.Label5, Me.Label6, Me.Label7, Me.Label4})
        Me.PanelConfig.Visible = False
        Me.PanelConfig.Location = New System.Drawing.Point(0, 60)
        Me.PanelConfig.Name = "PanelConfig"
        Me.PanelConfig.Size = New System.Drawing.Size(1024, 680)
        '
        'lblNoTienePendientes
        '
        Me.lblNoTienePendientes.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.lblNoTienePendientes.Visible = False
        Me.lblNoTienePendientes.Location = New System.Drawing.Point(20, 20)
        Me.lblNoTienePendientes.Name = "lblNoTienePendientes"
        Me.lblNoTienePendientes.Size = New System.Drawing.Size(480, 40)
        Me.lblNoTienePendientes.Text = "No hay pedidos pendientes"
        '
        'PanelVentasACtivas
        '
        Me.PanelVentasACtivas.Location = New System.Drawing.Point(5, 5)
        Me.PanelVentasACtivas.Name = "PanelVentasACtivas"
        Me.PanelVentasACtivas.Size = New System.Drawing.Size(510, 610)
        '
        'grid_cabecera
        '
        Me.grid_cabecera.AllowUserToAddRows = False
        Me.grid_cabecera.ReadOnly = True
        Me.grid_cabecera.RowHeadersVisible = False
        Me.grid_cabecera.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grid_cabecera.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.numPedido, Me.numEnvio, Me.Hora})
        Me.grid_cabecera.Visible = False
        Me.grid_cabecera.Location = New System.Drawing.Point(5, 5)
        Me.grid_cabecera.Name = "grid_cabecera"
        Me.grid_cabecera.Size = New System.Drawing.Size(510, 610)
        '
        'lblNumPedido
        '
        Me.lblNumPedido.Font = New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold)
        Me.lblNumPedido.Location = New System.Drawing.Point(5, 5)
        Me.lblNumPedido.Name = "lblNumPedido"
        Me.lblNumPedido.Size = New System.Drawing.Size(160, 40)
        '
        'lblNomMesa
        '
        Me.lblNomMesa.Location = New System.Drawing.Point(170, 5)
        Me.lblNomMesa.Name = "lblNomMesa"
        Me.lblNomMesa.Size = New System.Drawing.Size(150, 20)
        '
        'lblSalon
        '
        Me.lblSalon.Location = New System.Drawing.Point(170, 25)
        Me.lblSalon.Name = "lblSalon"
        Me.lblSalon.Size = New System.Drawing.Size(150, 20)
        '
        'lblTotal
        '
        Me.lblTotal.Font = New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotal.Location = New System.Drawing.Point(330, 5)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(160, 40)
        '
        'btnVerTodo
        '
        Me.btnVerTodo.Location = New System.Drawing.Point(5, 50)
        Me.btnVerTodo.Name = "btnVerTodo"
        Me.btnVerTodo.Size = New System.Drawing.Size(160, 45)
        Me.btnVerTodo.Text = "Todo"
        '
        'btnVerNoServidos
        '
        Me.btnVerNoServidos.Location = New System.Drawing.Point(170, 50)
        Me.btnVerNoServidos.Name = "btnVerNoServidos"
        Me.btnVerNoServidos.Size = New System.Drawing.Size(160, 45)
        Me.btnVerNoServidos.Text = "No servidos"
        '
        'btnVerServidos
        '
        Me.btnVerServidos.Location = New System.Drawing.Point(335, 50)
        Me.btnVerServidos.Name = "btnVerServidos"
        Me.btnVerServidos.Size = New System.Drawing.Size(155, 45)
        Me.btnVerServidos.Text = "Servidos"
        '
        'grid_Detalles
        '
        Me.grid_Detalles.AllowUserToAddRows = False
        Me.grid_Detalles.ReadOnly = True
        Me.grid_Detalles.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.Transparent
        Me.grid_Detalles.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Black
        Me.grid_Detalles.RowHeadersVisible = False
        Me.grid_Detalles.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grid_Detalles.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.orden, Me.DENOMINACION, Me.UNIDADES, Me.hopedido, Me.hoservido, Me.NUMVENTA, Me.LINEA, Me.ServidoParcial, Me.idEnvio, Me.servido, Me.imp})
        Me.grid_Detalles.Location = New System.Drawing.Point(5, 100)
        Me.grid_Detalles.Name = "grid_Detalles"
        Me.grid_Detalles.Size = New System.Drawing.Size(485, 460)
        '
        'bt_enviarcocina
        '
        Me.bt_enviarcocina.Visible = False
        Me.bt_enviarcocina.Location = New System.Drawing.Point(335, 565)
        Me.bt_enviarcocina.Name = "bt_enviarcocina"
        Me.bt_enviarcocina.Size = New System.Drawing.Size(155, 50)
        Me.bt_enviarcocina.Text = "Enviar a Cocina"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(5, 620)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(250, 55)
        Me.Button12.Text = "Subir pedidos"
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(265, 620)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(250, 55)
        Me.Button13.Text = "Bajar pedidos"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(5, 565)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(160, 50)
        Me.Button10.Text = "Subir detalle"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(170, 565)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(160, 50)
        Me.Button11.Text = "Bajar detalle"
        '
        'cmdCrearConexion
        '
        Me.cmdCrearConexion.Location = New System.Drawing.Point(20, 250)
        Me.cmdCrearConexion.Name = "cmdCrearConexion"
        Me.cmdCrearConexion.Size = New System.Drawing.Size(200, 50)
        Me.cmdCrearConexion.Text = "Abrir base de datos"
        '
        'lblCarpeta
        '
        Me.lblCarpeta.Location = New System.Drawing.Point(230, 250)
        Me.lblCarpeta.Name = "lblCarpeta"
        Me.lblCarpeta.Size = New System.Drawing.Size(300, 50)
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(20, 320)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(200, 50)
        Me.Button8.Text = "Solicitar licencia"
        '
        'SelectorSeg
        '
        Me.SelectorSeg.Minimum = 5
        Me.SelectorSeg.Maximum = 120
        Me.SelectorSeg.TickFrequency = 5
        Me.SelectorSeg.Value = 30
        Me.SelectorSeg.Location = New System.Drawing.Point(20, 20)
        Me.SelectorSeg.Name = "SelectorSeg"
        Me.SelectorSeg.Size = New System.Drawing.Size(400, 45)
        '
        'lblSegundos
        '
        Me.lblSegundos.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.lblSegundos.Location = New System.Drawing.Point(430, 20)
        Me.lblSegundos.Name = "lblSegundos"
        Me.lblSegundos.Size = New System.Drawing.Size(120, 30)
        '
        'btnColor1
        '
        Me.btnColor1.BackColor = System.Drawing.Color.LightSkyBlue
        Me.btnColor1.Tag = "1"
        Me.btnColor1.Location = New System.Drawing.Point(20, 90)
        Me.btnColor1.Name = "btnColor1"
        Me.btnColor1.Size = New System.Drawing.Size(60, 50)
        '
        'btnColor2
        '
        Me.btnColor2.BackColor = System.Drawing.Color.LightGreen
        Me.btnColor2.Tag = "2"
        Me.btnColor2.Location = New System.Drawing.Point(90, 90)
        Me.btnColor2.Name = "btnColor2"
        Me.btnColor2.Size = New System.Drawing.Size(60, 50)
        '
        'btnColor3
        '
        Me.btnColor3.BackColor = System.Drawing.Color.Khaki
        Me.btnColor3.Tag = "3"
        Me.btnColor3.Location = New System.Drawing.Point(160, 90)
        Me.btnColor3.Name = "btnColor3"
        Me.btnColor3.Size = New System.Drawing.Size(60, 50)
        '
        'btnColor4
        '
        Me.btnColor4.BackColor = System.Drawing.Color.LightSalmon
        Me.btnColor4.Tag = "4"
        Me.btnColor4.Location = New System.Drawing.Point(230, 90)
        Me.btnColor4.Name = "btnColor4"
        Me.btnColor4.Size = New System.Drawing.Size(60, 50)
        '
        'btnColor5
        '
        Me.btnColor5.BackColor = System.Drawing.Color.Plum
        Me.btnColor5.Tag = "5"
        Me.btnColor5.Location = New System.Drawing.Point(300, 90)
        Me.btnColor5.Name = "btnColor5"
        Me.btnColor5.Size = New System.Drawing.Size(60, 50)
        '
        'btnColor6
        '
        Me.btnColor6.BackColor = System.Drawing.Color.LightGray
        Me.btnColor6.Tag = "6"
        Me.btnColor6.Location = New System.Drawing.Point(370, 90)
        Me.btnColor6.Name = "btnColor6"
        Me.btnColor6.Size = New System.Drawing.Size(60, 50)
        '
        'btnColorSel
        '
        Me.btnColorSel.Location = New System.Drawing.Point(450, 90)
        Me.btnColorSel.Name = "btnColorSel"
        Me.btnColorSel.Size = New System.Drawing.Size(60, 50)
        '
        'BtnOnOffTotal
        '
        Me.BtnOnOffTotal.Location = New System.Drawing.Point(20, 170)
        Me.BtnOnOffTotal.Name = "BtnOnOffTotal"
        Me.BtnOnOffTotal.Size = New System.Drawing.Size(100, 50)
        '
        'BtnOnOffPwd
        '
        Me.BtnOnOffPwd.Location = New System.Drawing.Point(130, 170)
        Me.BtnOnOffPwd.Name = "BtnOnOffPwd"
        Me.BtnOnOffPwd.Size = New System.Drawing.Size(100, 50)
        '
        'btnUtilizarVisor
        '
        Me.btnUtilizarVisor.Location = New System.Drawing.Point(240, 170)
        Me.btnUtilizarVisor.Name = "btnUtilizarVisor"
        Me.btnUtilizarVisor.Size = New System.Drawing.Size(100, 50)
        '
        'BtnOnOffUsarImpresora
        '
        Me.BtnOnOffUsarImpresora.Location = New System.Drawing.Point(350, 170)
        Me.BtnOnOffUsarImpresora.Name = "BtnOnOffUsarImpresora"
        Me.BtnOnOffUsarImpresora.Size = New System.Drawing.Size(100, 50)
        '
        'btnSalirConfig
        '
        Me.btnSalirConfig.Location = New System.Drawing.Point(20, 400)
        Me.btnSalirConfig.Name = "btnSalirConfig"
        Me.btnSalirConfig.Size = New System.Drawing.Size(200, 60)
        Me.btnSalirConfig.Text = "Guardar y salir"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(20, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(400, 20)
        Me.Label3.Text = "Segundos entre actualizaciones"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(20, 143)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 26)
        Me.Label5.Text = "Actualización automática"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(130, 143)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 26)
        Me.Label6.Text = "Pedir clave para anular"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(240, 143)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 26)
        Me.Label7.Text = "Usar visor de cocina"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(350, 143)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 26)
        Me.Label4.Text = "Usar impresora"
        '
        'orden
        '
        Me.orden.HeaderText = "ORDEN"
        Me.orden.Name = "ORDEN"
        Me.orden.Visible = False
        '
        'DENOMINACION
        '
        Me.DENOMINACION.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DENOMINACION.HeaderText = "Producto"
        Me.DENOMINACION.Name = "DENOMINACION"
        '
        'UNIDADES
        '
        Me.UNIDADES.HeaderText = "Uds."
        Me.UNIDADES.Name = "UNIDADES"
        Me.UNIDADES.Width = 50
        '
        'hopedido
        '
        Me.hopedido.HeaderText = "Pedido"
        Me.hopedido.Name = "hopedido"
        Me.hopedido.Width = 90
        '
        'hoservido
        '
        Me.hoservido.HeaderText = "Servido"
        Me.hoservido.Name = "hoservido"
        Me.hoservido.Width = 70
        '
        'NUMVENTA
        '
        Me.NUMVENTA.HeaderText = "NUMVENTA"
        Me.NUMVENTA.Name = "NUMVENTA"
        Me.NUMVENTA.Visible = False
        '
        'LINEA
        '
        Me.LINEA.HeaderText = "LINEA"
        Me.LINEA.Name = "LINEA"
        Me.LINEA.Visible = False
        '
        'ServidoParcial
        '
        Me.ServidoParcial.HeaderText = "ServidoParcial"
        Me.ServidoParcial.Name = "ServidoParcial"
        Me.ServidoParcial.Visible = False
        '
        'idEnvio
        '
        Me.idEnvio.HeaderText = "IdEnvio"
        Me.idEnvio.Name = "IdEnvio"
        Me.idEnvio.Visible = False
        '
        'servido
        '
        Me.servido.HeaderText = "servido"
        Me.servido.Name = "servido"
        Me.servido.Visible = False
        '
        'imp
        '
        Me.imp.HeaderText = "imp"
        Me.imp.Name = "imp"
        Me.imp.Visible = False
        '
        'numPedido
        '
        Me.numPedido.HeaderText = "Pedido"
        Me.numPedido.Name = "numPedido"
        '
        'numEnvio
        '
        Me.numEnvio.HeaderText = "Envío"
        Me.numEnvio.Name = "numEnvio"
        '
        'Hora
        '
        Me.Hora.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Hora.HeaderText = "Hora"
        Me.Hora.Name = "Hora"
        '
        'tmrActualizar
        '
        Me.tmrActualizar.Interval = 1000
        '
        'tmrHora
        '
        Me.tmrHora.Enabled = True
        Me.tmrHora.Interval = 1000
        '
        'tmrIdiomas
        '
        Me.tmrIdiomas.Interval = 100
        '
        'frmPrincipal
        '
        Me.ClientSize = New System.Drawing.Size(1024, 740)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelConfig, Me.btnMostrarSinServir, Me.btnPedidosServidos, Me.lblNomZona, Me.PictureBox3, Me.PictureBox4, Me.lblHora, Me.lblSegActualizacion, Me.lblSegundos2, Me.btnConfiguracion, Me.bt_salir_salones, Me.panel_salones, Me.PanelGrid})
        Me.Name = "frmPrincipal"
        Me.Text = "Visor"
        CType(Me.grid_cabecera, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grid_Detalles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SelectorSeg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel_salones.ResumeLayout(False)
        Me.PanelGrid.ResumeLayout(False)
        Me.PanelConfig.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
    Friend WithEvents panel_salones As System.Windows.Forms.Panel
    Friend WithEvents bt_salir_salones As System.Windows.Forms.Button
    Public WithEvents grid_Detalles As System.Windows.Forms.DataGridView
    Friend WithEvents btnVerTodo As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnConfiguracion As System.Windows.Forms.Button
    Friend WithEvents btnVerServidos As System.Windows.Forms.Button
    Friend WithEvents btnVerNoServidos As System.Windows.Forms.Button
    Friend WithEvents lblNumPedido As System.Windows.Forms.Label
    Friend WithEvents PanelGrid As System.Windows.Forms.Panel
    Friend WithEvents lblSegActualizacion As System.Windows.Forms.Label
    Friend WithEvents tmrActualizar As System.Windows.Forms.Timer
    Friend WithEvents lblHora As System.Windows.Forms.Label
    Friend WithEvents tmrHora As System.Windows.Forms.Timer
    Friend WithEvents PanelConfig As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SelectorSeg As System.Windows.Forms.TrackBar
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents BtnOnOffPwd As Visor.btnOnOff
    Friend WithEvents btnSalirConfig As System.Windows.Forms.Button
    Friend WithEvents lblSegundos As System.Windows.Forms.Label
    Friend WithEvents btnColor6 As System.Windows.Forms.Button
    Friend WithEvents btnColor5 As System.Windows.Forms.Button
    Friend WithEvents btnColor4 As System.Windows.Forms.Button
    Friend WithEvents btnColor3 As System.Windows.Forms.Button
    Friend WithEvents btnColor2 As System.Windows.Forms.Button
    Friend WithEvents btnColor1 As System.Windows.Forms.Button
    Friend WithEvents BtnOnOffTotal As Visor.btnOnOff
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTotalServidos As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents btnMostrarSinServir As System.Windows.Forms.Button
    Friend WithEvents btnPedidosServidos As System.Windows.Forms.Button
    Friend WithEvents btnUtilizarVisor As Visor.btnOnOff
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents lblNomZona As System.Windows.Forms.Label
    Friend WithEvents lblNoTienePendientes As System.Windows.Forms.Label
    Friend WithEvents bt_enviarcocina As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdCrearConexion As System.Windows.Forms.Button
    Friend WithEvents lblCarpeta As System.Windows.Forms.Label
    Public WithEvents gridPlatos As System.Windows.Forms.DataGridView
    Friend WithEvents Servidos_cocina As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Servidos_Barra As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Servidos_Cocina_30 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DENOMINACION As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UNIDADES As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents hopedido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents hoservido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NUMVENTA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LINEA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ServidoParcial As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents imp As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
