Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Visor.frmPrincipal
            Global.Visor.frmPrincipal.lanzarPrincipal()
        End Sub

    End Class

End Namespace
