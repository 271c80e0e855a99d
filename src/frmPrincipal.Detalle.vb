' Loads the lines of a sale's orders into a DataGridView, one row per unit, and lets the user mark
' each unit served or unserved by clicking it. ObtenerDatosDetalle reads DestinoPedidos and
' LineasPedido, asks estaServido and horaServido whether each unit has a ServidosParcial record,
' and adds item rows plus observation rows that carry ORDEN = -1. The click handler inserts or
' deletes that ServidosParcial record and repaints the row. CalcularTotal and
' ComprobarEstanServidos then read the grid itself, so a row's back colour and its servido cell
' act as the on-screen served state.
Imports UtilidadesNet


Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Database connection used by every query, insert and update here; it must be set before any
    ''' of these methods run.
    ''' </summary>
    Dim Ccn As ConexionNet
    Dim ColorNoServido As System.Drawing.Color
    ''' <summary>
    ''' Back colour of served rows; CalcularTotal compares against it, so a row painted any other
    ''' colour counts as pending.
    ''' </summary>
    Dim ColorServido As System.Drawing.Color


    ''' <summary>
    ''' Supplies the focus and default button colours used when switching the view.
    ''' </summary>
    Dim ObjetoColorear As ColorearNet

    '''<summary>
    ''' Obtiene los datos de los detalles de un ticket y los muestra en el datagridview Grid_detalles. Los filtra dependiendo el parámetro filtro
    ''' </summary>
    ''' <param name="NumVenta"> Integer comunicada al formC que podria no definirse</param>
    ''' <param name="grid"> DataGridView donde se muestran los datos</param>
    ''' <param name="filtro"> Integer que puede tomar varios valores. 2 muestra sólo los datos no servidos, 1 muestra todos los datos</param>
    Sub ObtenerDatosDetalle(NumVenta As Long, grid As DataGridView, idEnvio As Long, Optional filtro As Integer = 1)
        ' The SQL is built by concatenation; only rows with MESA=0 and estado=1 are read, ordered
        ' so each unit appears in order of entry.
        Dim sql As String
        If NumVenta > 0 Then
            sql = "Select * from destinopedidos where numventa=" & NumVenta & " and idenvio=" & idEnvio & " AND MESA=0 and estado=1 order by numventa,fecha,linea "
            ' An idEnvio of -1 drops the shipment condition and loads every shipment of the sale.
            If idEnvio = -1 Then
                sql = "Select * from destinopedidos where numventa=" & NumVenta & " AND MESA=0 and estado=1 order by numventa,fecha,linea "
            End If

            Dim datos_sql As DataTableReader
            datos_sql = Ccn.ConsultaBD_DataTableReader(sql)
            Dim unidades As Double
            Dim denominacion As String
            Dim codprod As Long
            Dim listObservaciones As List(Of String)
            Dim numObservaciones As Integer
            Dim consObservaciones As String
            Dim readerObservaciones As DataTableReader
            Dim numReg As Integer
            Dim indice As Integer
            Dim sign As Integer
            Dim observ As String
            Dim descripcion As String
            Dim linea As Integer
            Dim servido As Boolean
            Dim aparece As Boolean
            Dim numreg_grid As Integer
            Dim impreso As Integer
            Dim observaciones As String
            Dim row_observ As Integer


            While datos_sql.Read
                ' Null units become 0 and a null name becomes an empty string, so the values below
                ' never hold DBNull.
                unidades = IIf(IsDBNull(datos_sql("unidades")), 0, datos_sql("unidades"))
                denominacion = IIf(IsDBNull(datos_sql("denom")), "", datos_sql("denom"))
                'recojo el cod de producto
                codprod = IIf(IsDBNull(datos_sql("codProd")), 1, datos_sql("codProd"))
                ' Rows lacking units, product number or shipment id are skipped entirely, since
                ' each one is needed to build the unit rows.
                If Not IsDBNull(datos_sql("unidades")) And Not IsDBNull(datos_sql("NumProducto")) And Not IsDBNull(datos_sql("IdEnvio")) Then

                    'lista donde almacenaré las observaciones
                    listObservaciones = New List(Of String)
                    'inicializo a cero el num de observaciones para cada linea de pedido.
                    numObservaciones = 0

                    ' Observations are the LineasPedido rows of type 5 for this product and code,
                    ' in line order; observation k of the list belongs to unit k.
                    consObservaciones = "select * from LineasPedido where NumVenta=" & NumVenta & " and NumProducto=" & datos_sql("numProducto") & " and Tipo=" & 5 & " and codigo=" & codprod & " order by linea"
                    readerObservaciones = Ccn.ConsultaBD_DataTableReader(consObservaciones)
                    While readerObservaciones.Read
                        observ = IIf(IsDBNull(readerObservaciones("Observaciones")), "", readerObservaciones("Observaciones"))
                        descripcion = IIf(IsDBNull(readerObservaciones("Descripcion")), "", readerObservaciones("Descripcion"))
                        linea = IIf(IsDBNull(readerObservaciones("linea")), 1, readerObservaciones("Linea"))
                        listObservaciones.Add(observ)

                    End While
                    readerObservaciones.Close()

                    ' Units are expanded into one grid row each. With 3 units the loop runs 1 to 3
                    ' with sign 1; with -3 units it runs -3 to -1 with sign -1, so each returned
                    ' unit shows -1.
                    numReg = datos_sql("unidades")
                    indice = 1
                    sign = 1
                    If numReg < 0 Then
                        numReg = -1
                        indice = datos_sql("unidades")
                        sign = -1
                    End If

                    ' With 0 units the loop runs from 1 to 0 and adds nothing.
                    For numLineas = indice To numReg
                        ' Reset before each call because horaServido writes impreso only when a
                        ' ServidosParcial record exists.
                        impreso = 0
                        horaServido(NumVenta, datos_sql("numProducto"), numLineas, datos_sql("IdEnvio"), impreso)

                        'Comprobar si esta servido antes de hacer el grid de no servidos
                        servido = estaServido(NumVenta, datos_sql("NumProducto"), numLineas, datos_sql("IdEnvio"))
                        'inicializo el valor booleano a false. POr defecto no lo muestro
                        aparece = False
                        'si solo quiero mostrar pendientes y no esta servido entonces sí lo muestro
                        If Not servido And filtro = 2 Then
                            grid.Rows.Add()
                            aparece = True
                            'si quiero mostrar los servidos y esta servido entonces lo añado al grid
                        ElseIf servido And filtro = 3 Then
                            grid.Rows.Add()
                            aparece = True

                            'con filtro=1 se muestran todos
                            'miro con el boolean servido para poner el color de la fila según ese valor
                        ElseIf filtro = 1 Then
                            numreg_grid = grid.Rows.Add()
                            aparece = True

                        End If

                        ' The row just added is taken as the last row of the grid.
                        numreg_grid = grid.Rows.Count - 1
                        If aparece Then
                            'cuando esta servido pinto la línea de color
                            If servido Then
                                ' Served rows get ColorServido and a servido value of 1, which
                                ' CalcularTotal and ComprobarEstanServidos later read.
                                grid_Detalles.Rows(numreg_grid).DefaultCellStyle.BackColor = ColorServido
                                grid.Rows(numreg_grid).Cells("servido").Value = 1
                            End If
                            grid.Rows(numreg_grid).Height = 40
                            grid.Rows(numreg_grid).DefaultCellStyle.Font = New System.Drawing.Font("Arial", 14)
                            ' ORDEN holds the product number, which marks this as an item row
                            ' rather than an observation row.
                            grid.Rows(numreg_grid).Cells("ORDEN").Value = datos_sql("numProducto")
                            grid.Rows(numreg_grid).Cells("DENOMINACION").Value = denominacion
                            grid.Rows(numreg_grid).Cells("UNIDADES").Value = 1 * sign

                            grid.Rows(numreg_grid).Cells("NUMVENTA").Value = NumVenta
                            ' LINEA stores the unit index, which the click handler uses as the
                            ' linea key of ServidosParcial.
                            grid.Rows(numreg_grid).Cells("LINEA").Value = numLineas
                            grid.Rows(numreg_grid).Cells("ServidoParcial").Value = IIf(IsDBNull(datos_sql("ServidoParcial")), "", datos_sql("ServidoParcial"))
                            grid.Rows(numreg_grid).Cells("IdEnvio").Value = datos_sql("IdEnvio")
                            grid.Rows(numreg_grid).Cells("imp").Value = impreso

                            'pongo el texto en la celda hora servido
                            grid.Rows(numreg_grid).Cells("hoservido").Value = horaServido(NumVenta, datos_sql("numProducto"), numLineas, datos_sql("IdEnvio"))

                            grid.Rows(numreg_grid).Cells("hopedido").Value = HoraPedido(NumVenta, datos_sql("IdEnvio"))


                            observaciones = ""
                            'cargo una línea en el grid de detalles para poner las observaciones
                            '18022019 Cambio realizado, las observaciones que vienen en varias líneas se pondrán en una sola 
                            If numLineas > 0 Then
                                If (numLineas - 1) < listObservaciones.Count Then observaciones = listObservaciones(numLineas - 1)
                                If observaciones.Length > 0 Then
                                    grid_Detalles.Rows.Add()
                                    row_observ = grid_Detalles.Rows.Count - 1

                                    ' For a single-unit line every observation is joined into one
                                    ' row. For the list ("a","b") the text becomes "a// b// " and
                                    ' the last three characters are cut, leaving "a// b".
                                    If datos_sql("unidades") = 1 Then
                                        'vacio observaciones
                                        observaciones = ""

                                        For Each observacion As String In listObservaciones
                                            observaciones = observaciones & observacion & "// "

                                        Next

                                        If observaciones.Length > 2 Then
                                            observaciones = observaciones.Substring(0, observaciones.Length - 3)
                                        End If
                                    End If

                                    grid_Detalles.Rows(row_observ).Height = 15
                                    grid_Detalles.Rows(row_observ).DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9)
                                    grid_Detalles.Rows(row_observ).Cells("DENOMINACION").Style.BackColor = ColorNoServido

                                    grid_Detalles.Rows(row_observ).Cells("DENOMINACION").Value = observaciones
                                    ' ORDEN = -1 marks an observation row, so clicks,
                                    ' CalcularTotal and ComprobarEstanServidos all skip it.
                                    grid_Detalles.Rows(row_observ).Cells("ORDEN").Value = -1
                                End If
                            End If
                        End If

                    Next
                End If
            End While
            datos_sql.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns False as soon as any item row with ORDEN above 0 has an empty servido cell. An empty
    ''' grid gives True.
    ''' </summary>
    Function ComprobarEstanServidos() As Boolean
        Dim estanTodosServidos As Boolean = True
        For Each filadet As DataGridViewRow In grid_Detalles.Rows

            'Primero compruebo que no sea la fila de observaciones
            If filadet.Cells("ORDEN").Value > 0 And IsNothing(filadet.Cells("servido").Value) Then
                estanTodosServidos = False
            End If

        Next
        Return estanTodosServidos
    End Function


    ''' <summary>
    ''' The number of units in grid_Detalles still to serve: item rows not painted ColorServido, which
    ''' the click marks before it counts.
    ''' </summary>
    Function CalcularTotal() As Integer
        Dim total As Integer = 0
        For Each fila As DataGridViewRow In grid_Detalles.Rows
            ' ORDEN > -1 leaves out observation rows. Each item row stands for one unit, so a
            ' returned unit also adds 1.
            If fila.Cells("ORDEN").Value > -1 And fila.DefaultCellStyle.BackColor <> ColorServido Then total += 1
        Next
        Return total
    End Function

    ''' <summary>
    ''' Returns the fecha of the first DestinoPedidos row for the sale and shipment, or an empty
    ''' string when there is none.
    ''' </summary>
    Function HoraPedido(numpedido As Integer, idEnvio As Long) As String
        Dim resp As String = ""
        Dim sql As String
        sql = "select * from DestinoPedidos where numVenta=" & numpedido & " and idEnvio=" & idEnvio
        Dim datos As DataTableReader = Ccn.ConsultaBD_DataTableReader(sql)
        If datos.Read Then
            resp = datos("fecha")
        End If
        datos.Close()
        Return resp

    End Function

    ''' <summary>
    ''' Adds one observation row to grid_Detalles for each LineasPedido row of the sale, code and
    ''' shipment, prefixed with "- ". A null observation still adds a row with empty text. Returns
    ''' the text of the last row read, or an empty string when nothing matched.
    ''' </summary>
    Function cargarObservaciones(numventa As Long, codProd As Long, indice As Long, idEnvio As Long)
        Dim separador As String = "- "
        Dim observaciones As String = ""
        Dim consObservaciones As String
        Dim readerObservaciones As DataTableReader
        consObservaciones = "Select * from LineasPedido where NumVenta=" & numventa & " and Codigo=" & codProd & " and idenvio=" & idEnvio
        readerObservaciones = Ccn.ConsultaBD_DataTableReader(consObservaciones)
        Dim numreg_grid As Integer
        Dim fila_observ As Integer
        While readerObservaciones.Read
            numreg_grid = grid_Detalles.Rows.Add()
            fila_observ = grid_Detalles.Rows.Count - 1

            grid_Detalles.Rows(fila_observ).Height = 15
            grid_Detalles.Rows(fila_observ).DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9)
            grid_Detalles.Rows(fila_observ).Cells("DENOMINACION").Style.BackColor = ColorNoServido

            observaciones = IIf(IsDBNull(readerObservaciones("Observaciones")), "", separador & readerObservaciones("Observaciones"))
            grid_Detalles.Rows(fila_observ).Cells("DENOMINACION").Value = observaciones
            ' ORDEN = -1 makes the row an observation row for the other grid methods.
            grid_Detalles.Rows(fila_observ).Cells("ORDEN").Value = -1


        End While

        readerObservaciones.Close()
        Return observaciones
    End Function


    ''' <summary>
    ''' Toggles the served state of the clicked unit, both in the database and in the row's colour
    ''' and cells.
    ''' </summary>
    Private Sub grid_Detalles_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Detalles.CellClick


        Dim rowIndex As Integer = e.RowIndex
        ' Header clicks arrive with RowIndex -1 and are ignored.
        If rowIndex > -1 Then
            Dim numProducto As Long = grid_Detalles.Rows(rowIndex).Cells("ORDEN").Value
            'Si es un Item de producto 
            If numProducto > -1 Then
                Dim unidad As Long = grid_Detalles.Rows(rowIndex).Cells("LINEA").Value
                Dim numVenta As Long = grid_Detalles.Rows(rowIndex).Cells("NUMVENTA").Value
                Dim idEnvio As Long = grid_Detalles.Rows(rowIndex).Cells("idEnvio").Value

                'miro si esta servido
                If (estaServido(numVenta, numProducto, unidad, idEnvio)) Then
                    ' Unserving clears SERVIDOPARCIAL on the matching DestinoPedidos line, where
                    ' the unit index is compared with linea.
                    Ccn.GrabacionBD("UPDATE DESTINOPEDIDOS SET SERVIDOPARCIAL=Null where numVenta=" & numVenta & " and numProducto=" & numProducto & " and linea=" & unidad & " and idenvio=" & idEnvio)
                    ' The served row goes too, as estaServido and the loads read ServidosParcial.
                    Ccn.GrabacionBD("DELETE FROM ServidosParcial where numVenta=? and numProducto=? and linea=? and idenvio=?", numVenta, numProducto, unidad, idEnvio)
                    'pongo el color del producto a blanco, pues ha sido noservido
                    grid_Detalles.Rows(rowIndex).DefaultCellStyle.BackColor = Color.White
                    ' Clearing the selection stops the selection highlight from covering the new
                    ' row colour.
                    grid_Detalles.ClearSelection()
                    'dejo vacios el campo servido y el campo hora servido
                    grid_Detalles.Rows(rowIndex).Cells("servido").Value = Nothing
                    grid_Detalles.Rows(rowIndex).Cells("hoservido").Value = Nothing
                    ' Recounted after repainting, since CalcularTotal reads the row colour.
                    lblTotal.Text = CalcularTotal()

                Else
                    Dim consulta As String = ""
                    ' Insert_BD_Local takes its fields as "name=value;" pairs. The hour and date
                    ' are the current local time in short format, and the hour is also what
                    ' horaServido later returns.
                    consulta = "numVenta=" & numVenta & ";"
                    consulta = consulta & "numProducto=" & numProducto & ";"
                    consulta = consulta & "linea=" & unidad & ";"
                    consulta = consulta & "HoraServido=" & Date.Now.ToShortTimeString & ";"
                    consulta = consulta & "FechaServido=" & Date.Now.ToShortDateString & ";"
                    consulta = consulta & "idEnvio=" & idEnvio & ";"

                    Ccn.Insert_BD_Local("ServidosParcial", consulta, "", False, "")
                    'pongo el color del producto como servido
                    grid_Detalles.Rows(rowIndex).DefaultCellStyle.BackColor = ColorServido
                    grid_Detalles.ClearSelection()
                    ' The total is recounted from the new colour, so setting the servido cell
                    ' afterwards does not change it.
                    lblTotal.Text = CalcularTotal()
                    grid_Detalles.Rows(rowIndex).Cells("servido").Value = 1
                    grid_Detalles.Rows(rowIndex).Cells("hoservido").Value = Date.Now.ToShortTimeString

                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' A unit counts as served when any ServidosParcial row matches its sale, product, unit index
    ''' and shipment. No match gives False.
    ''' </summary>
    Function estaServido(numventa As Long, numProducto As Long, indice As Long, idenvio As Long) As Boolean
        Dim ConsListaProductos As String
        Dim readerListaProductos As DataTableReader
        Dim resp As Boolean = False

        ConsListaProductos = "select * from ServidosParcial where NumVenta=" & numventa & " and numProducto=" & numProducto & " and linea=" & indice & " and idenvio=" & idenvio
        readerListaProductos = Ccn.ConsultaBD_DataTableReader(ConsListaProductos)
        If readerListaProductos.Read Then
            'si encuentra el item servido
            resp = True
        End If
        readerListaProductos.Close()
        Return resp

    End Function

    ''' <summary>
    ''' Returns the HoraServido of the matching ServidosParcial row, or an empty string when the
    ''' unit is not served. Through impreso it also returns Estado, or 0 when Estado is null; with
    ''' no match impreso is left unchanged.
    ''' </summary>
    Function horaServido(numventa As Long, numProducto As Long, indice As Long, idenvio As Long, Optional ByRef impreso As Long = 0) As String
        Dim ConsListaProductos As String
        Dim readerListaProductos As DataTableReader
        Dim resp As String = ""

        ConsListaProductos = "select * from ServidosParcial where NumVenta=" & numventa & " and numProducto=" & numProducto & " and linea=" & indice & " and idenvio=" & idenvio
        readerListaProductos = Ccn.ConsultaBD_DataTableReader(ConsListaProductos)
        If readerListaProductos.Read Then
            'si encuentra el item servido
            resp = readerListaProductos("HoraServido")
            impreso = IIf(IsDBNull(readerListaProductos("Estado")), 0, readerListaProductos("Estado"))
        End If
        readerListaProductos.Close()
        Return resp

    End Function

    Private Sub btnVerTodo_Click(sender As Object, e As EventArgs) Handles btnVerTodo.Click
        ' The chosen view button takes the focus colour and the other two the default button
        ' colour.
        btnVerTodo.BackColor = ObjetoColorear.ObtenerColor_Foco
        btnVerNoServidos.BackColor = ObjetoColorear.ObtenercolorFondoBoton
        btnVerServidos.BackColor = ObjetoColorear.ObtenercolorFondoBoton
        ' Rows are removed one by one from the front until the grid is empty, so the reload below
        ' does not add to old rows.
        While grid_Detalles.Rows.Count > 0
            grid_Detalles.Rows.RemoveAt(0)
        End While
        ' Reloads with filter 1, so every unit shows with its served colour.
        ObtenerDatosDetalle(Valor, grid_Detalles, valorEnvio, 1)
        grid_Detalles.ClearSelection()

    End Sub

End Class
