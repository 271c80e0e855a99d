' Stand-in for the maker's PanelTactilTicket library: a touch panel that shows one tile per object
' and tells which one was tapped.
Namespace PanelTactilTicket

    Public Class ObjetoPanel
        Public Valor As Object
        Public Texto As String
    End Class

    Public Class PanelTactil
        Inherits FlowLayoutPanel

        Public Event ObjetoSeleccionado(sender As Object, objeto As ObjetoPanel)

        Public Sub New()
            AutoScroll = True
        End Sub

        Public Sub MostrarLista(lista As List(Of Object))
            While Controls.Count > 0
                Controls(0).Dispose()
            End While
            For Each objeto As ObjetoPanel In lista
                Dim tile As New Button With {.Text = objeto.Texto, .Size = New Size(160, 90)}
                AddHandler tile.Click, Sub() RaiseEvent ObjetoSeleccionado(Me, objeto)
                Controls.Add(tile)
            Next
        End Sub

    End Class

End Namespace
