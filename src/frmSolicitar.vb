Imports System.Collections.Specialized
Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Threading.Tasks

''' <summary>
''' Touch-screen form that asks the maker's licence service for a licence: the reason, the name and the
''' e-mail, typed with its keys, go by HTTP to the address of the setting ServidorLicencias.
''' </summary>
Public Class frmSolicitar

    ' The text box that the keys type into: the one last focused.
    Private cajaActiva As TextBox
    ' The request under way; its result is the answer to show.
    Private envio As Task(Of String)

    Private Sub frmSolicitar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cajaActiva = txtNombre
        Datos_TextChanged(txtNombre, EventArgs.Empty)
    End Sub

    Private Sub Caja_Enter(sender As Object, e As EventArgs) Handles txtNombre.Enter, txtEmail.Enter, txtOtros.Enter
        cajaActiva = sender
    End Sub

    ''' <summary>Types the key's Tag, or else its text.</summary>
    Private Sub Tecla_Click(sender As Object, e As EventArgs) Handles bt_0.Click, bt_1.Click, bt_2.Click, bt_3.Click, bt_4.Click, bt_5.Click, bt_6.Click, bt_7.Click, bt_8.Click, bt_9.Click,
            Button24.Click, Button25.Click, Button26.Click, Button27.Click, Button28.Click, Button32.Click, Button33.Click
        cajaActiva.Text &= If(sender.Tag, sender.Text)
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        If cajaActiva.Text.Length > 0 Then cajaActiva.Text = cajaActiva.Text.Substring(0, cajaActiva.Text.Length - 1)
    End Sub

    Private Sub bt_ce_Click(sender As Object, e As EventArgs) Handles bt_ce.Click
        cajaActiva.Text = ""
    End Sub

    ''' <summary>The request can go when the name is given and the e-mail has the form a@b.c.</summary>
    Private Sub Datos_TextChanged(sender As Object, e As EventArgs) Handles txtNombre.TextChanged, txtEmail.TextChanged
        If txtNombre.Text.Trim() = "" Then
            lbladvertencia.Text = "Escriba su nombre"
        ElseIf Not txtEmail.Text Like "?*@?*.?*" Then
            lbladvertencia.Text = "Escriba un e-mail válido (nombre@dominio.es)"
        Else
            lbladvertencia.Text = ""
        End If
        cmdEnvio.Enabled = lbladvertencia.Text = ""
    End Sub

    Private Sub cmdEnvio_Click(sender As Object, e As EventArgs) Handles cmdEnvio.Click
        Dim motivo = {rbNuevaCompra, rbRenovacion, rbCambioFormateo, rbOtros}.First(Function(opcion) opcion.Checked)
        Dim datos As New NameValueCollection From {{"motivo", motivo.Text}, {"otros", txtOtros.Text}, {"nombre", txtNombre.Text}, {"email", txtEmail.Text}}
        Dim direccion As String = ConfigurationManager.AppSettings("ServidorLicencias")
        frEspera.Visible = True
        lblinfo.Text = "Enviando la solicitud..."
        lblFin.Text = ""
        pgEspera.Value = 0
        envio = Task.Run(Function() Solicitar(direccion, datos))
        tmrEspera.Start()
    End Sub

    Private Sub tmrEspera_Tick(sender As Object, e As EventArgs) Handles tmrEspera.Tick
        If Not envio.IsCompleted Then
            pgEspera.Value = (pgEspera.Value + 10) Mod (pgEspera.Maximum + 1)
        Else
            tmrEspera.Stop()
            pgEspera.Value = pgEspera.Maximum
            lblFin.Text = envio.Result
        End If
    End Sub

    ''' <summary>Posts the request and gives the service's answer, its refusal, or that nothing answered.</summary>
    Private Shared Function Solicitar(direccion As String, datos As NameValueCollection) As String
        Using cliente As New WebClient()
            Try
                Return System.Text.Encoding.UTF8.GetString(cliente.UploadValues(direccion, datos))
            Catch ex As WebException When ex.Response IsNot Nothing
                Using lector As New StreamReader(ex.Response.GetResponseStream())
                    Return "Solicitud rechazada: " & lector.ReadToEnd()
                End Using
            Catch ex As WebException
                Return "El servicio de licencias no responde: " & ex.Message
            End Try
        End Using
    End Function

End Class
