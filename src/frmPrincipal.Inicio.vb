' Part of the main form that starts the program and keeps its layout. lanzarPrincipal first runs
' LeerFicheroInicio, which reads Visor.ini, opens conexionBD and loads the saved settings into the
' controls. It then scales the form, translates it and picks up the button colours. conexionBD is
' shared by the translation step, obtenerNombreBD and AbrirConexion, which can replace it. The
' stored width and height are the size the layout was last scaled to, and each Resize rescales the
' controls from that size.
Imports System.Data.OleDb
Imports System.IO
Imports UtilidadesNet
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opened by LeerFicheroInicio or replaced by AbrirConexion; TraducirFormulario and
    ''' obtenerNombreBD read it.
    ''' </summary>
    Dim conexionBD As OleDbConnection
    ''' <summary>
    ''' Built by AbroConexionInformes but not opened there.
    ''' </summary>
    Dim conexionInformes As OleDbConnection
    Dim MyRe As RedimensionarNet
    Dim MyCol As ColorearNet
    ''' <summary>
    ''' Together with Altura_formulario, the size the controls were last laid out for;
    ''' redimensionarformulario scales from this pair to the new size.
    ''' </summary>
    Dim Anchura_formulario As Double
    Dim Altura_formulario As Double
    Dim MyIdi As IdiomasNet

    Dim ColorMarcoBoton As Color
    Dim ColorLetra As Color

    ''' <summary>
    ''' Set True by obtenerNombreBD and never reset in this code.
    ''' </summary>
    Private BBDD_PT_Cargada As Boolean

    'Requerido por el Diseñador de Windows Forms

    Public Function ObtenerNombrePrograma() As String
        ' Candidate files beside the executable are tested in a fixed order; the first one that
        ' exists selects the name paired with it, and later candidates are not checked.
        Dim nombreExe As String = ""
        If File.Exists(Application.StartupPath & Me.fTag(Me.TAG68)) Then
            nombreExe = Me.fTag(Me.TAG69)

        ElseIf File.Exists(Application.StartupPath & Me.fTag(Me.TAG70)) Then
            nombreExe = Me.fTag(Me.TAG71)

        ElseIf File.Exists(Application.StartupPath & Me.fTag(Me.TAG72)) Then
            nombreExe = Me.fTag(Me.TAG73)

        ElseIf File.Exists(Application.StartupPath & Me.fTag(Me.TAG74)) Then
            nombreExe = Me.fTag(Me.TAG75)

        ElseIf File.Exists(Application.StartupPath & Me.fTag(Me.TAG76)) Then
            nombreExe = Me.fTag(Me.TAG77)

        ElseIf File.Exists(Application.StartupPath & Me.fTag(Me.TAG78)) Then
            nombreExe = Me.fTag(Me.TAG79)

        ElseIf File.Exists(Application.StartupPath & Me.fTag(Me.TAG80)) Then
            nombreExe = Me.fTag(Me.TAG81)

        ElseIf File.Exists(Application.StartupPath & Me.fTag(Me.TAG82)) Then
            nombreExe = Me.fTag(Me.TAG83)


        ElseIf File.Exists(Application.StartupPath & Me.fTag(Me.TAG84)) Then
            nombreExe = Me.fTag(Me.TAG85)

        End If

        ' Stays empty when none of the candidate files exists.
        Return nombreExe
    End Function

    Public Sub lanzarPrincipal()
        ' Must come first: it creates MyRe and MyCol, used on the next lines, and opens
        ' conexionBD, which TraducirFormulario needs.
        Me.LeerFicheroInicio()
        MyRe.ObtenerDimensiones(Anchura_formulario, Altura_formulario)
        ' The form's current size is passed before the stored pair, the same old-then-new order
        ' redimensionarformulario uses.
        MyRe.CambiarTamaño(Me, Me.Width, Me.Height, Anchura_formulario, Altura_formulario, True)
        ' The baseline becomes the size after scaling, so the next Resize scales from here.
        Anchura_formulario = Me.Width
        Altura_formulario = Me.Height

        Me.TraducirFormulario()

        'Colores para los botones
        Me.ColorLetra = MyCol.Obtenercolorletra
        Me.ColorMarcoBoton = MyCol.ObtenerColor_MarcoBoton
    End Sub

    ''' <summary>
    ''' Reads Visor.ini beside the program (lines clave=valor: conexion, idioma, BD_idGrupo), opens the
    ''' database and loads the saved settings. Without them the program can't work, so it ends with a
    ''' message.
    ''' </summary>
    Private Sub LeerFicheroInicio()
        MyRe = New RedimensionarNet()
        MyCol = New ColorearNet()
        ' The same ColorearNet object is also stored in these two other fields.
        colorezar = MyCol
        ObjetoColorear = MyCol
        ColorServido = Color.LightGreen
        ColorNoServido = Color.White
        Try
            ' Keys compare without case, so "Idioma=" matches "idioma".
            Dim inicio As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each entrada As String In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Visor.ini"))
                ' Splits at the first "=" only, so "conexion=Provider=X;Data Source=Y" keeps
                ' "Provider=X;Data Source=Y" whole. Lines without "=" are skipped, and a repeated
                ' key keeps its last value.
                Dim partes = entrada.Split({"="c}, 2)
                If partes.Length = 2 Then inicio(partes(0).Trim()) = partes(1).Trim()
            Next
            ' A missing key throws, and the handler below ends the program.
            idioma = inicio("idioma")
            BD_idGrupo = inicio("BD_idGrupo")
            conexionBD = New OleDbConnection(inicio("conexion"))
            conexionBD.Open()
            ' One ConexionNet object is shared through dbl, Ccn and BD_bd.
            dbl = New ConexionNet(conexionBD)
            Ccn = dbl
            BD_bd = dbl

            ' The settings come from the first row returned for the current language.
            Dim ajustes = dbl.ConsultaBD_DataTableReader("select * from " & TABLA_IDIOMA & " where idioma=?", idioma)
            ajustes.Read()
            seleccionada = ajustes("ultCodigoZona")
            ValorZona = ajustes("ultTipoVistaZona")
            ' The seconds are kept in the label's Tag; the selector and the label text are then
            ' set from it.
            lblSegundos.Tag = ajustes("ultSegRefresco_vistaZona")
            SelectorSeg.Value = lblSegundos.Tag
            lblSegundos.Text = SelectorSeg.Value & " Seg"
            BtnOnOffTotal.Valor = ajustes("activarSegActualizacion")
            BtnOnOffPwd.Valor = ajustes("pedirPwdAnular")
            ajustes.Close()
            Dim principal = dbl.ConsultaBD_DataTableReader("select * from " & TABLA_PRINCIPAL)
            principal.Read()
            btnUtilizarVisor.Valor = principal("UtilizarVisorCocina")
            BtnOnOffUsarImpresora.Valor = principal("LEER_CAJON_dinero")
            principal.Close()
        Catch ex As Exception
            ' End stops the whole program at once, so nothing after this line runs.
            MsgBox("Visor no puede empezar: " & ex.Message, MsgBoxStyle.Critical, "Visor")
            End
        End Try

        ' Takes the colour of the button whose Tag equals the saved zone code; if no button
        ' matches, colorSel keeps its earlier value.
        For Each boton In {btnColor1, btnColor2, btnColor3, btnColor4, btnColor5, btnColor6}
            If boton.Tag = seleccionada Then colorSel = boton.BackColor
        Next
        btnColorSel.BackColor = colorSel
        btnMostrarSinServir.BackColor = colorSel
        ' The refresh starts once there is a database to read.
        tmrActualizar.Enabled = True
    End Sub

    Private Sub TraducirFormulario()

        ' Translation runs only when the language differs from this value, and it reads
        ' conexionBD, so that connection must already be open.
        If Me.idioma <> Me.fTag(Me.TAG90) Then
            MyIdi = New IdiomasNet()
            MyIdi.TraducirFormulario(conexionBD, Me)
        End If

    End Sub
    Public Sub AbroConexionInformes()
        ' The connection string is the fTag prefix, the startup path and a file name.
        Dim miConexion As String = Me.fTag(Me.TAG6)
        miConexion = miConexion & Application.StartupPath & Me.fTag(Me.TAG91)
        conexionInformes = New OleDbConnection(miConexion)
    End Sub

    Private Sub AbrirConexion()
        Dim ofd As New OpenFileDialog

        ofd.Title = "Selecciona Base de datos"
        ofd.InitialDirectory = Me.fTag(Me.TAG46)
        ofd.Filter = Me.fTag(Me.TAG47)

        ' FilterIndex counts from 1, so the second filter is preselected.
        ofd.FilterIndex = 2
        ofd.RestoreDirectory = True

        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim nombreFichero As String = ofd.FileName

                If nombreFichero.Length > 0 Then
                    Dim miConexion As String = Me.fTag(Me.TAG6) & nombreFichero
                    ' On success conexionBD points to the chosen file, so later reads use that
                    ' file.
                    conexionBD = New OleDbConnection(miConexion)

                    'Cargo los datos iniciales desde la Base de Datos
                    Try
                        Me.conexionBD.Open()

                    Catch ex As Exception
                        ' The handler below shows why it did not open.
                        Throw
                    End Try


                End If 'If nombreFichero.Length > 0 Then
            Catch ex As Exception
                ' Any error from opening the connection is shown with a fixed prefix, and the
                ' method returns.
                MessageBox.Show(Me.fTag(Me.TAG48) & ex.Message)
            End Try 'Try
        Else  'If ...ShowDialog() = Windows.Forms.DialogResult.OK Then

        End If


    End Sub

    Public Function obtenerNombreBD() As String
        Dim nombre As String = ""
        ' Takes the data source's file name and keeps only the text before the first occurrence of
        ' the fTag(TAG49) separator.
        nombre = Split(Path.GetFileName(Me.conexionBD.DataSource), Me.fTag(Me.TAG49))(0)
        ' When the lowercased connection string contains either marker, the Database name is used
        ' instead and the flag is set. Or evaluates both tests. The result is upper-cased.
        If LCase(Me.conexionBD.ConnectionString).Contains(Me.fTag(Me.TAG92)) Or LCase(Me.conexionBD.ConnectionString).Contains(Me.fTag(Me.TAG93)) Then
            nombre = Me.conexionBD.Database
            BBDD_PT_Cargada = True
        End If

        Return UCase(nombre)
    End Function
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = "" : procesador = ""
        ' Opens its own short-lived connection to the same file AbroConexionInformes targets.
        Dim miconexion As String = Me.fTag(Me.TAG6) & Application.StartupPath & Me.fTag(Me.TAG91)
        Dim conexonI As New OleDbConnection(miconexion)
        conexonI.Open()

        Dim objBase As New ConexionNet(conexonI)

        Dim dr As DataTableReader
        dr = objBase.ConsultaBD_DataTableReader(Me.fTag(Me.TAG94))
        ' Only the first row is read; with no row, both outputs stay empty.
        If dr.Read Then
            disco = dr(Me.fTag(Me.TAG95))
            procesador = dr(Me.fTag(Me.TAG96))
        End If
        dr.Close() : conexonI.Close()


    End Sub

    Private Sub frmPrincipal_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The design size becomes the first baseline before the Resize handler is attached.
        Me.Anchura_formulario = Me.Width
        Me.Altura_formulario = Me.Height
        AddHandler Resize, AddressOf redimensionarformulario
        PantallaInicial()
    End Sub

    ''' <summary>
    ''' Example: with a baseline of 800x600 and a drag to 1000x600, the form is set back to 800x600
    ''' and CambiarTamaño scales it from 800x600 to 1000x600. The new baseline is whatever size the
    ''' form has afterwards.
    ''' </summary>
    Private Sub redimensionarformulario(ByVal sender As Object, _
                                   ByVal e As EventArgs)
        ' Setting the size below raises Resize again: that nested call does nothing.
        If _actualizando Then Exit Sub
        _actualizando = True
        Dim anchura_actual As Double
        Dim altura_actual As Double

        anchura_actual = Me.Width
        altura_actual = Me.Height


        Me.Width = Me.Anchura_formulario
        Me.Height = Me.Altura_formulario
        MyRe.CambiarTamaño(Me, Me.Anchura_formulario, Me.Altura_formulario, anchura_actual, altura_actual, True)

        Me.Anchura_formulario = Me.Width
        Me.Altura_formulario = Me.Height
        _actualizando = False

    End Sub
    Private Sub frmPrincipal_Activated(ByVal sender As Object, _
                           ByVal e As EventArgs)

    End Sub


    Private Sub tmrIdiomas_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrIdiomas.Tick
        ' The timer turns itself off on its first tick, so it fires once each time it is enabled.
        tmrIdiomas.Enabled = False
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose, and the Finally makes sure the
            ' base Dispose always runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
