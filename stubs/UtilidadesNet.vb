' Stand-in for the maker's UtilidadesNet library: the database helper, the table names and the
' screen, colour and language helpers that the program calls, doing their work on SQLite and
' Windows Forms.
Imports System.Xml.Linq
Imports Mono.Data.Sqlite

Namespace UtilidadesNet

    Public Module Constantes
        Public Const TABLA_PRINCIPAL As String = "Principal"
        Public Const TABLA_IDIOMA As String = "Idiomas"
        Public Const TABLA_VENTAS As String = "PuntosVenta"
        Public Const TABLA_ZONAS_VENTAS As String = "ZonasVenta"
        Public Const TABLA_DIRECTO_IMP As String = "DirectoImpresion"
        Public Const TABLA_IMP_RED As String = "ImpresorasRed"
        Public Const Campo_Comando_Cajon As String = "ComandoCajon"
        Public Const SEP_BD As String = ""
    End Module

    Public Class ConexionNet

        Private ReadOnly conexion As SqliteConnection

        Public Sub New(conexion As OleDbConnection)
            Me.conexion = conexion.Sqlite
        End Sub

        ''' <summary>Runs a query; each ? in it takes the next of valores as a parameter.</summary>
        Public Function ConsultaBD_DataTableReader(sql As String, ParamArray valores() As Object) As DataTableReader
            Dim tabla As New DataTable
            Using lector = Comando(sql, valores).ExecuteReader()
                tabla.Load(lector)
            End Using
            Return tabla.CreateDataReader()
        End Function

        ''' <summary>Runs a statement and returns the rows changed, or -1 when it fails.</summary>
        Public Function GrabacionBD(sql As String, ParamArray valores() As Object) As Integer
            Try
                Return Comando(sql, valores).ExecuteNonQuery()
            Catch ex As SqliteException
                Return -1
            End Try
        End Function

        ''' <summary>Inserts one row from "campo=valor;campo=valor;", the values as parameters.</summary>
        Public Function Insert_BD_Local(tabla As String, datos As String, p3 As String, p4 As Boolean, p5 As String) As Integer
            Dim pares = datos.Split(";"c).Where(Function(par) par.Contains("=")).Select(Function(par) par.Split({"="c}, 2)).ToArray()
            Return GrabacionBD("INSERT INTO " & tabla & " (" & String.Join(",", pares.Select(Function(par) par(0))) & ") VALUES (" &
                               String.Join(",", pares.Select(Function(par) "?")) & ")", pares.Select(Function(par) par(1)).ToArray())
        End Function

        ''' <summary>
        ''' datos is either a whole UPDATE statement, run with the filter after it, or an XML fragment
        ''' whose elements under the root name the columns of tabla to set.
        ''' </summary>
        Public Function Update_BD_Local(tabla As String, datos As String, p3 As String, p4 As Boolean, filtro As String, p6 As Boolean, p7 As String, p8 As String, p9 As String, p10 As Long) As Integer
            If datos.TrimStart().StartsWith("update", StringComparison.OrdinalIgnoreCase) Then Return GrabacionBD(datos & " " & filtro)
            Dim campos = XElement.Parse(datos).Elements().ToArray()
            Return GrabacionBD("UPDATE " & tabla & " SET " & String.Join(",", campos.Select(Function(campo) campo.Name.LocalName & "=?")) & " " & filtro,
                               campos.Select(Function(campo) campo.Value).ToArray())
        End Function

        Private Function Comando(sql As String, valores() As Object) As SqliteCommand
            Dim resultado As New SqliteCommand(sql, conexion)
            For Each valor In valores
                resultado.Parameters.Add(New SqliteParameter With {.Value = valor})
            Next
            Return resultado
        End Function

    End Class

    Public Class BDConsultas
        Public Class DyValor
            Public Valor0 As String = ""
            Public Valor1 As String = ""
            Public Valor2 As String = ""
        End Class
    End Class

    Public Class ColorearNet
        Public Function ObtenerColor_Foco() As Color
            Return Color.Orange
        End Function
        Public Function ObtenercolorFondoBoton() As Color
            Return Color.WhiteSmoke
        End Function
        Public Function Obtenercolorletra() As Color
            Return Color.Black
        End Function
        Public Function ObtenerColor_MarcoBoton() As Color
            Return Color.DimGray
        End Function
    End Class

    Public Class RedimensionarNet
        ''' <summary>The screen's working size.</summary>
        Public Sub ObtenerDimensiones(ByRef ancho As Double, ByRef alto As Double)
            ancho = Screen.PrimaryScreen.WorkingArea.Width
            alto = Screen.PrimaryScreen.WorkingArea.Height
        End Sub

        ''' <summary>Scales the form's controls from one size to the other and gives the form the new size.</summary>
        Public Sub CambiarTamaño(formulario As Form, anchoAnterior As Double, altoAnterior As Double, anchoNuevo As Double, altoNuevo As Double, p6 As Boolean)
            Dim factor As New SizeF(CSng(anchoNuevo / anchoAnterior), CSng(altoNuevo / altoAnterior))
            For Each control As Control In formulario.Controls
                control.Scale(factor)
            Next
            formulario.Size = New Size(CInt(anchoNuevo), CInt(altoNuevo))
        End Sub
    End Class

    Public Class IdiomasNet
        ''' <summary>Gives the form's controls the texts that the database's Traducciones table holds for them.</summary>
        Public Sub TraducirFormulario(conexion As OleDbConnection, formulario As Form)
            Dim textos = New ConexionNet(conexion).ConsultaBD_DataTableReader("select control, texto from Traducciones where formulario=?", formulario.Name)
            While textos.Read
                For Each control In formulario.Controls.Find(textos("control"), True)
                    control.Text = textos("texto")
                Next
            End While
        End Sub
    End Class

End Namespace
