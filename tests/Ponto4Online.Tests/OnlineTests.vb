Imports System.Net.Sockets
Imports System.ServiceModel
Imports Kernel7x

''' <summary>
''' Callbacks are dispatched without the caller's synchronization context and may run concurrently,
''' so they can arrive while the thread that opened the channel is blocked in Chama waiting on Fim.
''' </summary>
<CallbackBehavior(UseSynchronizationContext:=False, ConcurrencyMode:=ConcurrencyMode.Multiple)>
Public Class Retorno
    Implements IComunicacaoCallback
    ''' <summary>
    ''' Each data row that the service sends back becomes one dictionary, keyed by column name, in
    ''' arrival order.
    ''' </summary>
    Public ReadOnly Linhas As New List(Of Dictionary(Of String, Object))
    Public Resultado As RespostaComunicacao
    ''' <summary>
    ''' Set once by FimComunicacao. Chama waits on it, so every call made through Chama must lead
    ''' the service to end the communication.
    ''' </summary>
    Public ReadOnly Fim As New Threading.ManualResetEvent(False)

    Public Sub Progresso(Mensagem As String, Atual As Integer, Total As Integer) Implements IComunicacaoCallback.Progresso
    End Sub

    Public Sub LinhaDadosRetorno(Linha() As DadosCelula) Implements IComunicacaoCallback.LinhaDadosRetorno
        ' ToDictionary throws if one row carries the same column name twice, so each row's column
        ' names must be distinct.
        Linhas.Add(Linha.ToDictionary(Function(c) c.NomeColuna, Function(c) c.ValorColuna))
    End Sub

    Public Sub FimComunicacao(Resultado As RespostaComunicacao) Implements IComunicacaoCallback.FimComunicacao
        Me.Resultado = Resultado
        ' Releases Chama's WaitOne. Resultado is assigned before this, so the waiting test reads
        ' the final result.
        Fim.Set()
    End Sub
End Class

