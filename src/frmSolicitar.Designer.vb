<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSolicitar
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'It can be modified using the Windows Form Designer.  Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.rbNuevaCompra = New System.Windows.Forms.RadioButton()
        Me.rbRenovacion = New System.Windows.Forms.RadioButton()
        Me.rbCambioFormateo = New System.Windows.Forms.RadioButton()
        Me.rbOtros = New System.Windows.Forms.RadioButton()
        Me.txtOtros = New System.Windows.Forms.TextBox()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lbladvertencia = New System.Windows.Forms.Label()
        Me.bt_1 = New System.Windows.Forms.Button()
        Me.bt_2 = New System.Windows.Forms.Button()
        Me.bt_3 = New System.Windows.Forms.Button()
        Me.bt_4 = New System.Windows.Forms.Button()
        Me.bt_5 = New System.Windows.Forms.Button()
        Me.bt_6 = New System.Windows.Forms.Button()
        Me.bt_7 = New System.Windows.Forms.Button()
        Me.bt_8 = New System.Windows.Forms.Button()
        Me.bt_9 = New System.Windows.Forms.Button()
        Me.bt_0 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.bt_ce = New System.Windows.Forms.Button()
        Me.cmdEnvio = New System.Windows.Forms.Button()
        Me.frEspera = New System.Windows.Forms.Panel()
        Me.lblinfo = New System.Windows.Forms.Label()
        Me.pgEspera = New System.Windows.Forms.ProgressBar()
        Me.lblFin = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tmrEspera = New System.Windows.Forms.Timer(Me.components)
        Me.frEspera.SuspendLayout()
        Me.SuspendLayout()
        '
        'rbNuevaCompra
        '
        Me.rbNuevaCompra.Checked = True
        Me.rbNuevaCompra.Location = New System.Drawing.Point(130, 15)
        Me.rbNuevaCompra.Name = "rbNuevaCompra"
        Me.rbNuevaCompra.Size = New System.Drawing.Size(250, 35)
        Me.rbNuevaCompra.Text = "Nueva compra"
        '
        'rbRenovacion
        '
        Me.rbRenovacion.Location = New System.Drawing.Point(130, 55)
        Me.rbRenovacion.Name = "rbRenovacion"
        Me.rbRenovacion.Size = New System.Drawing.Size(250, 35)
        Me.rbRenovacion.Text = "Renovación"
        '
        'rbCambioFormateo
        '
        Me.rbCambioFormateo.Location = New System.Drawing.Point(130, 95)
        Me.rbCambioFormateo.Name = "rbCambioFormateo"
        Me.rbCambioFormateo.Size = New System.Drawing.Size(250, 35)
        Me.rbCambioFormateo.Text = "Cambio de equipo o formateo"
        '
        'rbOtros
        '
        Me.rbOtros.Location = New System.Drawing.Point(130, 135)
        Me.rbOtros.Name = "rbOtros"
        Me.rbOtros.Size = New System.Drawing.Size(100, 35)
        Me.rbOtros.Text = "Otros"
        '
        'txtOtros
        '
        Me.txtOtros.Location = New System.Drawing.Point(240, 140)
        Me.txtOtros.Name = "txtOtros"
        Me.txtOtros.Size = New System.Drawing.Size(340, 30)
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(130, 190)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(450, 30)
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(130, 235)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(450, 30)
        '
        'lbladvertencia
        '
        Me.lbladvertencia.ForeColor = System.Drawing.Color.Red
        Me.lbladvertencia.Location = New System.Drawing.Point(20, 275)
        Me.lbladvertencia.Name = "lbladvertencia"
        Me.lbladvertencia.Size = New System.Drawing.Size(560, 25)
        '
        'bt_1
        '
        Me.bt_1.Location = New System.Drawing.Point(20, 310)
        Me.bt_1.Name = "bt_1"
        Me.bt_1.Size = New System.Drawing.Size(75, 57)
        Me.bt_1.Text = "1"
        '
        'bt_2
        '
        Me.bt_2.Location = New System.Drawing.Point(100, 310)
        Me.bt_2.Name = "bt_2"
        Me.bt_2.Size = New System.Drawing.Size(75, 57)
        Me.bt_2.Text = "2"
        '
        'bt_3
        '
        Me.bt_3.Location = New System.Drawing.Point(180, 310)
        Me.bt_3.Name = "bt_3"
        Me.bt_3.Size = New System.Drawing.Size(75, 57)
        Me.bt_3.Text = "3"
        '
        'bt_4
        '
        Me.bt_4.Location = New System.Drawing.Point(260, 310)
        Me.bt_4.Name = "bt_4"
        Me.bt_4.Size = New System.Drawing.Size(75, 57)
        Me.bt_4.Text = "4"
        '
        'bt_5
        '
        Me.bt_5.Location = New System.Drawing.Point(340, 310)
        Me.bt_5.Name = "bt_5"
        Me.bt_5.Size = New System.Drawing.Size(75, 57)
        Me.bt_5.Text = "5"
        '
        'bt_6
        '
        Me.bt_6.Location = New System.Drawing.Point(20, 372)
        Me.bt_6.Name = "bt_6"
        Me.bt_6.Size = New System.Drawing.Size(75, 57)
        Me.bt_6.Text = "6"
        '
        'bt_7
        '
        Me.bt_7.Location = New System.Drawing.Point(100, 372)
        Me.bt_7.Name = "bt_7"
        Me.bt_7.Size = New System.Drawing.Size(75, 57)
        Me.bt_7.Text = "7"
        '
        'bt_8
        '
        Me.bt_8.Location = New System.Drawing.Point(180, 372)
        Me.bt_8.Name = "bt_8"
        Me.bt_8.Size = New System.Drawing.Size(75, 57)
        Me.bt_8.Text = "8"
        '
        'bt_9
        '
        Me.bt_9.Location = New System.Drawing.Point(260, 372)
        Me.bt_9.Name = "bt_9"
        Me.bt_9.Size = New System.Drawing.Size(75, 57)
        Me.bt_9.Text = "9"
        '
        'bt_0
        '
        Me.bt_0.Location = New System.Drawing.Point(340, 372)
        Me.bt_0.Name = "bt_0"
        Me.bt_0.Size = New System.Drawing.Size(75, 57)
        Me.bt_0.Text = "0"
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(20, 434)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(75, 57)
        Me.Button24.Text = "@"
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(100, 434)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(75, 57)
        Me.Button25.Text = "."
        '
        'Button26
        '
        Me.Button26.Location = New System.Drawing.Point(180, 434)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(75, 57)
        Me.Button26.Text = "_"
        '
        'Button27
        '
        Me.Button27.Location = New System.Drawing.Point(260, 434)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(75, 57)
        Me.Button27.Text = "-"
        '
        'Button28
        '
        Me.Button28.Tag = " "
        Me.Button28.Location = New System.Drawing.Point(340, 434)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(75, 57)
        Me.Button28.Text = "Espacio"
        '
        'Button32
        '
        Me.Button32.Location = New System.Drawing.Point(20, 496)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(75, 57)
        Me.Button32.Text = ".com"
        '
        'Button33
        '
        Me.Button33.Location = New System.Drawing.Point(100, 496)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(75, 57)
        Me.Button33.Text = ".es"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(180, 496)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(75, 57)
        Me.Button11.Text = "Borrar"
        '
        'bt_ce
        '
        Me.bt_ce.Location = New System.Drawing.Point(260, 496)
        Me.bt_ce.Name = "bt_ce"
        Me.bt_ce.Size = New System.Drawing.Size(75, 57)
        Me.bt_ce.Text = "CE"
        '
        'cmdEnvio
        '
        Me.cmdEnvio.Enabled = False
        Me.cmdEnvio.Location = New System.Drawing.Point(440, 495)
        Me.cmdEnvio.Name = "cmdEnvio"
        Me.cmdEnvio.Size = New System.Drawing.Size(140, 60)
        Me.cmdEnvio.Text = "Enviar"
        '
        'frEspera
        '
        Me.frEspera.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblinfo, Me.pgEspera, Me.lblFin})
        Me.frEspera.Visible = False
        Me.frEspera.Location = New System.Drawing.Point(20, 310)
        Me.frEspera.Name = "frEspera"
        Me.frEspera.Size = New System.Drawing.Size(560, 250)
        '
        'lblinfo
        '
        Me.lblinfo.Location = New System.Drawing.Point(10, 10)
        Me.lblinfo.Name = "lblinfo"
        Me.lblinfo.Size = New System.Drawing.Size(540, 30)
        '
        'pgEspera
        '
        Me.pgEspera.Location = New System.Drawing.Point(10, 50)
        Me.pgEspera.Name = "pgEspera"
        Me.pgEspera.Size = New System.Drawing.Size(540, 30)
        '
        'lblFin
        '
        Me.lblFin.Location = New System.Drawing.Point(10, 90)
        Me.lblFin.Name = "lblFin"
        Me.lblFin.Size = New System.Drawing.Size(540, 150)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(20, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 35)
        Me.Label1.Text = "Motivo:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(20, 190)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 30)
        Me.Label2.Text = "Nombre:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(20, 235)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 30)
        Me.Label3.Text = "E-mail:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(440, 310)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(140, 60)
        Me.Label5.Text = "Teclado: escriba en la casilla elegida"
        '
        'tmrEspera
        '
        Me.tmrEspera.Interval = 200
        '
        'frmSolicitar
        '
        Me.ClientSize = New System.Drawing.Size(600, 570)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.frEspera, Me.rbNuevaCompra, Me.rbRenovacion, Me.rbCambioFormateo, Me.rbOtros, Me.txtOtros, Me.txtNombre, Me.txtEmail, Me.lbladvertencia, Me.bt_1, Me.bt_2, Me.bt_3, Me.bt_4, Me.bt_5, Me.bt_6, Me.bt_7, Me.bt_8, Me.bt_9, Me.bt_0, Me.Button24, Me.Button25, Me.Button26, Me.Button27, Me.Button28, Me.Button32, Me.Button33, Me.Button11, Me.bt_ce, Me.cmdEnvio, Me.Label1, Me.Label2, Me.Label3, Me.Label5})
        Me.Name = "frmSolicitar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Solicitar licencia"
        Me.frEspera.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents rbRenovacion As System.Windows.Forms.RadioButton
    Friend WithEvents rbNuevaCompra As System.Windows.Forms.RadioButton
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents bt_8 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents bt_9 As System.Windows.Forms.Button
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents bt_6 As System.Windows.Forms.Button
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents bt_5 As System.Windows.Forms.Button
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents fr_Principal As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lbladvertencia As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents frEspera As System.Windows.Forms.Panel
    Friend WithEvents lblinfo As System.Windows.Forms.Label
    Friend WithEvents pgEspera As System.Windows.Forms.ProgressBar
    Friend WithEvents lblFin As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdEnvio As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtOtros As System.Windows.Forms.TextBox
    Friend WithEvents rbOtros As System.Windows.Forms.RadioButton
    Friend WithEvents rbCambioFormateo As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bt_4 As System.Windows.Forms.Button
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents bt_1 As System.Windows.Forms.Button
    Friend WithEvents bt_2 As System.Windows.Forms.Button
    Friend WithEvents bt_3 As System.Windows.Forms.Button
    Friend WithEvents bt_7 As System.Windows.Forms.Button
    Friend WithEvents Button32 As System.Windows.Forms.Button
    Friend WithEvents bt_0 As System.Windows.Forms.Button
    Friend WithEvents Button33 As System.Windows.Forms.Button
    Friend WithEvents bt_ce As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents tmrEspera As System.Windows.Forms.Timer
End Class
