' Shares one translator instance, loads its language file at startup, and exits the application.
Imports Secullum.Traducao

Module modPRINCIPAL

    Public Traducao As New Traducao

    Public Sub Inicia_APP()

        Traducao.LerArquivoIdioma()

    End Sub

    Public Sub Finaliza_APP()

        GC.Collect()
        Application.Exit()

    End Sub

End Module
