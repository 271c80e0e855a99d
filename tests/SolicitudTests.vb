Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Threading

Public Class SolicitudTests

    ''' <summary>Opens the licence request form from the main window's Button8.</summary>
    Private Shared Function AbrirSolicitud(formulario As frmPrincipal) As frmSolicitar
        formulario.btnConfiguracion.PerformClick()
        formulario.Button8.PerformClick()
        ' Single fails if no frmSolicitar is open, or if a form left over from another test is
        ' also open.
        Return Application.OpenForms.OfType(Of frmSolicitar)().Single()
    End Function

    <Fact>
    Public Sub LasTeclasEscribenYBorranEnLaCajaConElFoco()
        Using formulario = Arrancar(Pedidos), solicitud = AbrirSolicitud(formulario)
            ' No box has been focused yet, so the keys write into txtNombre. The three keys give
            ' "1", "@" and a space, and Button11 then removes the last character.
            solicitud.bt_1.PerformClick()
            solicitud.Button24.PerformClick()
            solicitud.Button28.PerformClick()
            Assert.Equal("1@ ", solicitud.txtNombre.Text)
            solicitud.Button11.PerformClick()
            Assert.Equal("1@", solicitud.txtNombre.Text)

            ' Once txtEmail has the focus, keys go there instead, and bt_ce clears only that box
            ' while txtNombre stays as it was.
            solicitud.txtEmail.Focus()
            solicitud.bt_9.PerformClick()
            solicitud.Button32.PerformClick()
            Assert.Equal("9.com", solicitud.txtEmail.Text)
            solicitud.bt_ce.PerformClick()
            Assert.Equal("", solicitud.txtEmail.Text)
            Assert.Equal("1@", solicitud.txtNombre.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SoloSeEnviaConNombreYUnEmailValido()
        Using formulario = Arrancar(Pedidos), solicitud = AbrirSolicitud(formulario)
            solicitud.txtEmail.Text = "ana@bar.es"
            ' An email on its own is not enough to send, and the warning asks for the name.
            Assert.False(solicitud.cmdEnvio.Enabled)
            Assert.Equal("Escriba su nombre", solicitud.lbladvertencia.Text)
            solicitud.txtNombre.Text = "Ana"
            Assert.True(solicitud.cmdEnvio.Enabled)
            ' An address with no dot after the @ disables sending again.
            solicitud.txtEmail.Text = "ana@bar"
            Assert.False(solicitud.cmdEnvio.Enabled)
            Assert.NotEqual("", solicitud.lbladvertencia.Text)
        End Using
    End Sub

    <Fact>
    Public Sub LaSolicitudLlegaAlServicioYSuRechazoSeMuestra()
        Dim servicio As New HttpListener()
        ' The listener takes its URL from the ServidorLicencias app setting, so the form's request
        ' reaches this local listener.
        servicio.Prefixes.Add(ConfigurationManager.AppSettings("ServidorLicencias"))
        servicio.Start()
        Dim recibido As String = Nothing
        ' The background task answers exactly one request with a 403 status and a plain text body,
        ' and it saves the request body in recibido.
        Tasks.Task.Run(Sub()
                               Dim peticion = servicio.GetContext()
                               recibido = New StreamReader(peticion.Request.InputStream).ReadToEnd()
                               Dim respuesta = System.Text.Encoding.UTF8.GetBytes("Licencia denegada")
                               peticion.Response.StatusCode = 403
                               peticion.Response.OutputStream.Write(respuesta, 0, respuesta.Length)
                               peticion.Response.Close()
                           End Sub)
        Using formulario = Arrancar(Pedidos), solicitud = AbrirSolicitud(formulario)
            solicitud.rbRenovacion.Checked = True
            solicitud.txtNombre.Text = "Ana"
            solicitud.txtEmail.Text = "ana@bar.es"
            solicitud.cmdEnvio.PerformClick()
            ' The waiting panel is visible right after the click, so sending does not block the UI
            ' thread.
            Assert.True(solicitud.frEspera.Visible)
            Dim limite = DateTime.Now.AddSeconds(20)
            ' This loop pumps window messages until lblFin gets text or 20 seconds pass, so the
            ' asynchronous reply can update the form.
            While solicitud.lblFin.Text = "" And DateTime.Now < limite
                Application.DoEvents()
                Thread.Sleep(50)
            End While
            ' The shown message is the fixed prefix followed by the response body.
            Assert.Equal("Solicitud rechazada: Licencia denegada", solicitud.lblFin.Text)
            Assert.Contains("nombre=Ana", recibido)
            ' The request body is URL-encoded, so the @ in the address is sent as %40.
            Assert.Contains("email=ana%40bar.es", recibido)
            ' Only the unaccented prefix is checked, so the assertion does not depend on how the
            ' accented character is encoded.
            Assert.Contains("motivo=Renovaci", recibido)
        End Using
        servicio.Stop()
    End Sub

End Class
