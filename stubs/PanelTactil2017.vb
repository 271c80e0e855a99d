' Stand-in for the maker's PanelTactil2017 library: only the panel object that the program reads.
Namespace PanelTactil2017

    Public Class ObjetoPanel
        Public Valor As Object
    End Class

End Namespace
