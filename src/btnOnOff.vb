''' <summary>
''' On/off switch of the touch screen. Each tap flips Valor and raises CambiaValor; setting Valor
''' from code only shows it.
''' </summary>
Public Class btnOnOff
    Inherits Button

    Public Event CambiaValor()

    Private _valor As Boolean

    Public Property Valor As Boolean
        Get
            Return _valor
        End Get
        Set(value As Boolean)
            _valor = value
            Text = If(value, "ON", "OFF")
            BackColor = If(value, Color.LightGreen, Color.LightGray)
        End Set
    End Property

    Public Sub New()
        Valor = False
    End Sub

    Protected Overrides Sub OnClick(e As EventArgs)
        MyBase.OnClick(e)
        Valor = Not Valor
        RaiseEvent CambiaValor()
    End Sub

End Class
