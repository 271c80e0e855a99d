Imports System.Drawing.Printing
Imports System.IO
Imports System.Text

Public Class ImpresionTests

    <Fact>
    Public Sub ElTicketDeCocinaLlevaCabeceraUnidadesNotasYNombresLargosPartidos()
        Using formulario = Arrancar(Pedidos)
            Tocar(formulario, "Pedido 12")
            ' A 24-character width forces wrapping: "1  Tarta de queso con" is 21 characters, and
            ' adding " frutos" would make 28, so the name must break there.
            formulario.numCaracteres_ImpCocina = 24
            ' Splitting with StringSplitOptions.None keeps blank lines, so each index matches a
            ' printed line and ensalada + 1 is the line right after the salad.
            Dim lineas = formulario.leerCabeceraImpresionCocina().Split({vbNewLine}, StringSplitOptions.None)
            Assert.Equal({"Pedido: 12", "Zona: Comedor", "Hora: 13:05"}, lineas.Take(3))
            Dim ensalada = Array.FindIndex(lineas, Function(linea) linea.StartsWith("1  Ensalada mixta"))
            ' The item's note is expected on its own line, indented three spaces under the item.
            Assert.Equal("   sin cebolla", lineas(ensalada + 1).TrimEnd())
            Assert.Contains("1  Tarta de queso con", lineas)
            ' The wrapped remainder of the name may carry trailing padding, so each line is
            ' trimmed before the search.
            Assert.Contains("frutos rojos del", lineas.Select(Function(linea) linea.TrimEnd()))
            ' The line width check covers every line, including the header and the blank lines.
            Assert.All(lineas, Sub(linea) Assert.True(linea.Length <= 24, linea))
        End Using
    End Sub

    <Fact>
    Public Sub EnviarACocinaSinImpresoraNoImprimeYConImpresoraEscposEscribeTextoYCorte()
        ' A fresh folder named by a new GUID ensures that files from earlier runs cannot spoil the
        ' empty check.
        Dim carpeta = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(carpeta)
        ' Printer output is read back as files in this folder, named after the printer.
        Environment.SetEnvironmentVariable("VISOR_IMPRESORAS", carpeta)
        Using formulario = Arrancar(Pedidos)
            Tocar(formulario, "Pedido 12")
            formulario.bt_enviarcocina.PerformClick()
            ' With no printer row configured yet, sending to the kitchen writes nothing.
            Assert.Empty(Directory.GetFiles(carpeta))

            ' These rows add a printer named Cocina in escpos mode, plus a DirectoImpresion row
            ' holding the byte list 29,86,0.
            Ejecutar("INSERT INTO ImpresorasRed (Numero, Nombre, Idioma, ModoImpresion) VALUES (5, 'Cocina', 'es', 'escpos');" &
                     "INSERT INTO DirectoImpresion VALUES (2, 'es', '29,86,0')")
            formulario.bt_enviarcocina.PerformClick()
            Dim recibido = File.ReadAllBytes(Path.Combine(carpeta, "Cocina"))
            Assert.StartsWith("Pedido: 12", Encoding.GetEncoding(850).GetString(recibido))
            ' The data must end with three bytes of value 10 and then the bytes of the
            ' DirectoImpresion row, after the code page 850 text.
            Assert.Equal({10, 10, 10, 29, 86, 0}, recibido.Skip(recibido.Length - 6).Select(Function(octeto) CInt(octeto)))
        End Using
    End Sub

    <Fact>
    Public Sub ImprimirCocinaDibujaElTicketEnLaPagina()
        ' The page is 300 by 400 pixels, and its margin rectangle starts at (20, 30).
        Using formulario = Arrancar(Pedidos), pagina As New Bitmap(300, 400), grafico = Graphics.FromImage(pagina)
            Tocar(formulario, "Pedido 12")
            formulario.FuenteImpCocina = "Courier New"
            grafico.Clear(Color.White)
            Miembro(formulario, "ImprimirCocina", formulario, New PrintPageEventArgs(grafico, New Rectangle(20, 30, 260, 340), New Rectangle(0, 0, 300, 400), Nothing))
            ' This query collects the row index of every dark pixel, using red below 128 as the
            ' test for ink.
            Dim tinta = From x In Enumerable.Range(0, 300), y In Enumerable.Range(0, 400) Where pagina.GetPixel(x, y).R < 128 Select y
            Assert.NotEmpty(tinta)
            ' A minimum row of 30 shows that drawing starts at the top margin and not at the top
            ' of the page.
            Assert.True(tinta.Min() >= 30)
        End Using
    End Sub

End Class
