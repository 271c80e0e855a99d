' Stand-in for the maker's licence service, which can't be had: it listens on the address given on
' its command line (such as http://127.0.0.1:8090/licencias/) and refuses every request.
Imports System.Net

Module ServicioLicencias

    Sub Main(argumentos As String())
        Dim servicio As New HttpListener()
        servicio.Prefixes.Add(argumentos(0))
        servicio.Start()
        Console.WriteLine("Servicio de licencias en " & argumentos(0))
        Do
            Dim peticion = servicio.GetContext()
            Dim respuesta = System.Text.Encoding.UTF8.GetBytes("Licencia denegada: este servicio no concede licencias.")
            peticion.Response.StatusCode = 403
            peticion.Response.OutputStream.Write(respuesta, 0, respuesta.Length)
            peticion.Response.Close()
        Loop
    End Sub

End Module
