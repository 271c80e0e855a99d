Imports System.IO
Imports System.Reflection
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A database made from Visor.sql with the orders below, the start file beside the program, and
''' the main form started on them as the program starts it.
''' </summary>
Public Module Entorno

    ''' <summary>
    ''' Sale 12: two dispatches, one salad unit already served, notes for each unit; sale 15: three
    ''' paellas; sale 20: its only unit served.
    ''' </summary>
    Public ReadOnly Pedidos As String() = {
        "INSERT INTO ZonasVenta VALUES (1, 'Comedor'), (4, 'Terraza'), (5, 'Barra')",
        "INSERT INTO DestinoPedidos (NumVenta, IdEnvio, Linea, NumProducto, CodProd, Denom, Unidades, Fecha) VALUES " &
            "(12, 1, 1, 1, 101, 'Ensalada mixta', 2, '13:05'), (12, 1, 2, 2, 102, 'Solomillo', 1, '13:05'), " &
            "(12, 2, 3, 3, 103, 'Tarta de queso con frutos rojos del bosque', 1, '13:40'), " &
            "(15, 1, 1, 1, 104, 'Paella', 3, '13:20'), (20, 1, 1, 1, 105, 'Flan', 1, '13:30')",
        "INSERT INTO LineasPedido (NumVenta, IdEnvio, Linea, NumProducto, Codigo, Tipo, Observaciones) VALUES " &
            "(12, 1, 1, 1, 101, 5, 'sin cebolla'), (12, 1, 2, 1, 101, 5, 'aliño aparte'), " &
            "(12, 1, 3, 2, 102, 5, 'poco hecho'), (12, 1, 4, 2, 102, 5, 'con patatas')",
        "INSERT INTO ServidosParcial VALUES (12, 1, 1, 2, '13:25', '15/12/2026', 0), (20, 1, 1, 1, '13:45', '15/12/2026', 0)"}

    Public RutaBase As String

    ''' <summary>Makes the database and the start file, and starts the main form on them.</summary>
    Public Function Arrancar(ParamArray sentencias() As String) As frmPrincipal
        RutaBase = Path.Combine(Path.GetTempPath(), "visor-" & Guid.NewGuid().ToString("N") & ".db")
        Ejecutar(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Visor.sql")) & String.Join(";", sentencias))
        File.WriteAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Visor.ini"),
                          "conexion=Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & RutaBase & vbLf & "idioma=es" & vbLf & "BD_idGrupo=1" & vbLf)
        Return Reanudar()
    End Function

    ''' <summary>Starts the main form again on the same database.</summary>
    Public Function Reanudar() As frmPrincipal
        Dim formulario As New frmPrincipal()
        formulario.lanzarPrincipal()
        formulario.Show()
        Return formulario
    End Function

    Public Function Ejecutar(sql As String) As Integer
        Using conexion As New SqliteConnection("Data Source=" & RutaBase)
            conexion.Open()
            Return New SqliteCommand(sql, conexion).ExecuteNonQuery()
        End Using
    End Function

    Public Function Leer(sql As String) As Object
        Using conexion As New SqliteConnection("Data Source=" & RutaBase)
            conexion.Open()
            Return New SqliteCommand(sql, conexion).ExecuteScalar()
        End Using
    End Function

    ''' <summary>A private member of the form, read or called.</summary>
    Public Function Miembro(formulario As Object, nombre As String, ParamArray argumentos() As Object) As Object
        Dim tipo = formulario.GetType()
        Dim campo = tipo.GetField(nombre, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        If campo IsNot Nothing Then Return campo.GetValue(formulario)
        Return tipo.GetMethod(nombre, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(formulario, argumentos)
    End Function

    ''' <summary>Taps the tile whose first line is texto.</summary>
    Public Sub Tocar(formulario As frmPrincipal, texto As String)
        formulario.PanelVentasACtivas.Controls.Cast(Of Button)().First(Function(tile) tile.Text.StartsWith(texto & vbNewLine)).PerformClick()
    End Sub

    ''' <summary>Clicks a control that has no PerformClick.</summary>
    Public Sub Clic(control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>Clicks a row of a grid, as the user's tap does.</summary>
    Public Sub Clic(grid As DataGridView, fila As Integer)
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(0, fila)})
    End Sub

    Public Function Columna(grid As DataGridView, nombre As String) As Object()
        Return grid.Rows.Cast(Of DataGridViewRow)().Select(Function(fila) fila.Cells(nombre).Value).ToArray()
    End Function

    Public Function Tiles(formulario As frmPrincipal) As String()
        Return formulario.PanelVentasACtivas.Controls.Cast(Of Control)().Select(Function(tile) tile.Text.Split(ChrW(10), ChrW(13))(0)).ToArray()
    End Function

End Module
