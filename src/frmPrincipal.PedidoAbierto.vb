Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ' The open sale and its dispatch; a dispatch of -1 opens all the dispatches of the sale.
    Private Valor As Long
    Private valorEnvio As Long = -1
    ' The zone shown, and the sale of the tile last tapped until PantallaInicial opens it.
    Private ValorZona As Long
    Private CodigoSalon As Long

End Class
