Imports System.Threading

Namespace HenryPrismaPrimme

    ''' <summary>
    ''' Keeps one Prisma/Primme time clock online: a thread connects with the settings of its
    ''' file (HenryPrismaPrimmeArquivoConfiguracoes), asks every few seconds how many records are
    ''' not collected (RQ) and reads them (RR) from the NSR after UltimoNSR, raising RecebeuEvento
    ''' with each AFD line and saving its NSR as UltimoNSR. A failed exchange drops the connection,
    ''' which is tried again on the next pass.
    ''' </summary>
    Public Class HenryPrismaPrimmeOnline
        Implements EquipamentoOnline

        ''' <summary>
        ''' The three events are raised on the worker thread started by IniciarOnline, not on the
        ''' caller's thread.
        ''' </summary>
        Public Event RecebeuEvento(ByVal codigoEquipamento As String, ByVal linhaAfd As String) Implements EquipamentoOnline.RecebeuEvento
        Public Event MudouEstadoConexao(ByVal codigoEquipamento As String, ByVal conectado As Boolean) Implements EquipamentoOnline.MudouEstadoConexao
        Public Event GerouException(ByVal codigoEquipamento As String, ByVal excecao As Exception) Implements EquipamentoOnline.GerouException

        ''' <summary>
        ''' This is the pause in milliseconds between passes. It also bounds how long PararOnline
        ''' waits for an idle worker to notice the stop.
        ''' </summary>
        Private Const INTERVALO_CONSULTA As Integer = 3000

        Private codigoEquipamento As String
        Private configuracoes As HenryPrismaPrimmeArquivoConfiguracoes
        Private protocolo As New HenryPrismaPrimmeProtocolo
        Private comunicacao As Comunicacao.InterfaceComunicacao
        Private thrONLINE As Thread
        ''' <summary>
        ''' This is the stop signal. IniciarOnline clears it, PararOnline sets it, and the worker
        ''' checks it between passes and between packets.
        ''' </summary>
        Private parar As New ManualResetEvent(False)
        ''' <summary>
        ''' conectado is changed only through InformarConexao, so MudouEstadoConexao fires only on
        ''' real changes.
        ''' </summary>
        Private conectado As Boolean

        Public Sub New(ByVal codigoEquipamento As String, ByVal caminhoAplicacao As String)
            Me.codigoEquipamento = codigoEquipamento
            configuracoes = New HenryPrismaPrimmeArquivoConfiguracoes(caminhoAplicacao, codigoEquipamento)
        End Sub

        Public Sub IniciarOnline() Implements EquipamentoOnline.IniciarOnline
            ' The signal is cleared so a restart after PararOnline runs again. Without this,
            ' WaitOne would return at once and the loop would end after one pass.
            parar.Reset()
            thrONLINE = New Thread(AddressOf Executar) With {.IsBackground = True}
            thrONLINE.Start()
        End Sub

        Public Sub PararOnline() Implements EquipamentoOnline.PararOnline
            parar.Set()
            ' Join returns only after the worker's final InformarConexao(False), so the link is
            ' closed when PararOnline returns.
            If thrONLINE IsNot Nothing Then thrONLINE.Join()
        End Sub

        Private Sub Executar()
            Do
                Try
                    ' The communication object is created once and reused for every reconnect. If
                    ' creation throws, for an unsupported type, the exception event is raised on
                    ' every pass.
                    If comunicacao Is Nothing Then comunicacao = CriarComunicacao()
                    ' A link that was up but no longer answers is closed first, and the next line
                    ' can reconnect it in the same pass.
                    If conectado AndAlso Not comunicacao.TestarConexao() Then InformarConexao(False)
                    If Not conectado AndAlso comunicacao.Conectar() Then InformarConexao(True)
                    If conectado Then ColetarRegistros()
                Catch ex As Exception
                    RaiseEvent GerouException(codigoEquipamento, ex)
                    ' Any failure closes the link, so the next pass starts again from Conectar.
                    InformarConexao(False)
                End Try
            Loop Until parar.WaitOne(INTERVALO_CONSULTA)
            InformarConexao(False)
        End Sub

        Private Function CriarComunicacao() As Comunicacao.InterfaceComunicacao
            ' Val turns the text into a number. An empty or non-numeric setting gives 0, which
            ' falls to Case Else.
            Dim tipo = Val(configuracoes.LerConfiguracao(HenryPrismaPrimmeArquivoConfiguracoes.CFG_TIPO_COMUNICACAO))
            Dim desativarICMP = configuracoes.LerConfiguracao(HenryPrismaPrimmeArquivoConfiguracoes.CFG_DESATIVAR_ICMP)

            Select Case tipo
                Case HenryPrismaPrimmeArquivoConfiguracoes.TipoComunicacao.TCPIP, HenryPrismaPrimmeArquivoConfiguracoes.TipoComunicacao.WiFi
                    Return New Comunicacao.ComunicacaoTCP(configuracoes.LerConfiguracao(HenryPrismaPrimmeArquivoConfiguracoes.CFG_IP_EQUIPAMENTO), _
                                                          CInt(configuracoes.LerConfiguracao(HenryPrismaPrimmeArquivoConfiguracoes.CFG_PORTA_TCP)), _
                                                          Not (desativarICMP = "1" Or desativarICMP.ToUpper = "TRUE"))
                Case Else
                    Throw New NotSupportedException("Tipo de comunicação " & tipo & " não suportado")
            End Select
        End Function

        Private Sub ColetarRegistros()
            ' The status answer is text turned into a number by Val. A non-numeric answer gives 0,
            ' so no records are read in that pass.
            Dim naoColetados = CInt(Val(EnviarComando(HenryPrismaPrimmeProtocolo.PC_CMD_RECEBER_STATUS, _
                                        protocolo.RetornarDadosBufferReceberStatus(HenryPrismaPrimmeProtocolo.TiposStatus.QuantidadeRegistrosNaoColetados))))

            While naoColetados > 0 AndAlso Not parar.WaitOne(0)
                ' UltimoNSR is read again for each packet because the loop below saves it. For
                ' example, a stored 41 asks for records from NSR 42.
                Dim nsr = CInt(Val(configuracoes.LerConfiguracao(HenryPrismaPrimmeArquivoConfiguracoes.CFG_ULTIMO_NSR))) + 1
                Dim linhas = EnviarComando(HenryPrismaPrimmeProtocolo.PC_CMD_RECEBER_REGISTROS, _
                                           protocolo.RetornarDadosBufferReceberRegistros(nsr, comunicacao.QuantidadeRegistrosPorPacote)) _
                                           .Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                ' An empty answer ends the pass even if the count says more remain, so the loop
                ' cannot spin on a device that sends nothing.
                If linhas.Length = 0 Then Exit While

                For Each linha In linhas
                    RaiseEvent RecebeuEvento(codigoEquipamento, linha)
                    ' The NSR is saved after each raised line, so a failure mid-packet resumes
                    ' after the last delivered record. A line starting "000000042" stores "42".
                    configuracoes.SalvarConfiguracao(HenryPrismaPrimmeArquivoConfiguracoes.CFG_ULTIMO_NSR, CInt(linha.Substring(0, 9)).ToString)
                Next
                ' The count drops by the lines received. For example, 5 pending records read in
                ' packets of 3 and then 2 bring it to 0 and end the loop.
                naoColetados -= linhas.Length
            End While
        End Sub

        ''' <summary>
        ''' Sends one frame and reads the answer: STX and the two length bytes, then the message,
        ''' checksum and ETX. Returns the answer's data as text.
        ''' </summary>
        Private Function EnviarComando(ByVal comando As String, ByVal dados As String) As String
            ' This holds the 3 header bytes: STX, then the message length as low byte and high
            ' byte.
            Dim cabecalho(2) As Byte
            Dim resto() As Byte = Nothing

            If Not comunicacao.EnviarDados(protocolo.MontaBufferPadrao(comando, dados)) OrElse _
               Not comunicacao.ReceberDados(cabecalho, 3) OrElse _
               Not comunicacao.ReceberDados(resto, cabecalho(1) + cabecalho(2) * 256 + 2) Then
                ' This exception reaches the Catch in Executar, which closes the link.
                Throw New IO.IOException("Equipamento " & codigoEquipamento & " não respondeu ao comando " & comando)
            End If

            ' The full frame is rebuilt so the check covers header, data, checksum and ETX
            ' together.
            Dim resposta = cabecalho.Concat(resto).ToArray
            If Not protocolo.ConferirRetornoComunicacao(resposta) Then
                Throw New Exception("Equipamento " & codigoEquipamento & " retornou erro ao comando " & comando)
            End If

            ' The cleaned data bytes are decoded as Windows-1252 text.
            Return System.Text.Encoding.GetEncoding(1252).GetString(protocolo.LimparBufferResposta(resposta))
        End Function

        Private Sub InformarConexao(ByVal conectar As Boolean)
            ' Desconectar runs on every False call, even when already disconnected, so a failed
            ' exchange always closes the link.
            If Not conectar AndAlso comunicacao IsNot Nothing Then comunicacao.Desconectar()
            ' No event is raised when the state does not change.
            If conectado = conectar Then Return
            conectado = conectar
            RaiseEvent MudouEstadoConexao(codigoEquipamento, conectado)
        End Sub

    End Class

End Namespace
