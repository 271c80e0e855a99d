' Holds the state of the main Windows Forms window as class-level fields, with no method bodies
' among them. The scalar fields track the current salon, zone, table, order, dispatch, employee,
' colours and printer settings, and there are two OLE DB connections and helper objects from the
' imported libraries. The remaining fields are WithEvents references to buttons, labels, panels
' and grid columns. Fields declared with Dim at class level are Private, just like those marked
' Private.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Threading
Imports UtilidadesNet
Imports PanelTactil2017
Imports PanelTactilTicket
Imports System.Web


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Until assigned, each field keeps its type default: Boolean False, Long and Integer 0, String
    ''' Nothing. A zero id therefore looks the same as one that was never set.
    ''' </summary>
    Private estabaMostrandoVerTodo As Boolean
    Private id_plato_checkpedido As Long
    Private id_Pedido_checkpedido As Long
    Private nombreEmpleadoItem As String
    Private num_envio_checkpedido As Long
    Private codEmpleadoSeleccionado As String
    Private Nombre_Salon_Actual As String
    Private Nombre_zona_Actual As String
    Private codSalonActual As Integer
    Private codZonaActual As Integer
    Private idFamilia As String
    Private p_opcion As Integer
    Private segundosActualizar As Integer
    Private puedoHacerClicEnListarVentasCerradas As Boolean

    ''' <summary>
    ''' These ids are held as String, while codSalonActual and codZonaActual are Integer. Comparing
    ''' the two kinds needs an explicit conversion, and a Nothing string is not the same as the
    ''' number 0.
    ''' </summary>
    Private idSalonCerrarVenta As String
    Private idZonaCerrarVenta As String
    Private idMesaCerrarVenta As String
    Private numCaracteresDgLeyenda As Integer
    Private idcajaCerrarVenta As String
    Private cx As ConexionNet
    Private _haPulsadoBoton As Boolean


#Region "Declaraciones y Definiciones"
    ''' <summary>
    ''' With WithEvents, methods of this class can handle these panels' events through Handles
    ''' clauses. Assigning a new object to the field moves those handlers from the old object to the
    ''' new one. ObjetoPanel is fully qualified because both imported panel namespaces define a type
    ''' by that name, and the bare name would be ambiguous.
    ''' </summary>
    Friend WithEvents objPanel_salones As PanelTactil2017.ObjetoPanel
    Friend WithEvents objPanel_zona As PanelTactil2017.ObjetoPanel
    Friend WithEvents objPanel_Venta As PanelTactilTicket.ObjetoPanel
    Friend WithEvents objPanel_Venta_Servidos As PanelTactil2017.ObjetoPanel

    ''' <summary>
    ''' Color is a structure, so each of these holds Color.Empty until a value is assigned.
    ''' </summary>
    Dim Color_enviado As Color
    Dim Color_preparandose As Color
    Dim Color_servido As Color


    ''' <summary>
    ''' These are Integer, while the plato and envio fields near the top are Long. Copying a value
    ''' above 2,147,483,647 from those into these raises an OverflowException under Visual Basic's
    ''' default checked conversions.
    ''' </summary>
    Dim id_Plato_AEnviar As Integer
    Dim num_envio_AEnviar As Integer

    ''' <summary>
    ''' The ids and counters here are Long, but the name field is String and stays Nothing until
    ''' set.
    ''' </summary>
    Dim id_pedido_para_crear_zona As Long
    Dim id_pedido_para_crear_Barra As Long
    Dim num_envio_para_crear As Long
    Dim nombre_pedido_crear_zona As String

    Dim LecturaDatosIniciada_Cocina As Boolean

    ''' <summary>
    ''' The list is Nothing until an instance is created, so calling Add or Count before that raises
    ''' a NullReferenceException.
    ''' </summary>
    Private categoriasSeleccionadas As List(Of Object)

    Private TipoImpresoraTicket As String
    Private VentanaImpresion As String
    Private TipoImpresoraFactura As String

    ''' <summary>
    ''' These two are Public, so any other class holding a reference to the form can read or change
    ''' them.
    ''' </summary>
    Public FuenteImpCocina As String
    Public numCaracteres_ImpCocina As Integer

    Private DatosImpresora As String

    ''' <summary>
    ''' Single holds about seven significant digits, which is ample for pixel widths and heights.
    ''' </summary>
    Private ancho_columnas_views As Single
    Private alto_filas_views As Single

    Dim num_pedido_crear_zona As Long

    Dim RutaInstalacion As String

    Dim NomDirectorioTemporal As String

    ''' <summary>
    ''' The two connections are separate objects, each Nothing until created. Each must be opened on
    ''' its own before running commands on it.
    ''' </summary>
    Private connv As OleDbConnection
    Private connBar As OleDbConnection

    ''' <summary>
    ''' Both helpers come from the imported UtilidadesNet library.
    ''' </summary>
    Dim _redimFormulario As RedimensionarNet
    Dim _coloreaFormulario As ColorearNet
    Private _selecPestanyaSalones As String
    Private _selecPestanyaZonas As String
    Private _totalVentas As Double
    Private _DescuentoTotalCabecera As Double
    Private _familiaSeleccionada As String
    Private _contraCocina As String
    Private _contraReset As String

    Private _idiomas As IdiomasNet
    Private _bgColorBotonPulsado As Color
    Private _textColorBotonPulsado As Color
    Private _nomFicheroFamilias As String
    Private _accesoReset As Boolean

    ''' <summary>
    ''' Shared, so there is a single value for the whole class rather than one per form. It keeps
    ''' whatever was stored in it for the life of the process unless it is cleared.
    ''' </summary>
    Private Shared _instancia As frmPrincipal

#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The Boolean starts False.
    ''' </summary>
    Private _actualizando As Boolean
    ''' <summary>
    ''' Grid columns and buttons are declared WithEvents so that Handles clauses can bind to their
    ''' events. Each reference is Nothing until the control is created and assigned.
    ''' </summary>
    Friend WithEvents Servidos_barra_30 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents numPedido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents numEnvio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Zona As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Empleado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Mesa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Hora As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Indice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents enviado As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Cells in this column display images rather than text.
    ''' </summary>
    Friend WithEvents VerPedidos As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents lblSegundos2 As System.Windows.Forms.Label
    Friend WithEvents btnColorSel As System.Windows.Forms.Button
    ''' <summary>
    ''' This panel comes from the PanelTactilTicket namespace, unlike the PanelTactil2017 panels
    ''' above. It must be qualified for the same reason as ObjetoPanel.
    ''' </summary>
    Friend WithEvents PanelVentasACtivas As PanelTactilTicket.PanelTactil
    Friend WithEvents lblNomMesa As System.Windows.Forms.Label
    Friend WithEvents lblSalon As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    ''' <summary>
    ''' btnOnOff is qualified with its Visor namespace because that namespace is not among the
    ''' imports.
    ''' </summary>
    Friend WithEvents BtnOnOffUsarImpresora As Visor.btnOnOff
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCaducado As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nombre_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents unidades_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ZonaImpresion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents idEnvio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Primero As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Segundo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Postre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codigo_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents precio_unit_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents descuento_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nomempleado_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Precio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Num_Factura As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents recargo_item As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A check-box column's cells default to a Boolean value type, so code reading them gets True,
    ''' False or an empty value rather than text.
    ''' </summary>
    Friend WithEvents ProductoDeMenu As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Menu_item As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CodMenu_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents impuesto_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents servido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tipoimpuesto_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codempleado_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codfamilia_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents indice_item As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodProducto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents orden As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Hora_Pedido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cantServida As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Hora_servido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblVerde As System.Windows.Forms.Label
    ''' <summary>
    ''' The Panel groups the labels and buttons declared below it. Moving or hiding the panel moves
    ''' or hides its child controls with it.
    ''' </summary>
    Friend WithEvents frLeyendaPedidos As System.Windows.Forms.Panel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Button51 As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Button49 As System.Windows.Forms.Button
    Friend WithEvents Button50 As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Button47 As System.Windows.Forms.Button
    Friend WithEvents Button48 As System.Windows.Forms.Button

End Class