<Collection("Servico")>
Public Class OnlineTests
    ''' <summary>
    ''' All tests in the "Servico" collection get this single instance, so they share one database,
    ''' one simulated clock and its files.
    ''' </summary>
    Private ReadOnly s As Servico

    Public Sub New(s As Servico)
        Me.s = s
    End Sub

    ' Calls the service as the desktop program does: a duplex channel, then the rows and the end by callback.
    ' On a thread of its own: Mono's channel leaves a transaction scope as the ambient one of its thread.
    Private Function Chama(acao As Action(Of IServidorComunicacao)) As Retorno
        ' The callback object is created here and handed to InstanceContext, so rows and the end
        ' notice for this call land in r.
        Dim r As New Retorno
        Dim erro As Exception = Nothing
        Dim t As New Threading.Thread(
            Sub()
                ' Port 4950 is the service's WCF endpoint, while 4951 is its plain TCP listener.
                ' SecurityMode.None keeps the client binding free of transport security.
                Dim f As New DuplexChannelFactory(Of IServidorComunicacao)(New InstanceContext(r), New NetTcpBinding(SecurityMode.None), "net.tcp://127.0.0.1:4950/Ponto4Online")
                Try
                    acao(f.CreateChannel())
                    ' Waits 30000 ms. A call that never gets FimComunicacao becomes a
                    ' TimeoutException, which is captured in erro like any other failure.
                    If Not r.Fim.WaitOne(30000) Then Throw New TimeoutException("FimComunicacao")
                    f.Close()
                Catch ex As Exception
                    erro = ex
                Finally
                    ' Runs after Close on success too, so the factory is torn down even when acao
                    ' or the wait threw.
                    f.Abort()
                End Try
            End Sub)
        t.Start()
        ' Join makes the call synchronous for the test, and erro is only read after the worker
        ' thread has finished.
        t.Join()
        ' Rethrows on the test thread with the original exception kept as the inner one, so the
        ' test fails with the service-side message.
        If erro IsNot Nothing Then Throw New Exception(erro.Message, erro)
        Return r
    End Function

    ''' <summary>
    ''' Reports the clock's status. It also starts a date-time send, because Chama waits for a
    ''' FimComunicacao that only a started communication produces.
    ''' </summary>
    Private Function Conectado() As Boolean
        Dim resposta As Boolean
        Chama(Sub(c)
                  resposta = c.RetornaStatusComunicacao(1)
                  c.IniciarEnviarDataHora("1")
              End Sub)
        Return resposta
    End Function

    ''' <summary>
    ''' Every column is created with the default String type. A Byte() column must be added
    ''' afterwards, as the fingerprint table below does. Each row array may hold no more values than
    ''' there are columns.
    ''' </summary>
    Private Shared Function Tabela(nome As String, colunas As String, ParamArray linhas()() As Object) As DataTable
        Dim t As New DataTable(nome)
        For Each c In colunas.Split(","c)
            t.Columns.Add(c)
        Next
        For Each l In linhas
            t.Rows.Add(l)
        Next
        Return t
    End Function

    <Fact>
    Public Sub IniciaEParaComRelogioEndpointEEscuta()
        ' Counts start entries across all communication logs as pieces minus one. For example,
        ' text with two occurrences splits into 3 pieces, and the comparison at the end only uses
        ' the difference.
        Dim inicios = Function() String.Concat(Directory.GetFiles(s.Pasta & "LogComunicacao").Select(AddressOf File.ReadAllText)).Split({"Inicia - Equipamento: 1"}, StringSplitOptions.None).Length
        Dim antes = inicios()
        Assert.True(Servico.Espera(AddressOf Conectado, 5))
        ' Reaches the service's TCP listener through non-public fields to learn the address and
        ' port it really bound.
        Dim escuta = CType(CType(Servico.Campo(Servico.Campo(s.Online, "oTCP"), "server"), TcpListener).LocalEndpoint, Net.IPEndPoint)
        Assert.Equal(4951, escuta.Port)
        ' After stopping, both ports must refuse connections, and the stored RodandoOnline flag
        ' must read "False".
        s.Parar()
        Try
            Assert.Throws(Of SocketException)(Function() New TcpClient("127.0.0.1", 4950))
            Assert.Throws(Of SocketException)(Function() New TcpClient(escuta.Address.ToString, 4951))
            Assert.Equal("False", s.Consulta("select valor from configs where nome = 'RodandoOnline'").Rows(0)(0))
        Finally
            ' Restarts even when an assertion above failed, so later tests in the collection still
            ' find a running service.
            s.Iniciar()
        End Try
        Assert.True(Servico.Espera(AddressOf Conectado, 5))
        ' Exactly one new start entry, so the restart began the clock once.
        Assert.Equal(antes + 1, inicios())
    End Sub

    <Fact>
    Public Sub RegistroOnlineLiberadoGravadoENegadoRegistrado()
        ' Identifier 123 belongs to the seeded employee with a fingerprint. 777 belongs to the one
        ' seeded with invisivel = 1, whose denial is expected with motivo "Bloqueado".
        s.Relogio1("on", "123 0", "777 1")
        ' The denied response comes after the released one in the log, so once it appears both are
        ' there to match below.
        Assert.True(Servico.Espera(Function() s.Log1().Contains("RespostaOn AcessoOnline_NEGADO"), 10), s.Log1())
        Dim liberado = Text.RegularExpressions.Regex.Match(s.Log1(), "RespostaOn AcessoOnline_LIBERADO Maria da Silva  Entrada (\d\d:\d\d)   \n(.|\n)*RespostaOn AcessoOnline_NEGADO ")
        Assert.True(liberado.Success, s.Log1())
        Dim negado = s.Consulta("select motivo, equipamento_id, saida from acessos_negados where n_identificador = '777'")
        Assert.Equal({"Bloqueado", "1", "True"}, negado.Rows.Cast(Of DataRow).Single.ItemArray.Select(Function(v) v.ToString))

        ' Punches are stored asynchronously, so this polls for up to 15 s for one row with the
        ' captured entry time.
        Assert.True(Servico.Espera(Function() s.Consulta("select id from batidas where funcionario_id = 1 and entrada1 = '" & liberado.Groups(1).Value & "'").Rows.Count = 1, 15))
    End Sub

    <Fact>
    Public Sub RegistrosOfflineGravadosENoArquivo()
        ' Three offline records for one day. Only the first two times are expected in the punch
        ' row, and entrada2 stays empty.
        s.Relogio1("off", "05/01/2026 07:58 123", "05/01/2026 12:01 123 1", "05/01/2026 12:30 123 0 0 1")
        ' Joins each row's columns with commas and the rows with spaces. A DBNull column renders
        ' as empty, which gives the trailing comma in "07:58,12:01,".
        Dim dia = Function() String.Join(" ", s.Consulta("select entrada1, saida1, entrada2 from batidas where funcionario_id = 1 and data like '2026-01-05%'").Rows.Cast(Of DataRow).Select(Function(b) String.Join(",", b.ItemArray)))
        Assert.True(Servico.Espera(Function() dia() = "07:58,12:01,", 15), dia())
        ' Once collected, the simulated clock's record list is emptied.
        Assert.Empty(s.Relogio("1").Registros)
        ' Servico's constructor deletes the Batidas folder, so Single expects the one file written
        ' by this run. The identifier appears zero-padded to 20 digits.
        Assert.Contains("00000000000000000123 05/01/2026 07:58 E 001 000", File.ReadAllText(Directory.GetFiles(s.Pasta & "Batidas").Single))
    End Sub

    <Fact>
    Public Sub DigitaisCarregadasNoRelogio()
        ' The template seeded in funcionarios_digitais must reach the clock at startup without any
        ' explicit send.
        Assert.True(Servico.Espera(Function() s.Log1().Contains("Bio_CarregaTemplate 123|0"), 15))
    End Sub

    <Fact>
    Public Sub MensagemOnOffParaEReiniciaORelogio()
        Dim escuta = CType(CType(Servico.Campo(Servico.Campo(s.Online, "oTCP"), "server"), TcpListener).LocalEndpoint, Net.IPEndPoint)
        ' The clock's current kernel thread index, which the restart below must replace.
        Dim antes = s.ThreadDe("1")
        Dim envia = Sub(texto As String)
                        Using c As New TcpClient(escuta.Address.ToString, escuta.Port)
                            ' ASCII gives one byte per character, so texto.Length is also the byte
                            ' count. Using closes the connection straight after the write.
                            c.GetStream.Write(Text.Encoding.ASCII.GetBytes(texto), 0, texto.Length)
                        End Using
                    End Sub
        envia("OFF1")
        ' The old thread index no longer resolves to an equipment once the service has stopped the
        ' clock.
        Assert.True(Servico.Espera(Function() s.Kernel.Equipamento(antes) Is Nothing, 5))
        envia("on1")
        ' A restarted clock gets a new thread index and is reachable again through Relogio.
        Assert.True(Servico.Espera(Function() s.ThreadDe("1") <> antes AndAlso s.Relogio("1") IsNot Nothing, 5))
        Assert.True(Servico.Espera(AddressOf Conectado, 5))
    End Sub

    <Fact>
    Public Sub AvisoPorEmailQuandoORelogioNaoComunica()
        ' With the .down file present the clock does not answer. The Finally block removes the
        ' file so later tests find it answering.
        s.Relogio1("down")
        Try
            ' The expected body is compared in its Base64 form of UTF-8 bytes, which is how it is
            ' expected to appear in the captured message text.
            Dim corpo = Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("O equipamento 1 não está comunicando."))
            Assert.True(Servico.Espera(Function() s.Emails.Any(Function(m) m.Contains("To: rh@exemplo.com.br") AndAlso m.Contains(corpo)), 10))
        Finally
            File.Delete(s.Pasta & "Kernel7x/h7x001.down")
        End Try
    End Sub

    <Fact>
    Public Sub ComunicacaoDeOutroClienteRecusadaEnquantoUmaCorre()
        ' While the clock does not answer, the first communication keeps trying it.
        s.Relogio1("down")
        Try
            ' The first call runs on a task, and while the clock is down it keeps trying. The
            ' one-second sleep lets it be in progress before the second call.
            Dim primeira = Threading.Tasks.Task.Run(Function() Chama(Sub(c) c.IniciarEnviarDataHora("1")))
            Threading.Thread.Sleep(1000)
            Dim segunda = Chama(Sub(c) c.IniciarEnviarDataHora("1"))
            Assert.Equal("Já existe uma comunicação em andamento", segunda.Resultado.Mensagem)
            ' The first call ends with an error of its own, not the refusal that the second call
            ' received.
            Assert.True(primeira.Result.Resultado.Erro)
            Assert.NotEqual("Já existe uma comunicação em andamento", primeira.Result.Resultado.Mensagem)
        Finally
            File.Delete(s.Pasta & "Kernel7x/h7x001.down")
        End Try
    End Sub

    <Fact>
    Public Sub OracleSemProvedorMicrosoftRecusadoAoConectar()
        File.WriteAllText(s.Pasta & "bc_config.ini", "TIPO_BANCO: ORACLE" & vbCrLf)
        Try
            ' Dados is non-public and is created through reflection. An exception thrown by its
            ' constructor arrives wrapped in TargetInvocationException, hence the check on
            ' InnerException.
            Dim erro = Assert.Throws(Of Reflection.TargetInvocationException)(Function() Activator.CreateInstance(GetType(Online).Assembly.GetType("Ponto4Online.Dados"), True))
            Assert.Contains("Oracle", erro.InnerException.Message)
        Finally
            File.Delete(s.Pasta & "bc_config.ini")
        End Try
    End Sub

    <Fact>
    Public Sub OperacoesWcfNoRelogio()
        ' Fails with the service's own message when a call reports an error.
        Dim ok = Sub(r As Retorno)
                     Assert.False(r.Resultado.Erro, r.Resultado.Mensagem)
                 End Sub
        ok(Chama(Sub(c) c.IniciarEnviarDataHora("1")))
        ' Only the date and hour are compared, not the minutes.
        Assert.Contains("EnviaDataHora " & Now.ToString("dd/MM/yyyy HH:"), s.Log1())

        ok(Chama(Sub(c) c.IniciarEnviarListaAcesso("1",
            Tabela("pessoas", "matricula,horario,verificar_digital,validade_inicio,validade_fim,master,visitante", {"123", 999, False, Date.MinValue, Date.MinValue, False, False}),
            Tabela("horarios", "periodos", {"1"}),
            Tabela("periodos", "horario,tolerancia,domingo,segunda,terca,quarta,quinta,sexta,sabado,feriado", {#8:00:00 AM#, 5, False, True, True, True, True, True, False, False}))))
        ' The logged lines show the format the clock receives: times as HH:mm, dates as yyyy-MM-dd
        ' and booleans as True/False.
        Assert.Contains("acesso:123;0;AcessoOnline_LIMITACAO_LIVRE;False;False;False;False", s.Log1())
        Assert.Contains("periodos:08:00;5;False;True;True;True;True;True;False;False", s.Log1())
        Assert.Contains("horarios:1", s.Log1())

        ok(Chama(Sub(c) c.IniciarEnviarSirenes("1", Tabela("sirenes", "horario,tempo,domingo,segunda,terca,quarta,quinta,sexta,sabado,feriado", {#12:00:00 PM#, 3, False, True, True, True, True, True, False, False}))))
        Assert.Contains("sirenes:12:00;3;False;True;True;True;True;True;False;False", s.Log1())
        ok(Chama(Sub(c) c.IniciarEnviarFeriados("1", Tabela("feriados", "data", {#12/25/2026#}))))
        Assert.Contains("feriados:2026-12-25", s.Log1())
        ok(Chama(Sub(c) c.IniciarEnviarMensagensEspecificas("1", Tabela("mensagens", "tempo,linha1,linha2,matriculas,data,todos_dias", {5, "Bom dia", "Maria", "123", #12/25/2026#, False}))))
        Assert.Contains("mensagens:5;Bom dia;Maria;123;2026-12-25;False", s.Log1())
        ok(Chama(Sub(c) c.IniciarEnviarFuncoes("1", Tabela("funcoes", "ativar,liberar_acesso,mensagem,tempo", {True, True, "Almoco", 3}))))
        Assert.Contains("funcoes:True;True;Almoco;3", s.Log1())

        Dim digitais = Tabela("digitais", "n_identificador,template_codigo,master", {"123", "123", False})
        ' Tabela makes string columns only, so the template column is added with type Byte() and
        ' filled separately. It holds the same three bytes as the template seeded in Servico.
        digitais.Columns.Add("template", GetType(Byte()))
        digitais.Rows(0)("template") = New Byte() {65, 66, 67}
        ok(Chama(Sub(c) c.IniciarEnviarDigitais("1", digitais)))
        Dim lista = Chama(Sub(c) c.IniciarListarDigitais("1"))
        ok(lista)
        ' Listing returns one row whose "id" is the template code just sent.
        Assert.Equal("123", lista.Linhas.Single()("id"))
        Dim recebidas = Chama(Sub(c) c.IniciarReceberDigitais("1", Tabela("lista", "template_codigo", {"123"})))
        ok(recebidas)
        Assert.Equal(New Byte() {65, 66, 67}, recebidas.Linhas.Single()("template"))
        ok(Chama(Sub(c) c.IniciarApagarDigitais("1", Tabela("lista", "template_codigo", {"123"}))))
        ' Deleting by code leaves the simulated clock with no templates, before the delete-all
        ' call runs on an empty set.
        Assert.Empty(s.Relogio("1").Digitais)
        ok(Chama(Sub(c) c.IniciarApagarTodasDigitais("1")))

        ok(Chama(Sub(c) c.IniciarEnviarEmpregadorOrion6("1", Tabela("empregador", "razao_social,local,documento,cei,tipo", {"Empresa", "Matriz", "12345678000199", "", 0}))))
        Assert.Contains("EnviaDadosEmpregador Empresa;Matriz;12345678000199;;0", s.Log1())
        Dim envio = Chama(Sub(c) c.IniciarEnviarFuncionariosOrion6("1", Tabela("funcionarios", "matriculas,nome,pis,verificar_digital,operacao", {"123", "Maria", "012345678901", False, "I"})))
        ok(envio)
        ' The employee send echoes back a row carrying the pis value.
        Assert.Equal("012345678901", envio.Linhas.Single()("pis"))
        Assert.Contains("EnviaUsuarioEquipamento UsuarioEquip_INCLUIR 123;012345678901;Maria;False", s.Log1())

        ' Injects a record straight into the simulated clock so that both receive operations have
        ' something to return.
        s.Relogio("1").Registros.Add(New Registro With {.Matricula = "012345678901", .Data = #3/5/2026 8:15:00 AM#})
        Dim afd = Chama(Sub(c) c.IniciarReceberRegistrosOrion6("1", Nothing))
        ok(afd)
        ' Spaces are stripped from the expected literal before comparing, so it is one unbroken
        ' line.
        Assert.Equal("00000000130503202608150123456789 01".Replace(" ", ""), afd.Linhas.Single()("linha"))
        Dim regs = Chama(Sub(c) c.IniciarReceberRegistros("1"))
        ok(regs)
        Assert.Equal(#3/5/2026 8:15:00 AM#, regs.Linhas.Single()("datahora"))
        ' Receiving records empties the clock's record list.
        Assert.Empty(s.Relogio("1").Registros)

        ' Cancelar, followed by a started communication, so Chama gets its FimComunicacao. Only
        ' the absence of an exception or timeout is checked.
        Chama(Sub(c)
                  c.Cancelar()
                  c.IniciarEnviarDataHora("1")
              End Sub)
    End Sub
End Class
