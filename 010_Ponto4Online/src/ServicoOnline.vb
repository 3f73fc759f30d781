Imports System.ServiceProcess

''' <summary>
''' The Windows service "Ponto4Online" (the name the agent watches): it creates Online with the
''' application folder and starts it, and finishes it when the service stops.
''' </summary>
Public Class ServicoOnline
    Inherits ServiceBase

    Private oONLINE As Online

    Public Sub New()
        Me.ServiceName = "Ponto4Online"
    End Sub

    <MTAThread()> _
    Shared Sub Main()
        ServiceBase.Run(New ServiceBase() {New ServicoOnline})
    End Sub

    Protected Overrides Sub OnStart(ByVal args() As String)
        oONLINE = New Online(My.Application.Info.DirectoryPath)
        oONLINE.Iniciar()
    End Sub

    Protected Overrides Sub OnStop()
        oONLINE.Finalizar()
        oONLINE = Nothing
    End Sub

End Class
