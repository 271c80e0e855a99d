' Builds the kitchen order ticket text for this form and runs the small database lookups around
' it. ObtenerTextoCocina copies its arguments into the BD_ fields. cadena_cocina then reads those
' fields to lay out a header, one line per grid_Detalles row through Frase (which wraps long names
' with Frase_partir), and the delivery notes. ConfirmaSerie also reads BD_numVenta and BD_codZona,
' so it depends on ObtenerTextoCocina having run first. The other members query through BD_bd,
' store the chosen zone, and handle a few control events.
Imports UtilidadesNet
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Frase sets this to True whenever it wraps a name over several lines.
    ''' </summary>
    Private bPartirFrase As Boolean

    'variables para impresion en papel continúo
    Private BD_idEnvio As Long
    Private BD_codZona As Long
    Private BD_nomZona As String
    Private BD_codMesa As Long
    Private BD_numMesa As String
    Private BD_nomSalon As String
    Private BD_nomEmpleado As String
    Private BD_indice As Integer
    Private BD_codCliente As Integer
    Private BD_numVenta As String
    Private BD_numdecimales As Integer
    Private BD_esReimpresion As Boolean
    Private BD_numCaracteres As Integer

    ''' <summary>
    ''' Connection used by every query here except ObtenerObservacionesEntrega, which is given its
    ''' own.
    ''' </summary>
    Private BD_bd As ConexionNet

    ''' <summary>
    ''' Group value appended unquoted to the WHERE clause in guardarZona.
    ''' </summary>
    Private BD_idGrupo As String

    ''' <summary>
    ''' Lays out one ticket line of at most longitud-1 characters, with textoFrase as a column of at
    ''' least 3 characters before palabra. For example, longitud 40 and textoFrase "2" give "2  "
    ''' plus palabra padded to 36 characters, 39 in total. A palabra that does not fit is either
    ''' wrapped (grande) or cut.
    ''' </summary>
    Private Function Frase(ByVal grande As Boolean, ByVal longitud As Integer, ByVal textoFrase As String, ByVal palabra As String) As String
        Dim txt As String = ""

        While Len(textoFrase) < 3
            textoFrase = textoFrase & " "
        End While


        ' Room left for palabra, keeping one column free at the end of the line.
        Dim longpalabra As Integer = longitud - (Len(textoFrase) + 1)

        If Len(palabra) >= longpalabra Then
            If grande Then
                Me.bPartirFrase = True
                ' Wrapped pieces may be one character wider than longpalabra, since the free end
                ' column is not kept here.
                Dim tFrase As Integer = longitud - Len(textoFrase)

                Dim textos() As String = Me.Frase_partir(tFrase, palabra).Split(vbCrLf)
                For i = 0 To textos.Length - 1
                    Dim texto As String = textos(i).Replace(vbCr, "")
                    ' Only the first piece follows the textoFrase column; later pieces start at
                    ' the line's left edge.
                    If i = 0 Then
                        txt = txt & textoFrase & texto & vbNewLine
                        ' A single piece (palabra split at nothing) still ends with a blank line
                        ' of longpalabra spaces, as the last piece does in the other branches.
                        If i = textos.Length - 1 Then
                            texto = ""
                            While texto.Length < longpalabra
                                texto = texto & " "
                            End While

                            txt = txt & vbNewLine & texto
                        End If

                    Else
                        ' Only a piece exactly tFrase wide can be longer than longpalabra; it is
                        ' set on its own line rather than padded.
                        If texto.Length > longpalabra Then
                            txt = txt & vbNewLine & texto & vbNewLine
                            If i = textos.Length - 1 Then
                                texto = ""
                                While texto.Length < longpalabra
                                    texto = texto & " "
                                End While

                                txt = txt & vbNewLine & texto
                            End If
                        Else

                            While texto.Length < longpalabra
                                texto = texto & " "
                            End While
                            txt = txt & vbNewLine & texto

                        End If

                    End If

                Next
            Else

                ' Cut to longpalabra-1 characters plus a space. For example, longitud 20 and
                ' textoFrase "1  " give longpalabra 16, so a 20-character name keeps its first 15
                ' characters.
                palabra = Mid(palabra, 1, longpalabra - 1) & " "
                txt = textoFrase & palabra

            End If
        Else
            While Len(palabra) < longpalabra
                palabra = palabra & " "
            End While

            txt = textoFrase & palabra

        End If


        Return txt

    End Function
    ''' <summary>
    ''' Breaks texto at its spaces into lines of at most ancho characters, a longer word being cut,
    ''' and joins them with vbCr, the character that Frase splits them back at.
    ''' </summary>
    Private Function Frase_partir(ByVal ancho As Integer, ByVal texto As String) As String
        Dim lineas As New List(Of String)
        Dim linea As String = ""
        For Each palabra In texto.Split(" "c)
            ' A word that would push the current line past ancho, counting the joining space,
            ' starts a new line. With ancho 10, "ENSALADA MIXTA GRANDE" gives "ENSALADA", "MIXTA",
            ' "GRANDE".
            If linea.Length > 0 And linea.Length + 1 + palabra.Length > ancho Then
                lineas.Add(linea)
                linea = ""
            End If
            linea = If(linea.Length > 0, linea & " ", "") & palabra
            ' A word longer than ancho is cut into ancho-sized chunks, so "ABCDEFGHIJKLM" gives
            ' "ABCDEFGHIJ" and then "KLM". The ancho > 0 test stops this loop from running forever
            ' when the width is zero or negative.
            While linea.Length > ancho And ancho > 0
                lineas.Add(linea.Substring(0, ancho))
                linea = linea.Substring(ancho)
            End While
        Next
        ' The last line is always added, so empty text still yields one empty line.
        lineas.Add(linea)
        Return String.Join(vbCr, lineas)
    End Function

    ''' <summary>
    ''' The kitchen ticket from what ObtenerTextoCocina keeps: the order, its dispatch, mesa, zone and
    ''' hour, a line per unit of grid_Detalles as Frase lays it out with the unit's notes under it, and
    ''' the delivery notes.
    ''' </summary>
    Private Function cadena_cocina() As String
        Dim texto As String = "Pedido: " & BD_numVenta & vbNewLine
        ' An idEnvio of -1 or lower leaves the dispatch line out.
        If BD_idEnvio > -1 Then texto &= "Envio: " & BD_idEnvio & vbNewLine
        If BD_numMesa <> "" Then texto &= "Mesa: " & BD_numMesa & vbNewLine
        texto &= "Zona: " & BD_nomZona & vbNewLine
        ' The hour is taken from the first detail row only.
        If grid_Detalles.Rows.Count > 0 Then texto &= "Hora: " & grid_Detalles.Rows(0).Cells("hopedido").Value & vbNewLine
        texto &= vbNewLine
        For Each fila As DataGridViewRow In grid_Detalles.Rows
            ' Note rows (ORDEN -1) go without units, under the unit they belong to.
            Dim unidades As String = IIf(fila.Cells("ORDEN").Value > -1, fila.Cells("UNIDADES").Value, "")
            texto &= Frase(True, BD_numCaracteres, unidades, fila.Cells("DENOMINACION").Value) & vbNewLine
        Next
        ' Delivery notes are looked up by the order number.
        Dim entrega As String = ObtenerObservacionesEntrega(BD_bd, BD_numVenta)
        If entrega.Length > 0 Then texto &= vbNewLine & entrega & vbNewLine
        Return texto
    End Function

    ''' <summary>
    ''' True when at least one client row matches the company configured for BD_numVenta, both
    ''' series values, and a contador of at least BD_codZona.
    ''' </summary>
    Private Function ConfirmaSerie(cad As String, serie As String) As Boolean
        Dim res As Boolean = False

        Dim consulta As String = "select * from clientes where cif=(Select top 1 cifempresa from empresas_config where idempresa=" & BD_numVenta & ") and series_fac='" & LiteralSql(cad) & "' and contador>=" & BD_codZona & " and serie='" & LiteralSql(serie) & "'"
        Dim reader As DataTableReader = BD_bd.ConsultaBD_DataTableReader(consulta)
        If reader.Read Then

            res = True

        End If

        reader.Close()
        Return res

    End Function

    ''' <summary>
    ''' Doubles each single quote so that the value stays inside a quoted SQL literal, as in O'Brien
    ''' becoming O''Brien. Nothing becomes "".
    ''' </summary>
    Private Shared Function LiteralSql(valor As String) As String
        If valor Is Nothing Then
            Return ""
        End If
        Return valor.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Any row added to the detail grid shows the send-to-kitchen button.
    ''' </summary>
    Private Sub dgv_RowsAdded(ByVal sender As Object, ByVal e As DataGridViewRowsAddedEventArgs) Handles grid_Detalles.RowsAdded

        bt_enviarcocina.Visible = True

    End Sub


    Private Sub lblSegundos_TextChanged(sender As Object, e As EventArgs) Handles lblSegundos.TextChanged
        Me.lblSegundos2.Text = Me.lblSegundos.Text
    End Sub

    ''' <summary>
    ''' Chooses zone code 5 and stores it through guardarZona before PantallaInicial is called;
    ''' PictureBox3 does the same with code 4.
    ''' </summary>
    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        ValorZona = 5

        guardarZona()

        PantallaInicial()

    End Sub

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click 'Detecta el click con el raton
        ValorZona = 4
        guardarZona()
        PantallaInicial()
    End Sub

    ''' <summary>
    ''' Writes ValorZona as XML into the Vistas row for the P-Tactil2017 application and the group
    ''' BD_idGrupo. This needs BD_bd and BD_idGrupo to be set first.
    ''' </summary>
    Public Sub guardarZona()
        Dim consulta As String = "<Visor><CodigoDeZona>" & ValorZona & "</CodigoDeZona></Visor>"

        BD_bd.Update_BD_Local("Vistas", consulta, "", False, "Where Aplicacion='P-Tactil2017' and grupo=" & BD_idGrupo, False, "", "", "", -1L)


    End Sub


    ''' <summary>
    ''' Stores every argument in the BD_ fields, then returns the ticket from cadena_cocina.
    ''' numVenta is kept as text in BD_numVenta.
    ''' </summary>
    Public Function ObtenerTextoCocina(numCaracteres As Integer, numVenta As Long, numdecimales As Integer, idEnvio As Long, codZona As Long, nomZona As String, codMesa As Long, numMesa As String, nomSalon As String, nomEmpleado As String, Optional esReimpresion As Boolean = False, Optional indice As Integer = -1, Optional codCLiente As Integer = -1) As String



        Dim cadena As String = ""

        'Asigno datos consulta a las variables globales para que se puedan utilizar en ambas

        BD_numCaracteres = numCaracteres
        BD_numVenta = numVenta
        BD_numdecimales = numdecimales
        BD_idEnvio = idEnvio

        BD_codZona = codZona
        BD_nomZona = nomZona
        BD_codMesa = codMesa
        BD_numMesa = numMesa
        BD_nomSalon = nomSalon
        BD_nomEmpleado = nomEmpleado
        BD_esReimpresion = esReimpresion
        BD_indice = indice
        BD_codCliente = codCLiente


        Dim usaNuevoCodigo As Boolean = False

        usaNuevoCodigo = True

        If usaNuevoCodigo = True Then
            cadena = cadena_cocina()

        End If


        Return cadena


    End Function

    ''' <summary>
    ''' The next dispatch number for an order is the number of its existing Envios_Cocina rows plus
    ''' one. For example, two earlier dispatches give 3, and none gives 1.
    ''' </summary>
    Public Function obtenerIdEnvioCocina(numpedido As Long) As Long

        Dim idEnvio As Integer = 1
        Dim consultaEnvio As String = "Select count(*) as Cont from Envios_Cocina where puntoventa_origen=" & numpedido
        Dim readerToma As DataTableReader = BD_bd.ConsultaBD_DataTableReader(consultaEnvio)
        If readerToma.Read Then

            If IsDBNull(readerToma("Cont")) = False Then
                idEnvio = readerToma("Cont") + 1
            End If
        End If
        readerToma.Close()

        Return idEnvio

    End Function

    ''' <summary>
    ''' Returns "" when the sale has no row or its delivery notes are NULL.
    ''' </summary>
    Public Function ObtenerObservacionesEntrega(bd As ConexionNet, numventa As Long) As String
        Dim obsEntrega As String = ""
        Dim readerObs As DataTableReader = bd.ConsultaBD_DataTableReader("Select OBSERVACIONES_ENTREGA from ventas where idventa=" & numventa)
        If readerObs.Read Then

            obsEntrega = IIf(IsDBNull(readerObs("OBSERVACIONES_ENTREGA")), "", readerObs("OBSERVACIONES_ENTREGA"))

        End If

        readerObs.Close()
        Return obsEntrega
    End Function

    ''' <summary>
    ''' Reads only the first matching reservation row of the mesa, and returns "" when there is none
    ''' or its date is NULL.
    ''' </summary>
    Public Function ObtenerFechaPedidosReserva(codmesa As Long) As String


        Dim fecha As String = ""

        Dim consulta As String = "Select FECHARESERVA  from eventos_pantallasTactiles where codmesa=" & codmesa

        Dim reader As DataTableReader = BD_bd.ConsultaBD_DataTableReader(consulta)

        If reader.Read Then

            fecha = IIf(IsDBNull(reader("FECHARESERVA")), "", reader("FECHARESERVA"))

        End If

        reader.Close()

        Return fecha
    End Function


End Class
