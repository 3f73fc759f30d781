Imports System.ServiceModel
Imports System.IO

Partial Public Class Online

    Const PORTA_SERVIDOR As Int32 = 4950

    ''' <summary>
    ''' Starts the service: adds each device of equipamentos, opens the WCF endpoint at the address
    ''' of configs IPServidorManual (else IPServidor, else this machine's address), starts the
    ''' ON/OFF listener and, when the devices use fingerprints, their loading.
    ''' </summary>
    Public Sub Iniciar()
        Try
            fechando_servico = False
            nomeArquivoRecebidos = Now.ToString("yyyy-MM-dd") & ".txt"
            nomeArquivoRejeitados = nomeArquivoRecebidos
            Directory.CreateDirectory(CaminhoAplicacao & "Recebidos\")
            Directory.CreateDirectory(CaminhoAplicacao & "Rej-Seg\")

            Dim dados As New Dados
            Using dt = dados.RetornaTabela("select * from equipamentos order by id")
                For Each dr As DataRow In dt.Rows
                    Try
                        log_comu.SalvarLinha(LogComunicacao.TipoRegistro.Evento, "Inicia - Equipamento: " & dr("codigo").ToString)
                        Select Case CInt(dr("tipo"))
                            Case Ponto4DLL.TipoEquipamento.PrismaPrime, Ponto4DLL.TipoEquipamento.PrismaPLUS
                                InsereEquipamentoOnline(dr)
                            Case Else
                                If File.Exists(CaminhoAplicacao & "InnerCom\config" & CInt(dr("codigo")).ToString("000") & ".ini") Then
                                    InsereInner(dr)
                                Else
                                    InsereCard7x(dr)
                                End If
                        End Select
                    Catch ex As Exception
                        GravaLog(ex)
                    End Try
                Next
            End Using

            If oInner IsNot Nothing Then
                thrTOPDATA = New System.Threading.Thread(AddressOf oInner.Iniciar)
                thrTOPDATA.Start()
            End If

            Dim ip = dados.LerConfig(CONFIG_IP_SERVIDOR_MANUAL)
            If ip = "" Then ip = dados.LerConfig(CONFIG_IP_SERVIDOR)
            If ip = "" Then ip = TCP.RetornaIPLocal()
            mSERVICE_HOST = New ServiceHost(Me)
            mSERVICE_HOST.AddServiceEndpoint(GetType(IServidorComunicacao), New NetTcpBinding(SecurityMode.None), _
                                             "net.tcp://" & ip & ":" & PORTA_SERVIDOR.ToString & "/Ponto4Online")
            ' Opened on a thread of its own: Mono's host leaves a transaction scope as the ambient one of
            ' the thread that opens it, and the database writes made later on that thread would join it.
            Dim thrHOST As New System.Threading.Thread(AddressOf mSERVICE_HOST.Open)
            thrHOST.Start()
            thrHOST.Join()

            oTCP.IniciarEscutarPorta(NUMERO_PORTA_TCP_REC)

            If usar_biometria Then tmrDigitais.Start()
        Catch ex As Exception
            GravaLog(ex)
        End Try
    End Sub

    Private Sub tmrImportar_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmrImportar.Elapsed
        tmrImportar.Stop()
        ImportarRegistros()
    End Sub

End Class
