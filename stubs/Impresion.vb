' Stand-in for the printing members of the maker's UtilidadesNet library. Printers are devices: what
' an ESC/POS printer would receive is written to a file named after the printer, in the folder that
' the environment variable VISOR_IMPRESORAS names (the temporary folder when it is unset).
Imports System.IO
Imports System.Text

Namespace UtilidadesNet

    Public Module Impresion

        ''' <summary>The name of printer numero, or "" when none is set; fuente and numCaracteres get its font and line width.</summary>
        Public Function obtenerImpresora(conexion As ConexionNet, numero As Integer, ByRef fuente As String, ByRef numCaracteres As Integer) As String
            Dim impresora = conexion.ConsultaBD_DataTableReader("select Nombre, Fuente, NumCaracteres from " & TABLA_IMP_RED & " where Numero=?", numero)
            If Not impresora.Read Then Return ""
            fuente = impresora("Fuente")
            numCaracteres = impresora("NumCaracteres")
            Return impresora("Nombre")
        End Function

        Public Sub imprimirESCPos(texto As String, impresora As String, secuenciaCorte As String, p4 As Boolean, p5 As Integer, p6 As Object, p7 As Integer)
            Enviar(impresora, Encoding.GetEncoding(850).GetBytes(texto))
            CortarTicket(impresora, secuenciaCorte, "")
        End Sub

        ''' <summary>Sends the cut sequence: byte codes separated by commas, such as 29,86,0.</summary>
        Public Sub CortarTicket(impresora As String, secuenciaCorte As String, p3 As String)
            Enviar(impresora, secuenciaCorte.Split(","c).Where(Function(codigo) codigo.Trim() <> "").Select(Function(codigo) CByte(codigo)).ToArray())
        End Sub

        Private Sub Enviar(impresora As String, datos As Byte())
            Dim carpeta = Environment.GetEnvironmentVariable("VISOR_IMPRESORAS")
            If String.IsNullOrEmpty(carpeta) Then carpeta = Path.GetTempPath()
            Using archivo As New FileStream(Path.Combine(carpeta, impresora), FileMode.Append)
                archivo.Write(datos, 0, datos.Length)
            End Using
        End Sub

    End Module

End Namespace
