Namespace My

    ' Startup: raised before the main form is created.
    ' Shutdown: raised after the main form is closed.
    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Inicia_APP()
        End Sub

        Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shutdown
            Finaliza_APP()
        End Sub

    End Class

End Namespace
