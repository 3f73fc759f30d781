Imports System.ServiceModel
Imports Secullum.DBA.clsDBA
Imports System.Windows.Forms
Imports Kernel7x
Imports System.IO

''' <summary>
''' InstanceContextMode.Single makes WCF send every client call to this one object. The device list,
''' the saved callback context and the cancel and busy flags below are therefore shared by all
''' clients and by the device event handlers, which run on their own threads.
''' </summary>
<ServiceBehavior(InstanceContextMode:=InstanceContextMode.Single)> _
Public Class Online
    Implements IServidorComunicacao

#Region "Variáveis de Acesso"
    ''' <summary>
    ''' Shared so that every instance and shared member builds paths from it. The constructor makes
    ''' sure it ends in a backslash, and each path built in this class is this folder plus a
    ''' relative part such as "h7x\config005.c7x" or "AFD12.txt".
    ''' </summary>
    Public Shared CaminhoAplicacao As String
    ''' <summary>
    ''' Answers each access query in ProcessaAcesso, and opens or reopens the database connection in
    ''' TestaConexaoBanco and ReconectarBancoDeDados.
    ''' </summary>
    Dim WithEvents oPonto4 As Ponto4DLL.clsP4_PRINCIPAL
    ''' <summary>
    ''' Buffer of punches waiting to be imported. InsereRegistro adds to it, and ImportarRegistros
    ''' imports it and swaps in an empty instance; both do so only while holding lockREGS.
    ''' </summary>
    Dim oREGS As Ponto4DLL.clsREGS_OFFLINE
    ' Guards oREGS, which the import replaces: a lock on oREGS itself could be taken on the
    ' discarded object, or on Nothing while it is replaced.
    Dim lockREGS As New Object
    ''' <summary>
    ''' Receives denied accesses from ProcessaAcesso, but only when gravar_negados is True.
    ''' </summary>
    Dim oNEGADOS As New AcessosNegados
    ''' <summary>
    ''' Created by the first InsereCard7x. Each Henry7x device is a kernel thread, and the kernel's
    ''' events identify a device only by that thread index, which RetornaIndiceEquipamento(Integer)
    ''' maps back to a list position.
    ''' </summary>
    Dim WithEvents oKernel As Kernel7x.Alternativo
    ''' <summary>
    ''' Created by the first InsereInner. Unlike the kernel, its events name the device by its code
    ''' string.
    ''' </summary>
    Dim WithEvents oInner As Inner
    ''' <summary>
    ''' Every device the service drives. Event handlers, TestaComunicacao threads and
    ''' ComunicacaoGenerica workers hold list positions, so Iniciar replaces entries in place and
    ''' nothing removes them one by one; only Finalizar clears the list.
    ''' </summary>
    Dim equipamentos As New List(Of sEquipamento)
    ''' <summary>
    ''' Debounce timer: InsereRegistro and ProcessaAcesso call Stop then Start on every record, so
    ''' Elapsed fires 5000 ms after the latest record. Records at 0 s, 3 s and 4 s give one Elapsed
    ''' at 9 s. The timer starts disabled and first runs when a record arrives.
    ''' </summary>
    Dim WithEvents tmrImportar As New System.Timers.Timer(5000) With {.Enabled = False}
    ''' <summary>
    ''' Restarted only in the Finally of its own handler, after a load has finished. Loads therefore
    ''' never overlap, and there are 10 s between the end of one load and the start of the next.
    ''' </summary>
    Dim WithEvents tmrDigitais As New System.Timers.Timer(10000) With {.Enabled = False}
    ''' <summary>
    ''' Set True by InsereCard7x when a device's .c7x file enables biometrics; nothing in this class
    ''' sets it back to False.
    ''' </summary>
    Dim usar_biometria As Boolean = False
    ''' <summary>
    ''' Highest funcionarios_digitais id already loaded into the kernel; CarregaDigitais loads only
    ''' rows above it.
    ''' </summary>
    Dim digi_id As Int32 = 0
    ''' <summary>
    ''' Number of templates loaded so far. When the database count of templates joined with
    ''' funcionarios differs from it, CarregaDigitais drops everything and reloads from id 0.
    ''' </summary>
    Dim digi_total As Int32 = 0
    ''' <summary>
    ''' When False, ProcessaAcesso replaces the device's timestamp with the server clock. It is read
    ''' from the config key below, where only "TRUE" in any letter case counts as True.
    ''' </summary>
    Dim usar_datahora_equips As Boolean
    Const CONFIG_USAR_DATAHORA_EQUIPS As String = "OnlineUsarDataEquip"
    ''' <summary>
    ''' When True, ProcessaAcesso stores denied accesses through oNEGADOS; it follows the same
    ''' "TRUE" rule as the flag above.
    ''' </summary>
    Dim gravar_negados As Boolean
    Const CONFIG_GRAVAR_NEGADOS As String = "OnlineGravarNegados"
    ''' <summary>
    ''' Listener whose ChegouDados text carries "OFF" or "ON" followed by a device code;
    ''' oTCP_ChegouDados handles it.
    ''' </summary>
    Dim WithEvents oTCP As New TCP
    Const NUMERO_PORTA_TCP_REC As Int32 = 4951
    Const CONFIG_IP_SERVIDOR_MANUAL As String = "IPServidorManual"
    Const CONFIG_IP_SERVIDOR As String = "IPServidor"
    ''' <summary>
    ''' Config key that Finalizar sets to "False" during shutdown.
    ''' </summary>
    Const RODANDO_SERVICO As String = "RodandoOnline"
    ''' <summary>
    ''' True only when the timeout key holds a value; without it AvisoComunicacao never starts a
    ''' warning thread.
    ''' </summary>
    Dim aviso_ativar As Boolean = False
    ''' <summary>
    ''' Seconds between connection checks in TestaComunicacao, slept as aviso_timeout * 1000 ms.
    ''' </summary>
    Dim aviso_timeout As Integer = 0
    ''' <summary>
    ''' Most warning e-mails one TestaComunicacao run can send; 0 means the loop never runs.
    ''' </summary>
    Dim aviso_vezes As Integer = 0
    Const CONFIG_AVISO_TIMEOUT As String = "OnlineAvisoTimeout"
    Const CONFIG_AVISO_VEZES As String = "OnlineAvisoVezes"
    ''' <summary>
    ''' Set first thing in Finalizar. The warning, reconnect, database-test, template-load and
    ''' sync-wait loops and the communication worker check it so they can stop early.
    ''' </summary>
    Dim fechando_servico As Boolean
    ''' <summary>
    ''' Threads Finalizar joins; each field holds only the most recently started thread of its kind.
    ''' </summary>
    Dim thrTOPDATA As System.Threading.Thread
    Dim thrCARREGA_DIGITAIS As System.Threading.Thread
    Dim thrIMPORTAR_REGS As System.Threading.Thread
    Dim thrIMPORTAR_NEGADOS As System.Threading.Thread
    Dim thrTESTA_COM As System.Threading.Thread
    Dim thrRECONECTAR_BANCO As System.Threading.Thread
    Dim thrCOMUNICACAO As System.Threading.Thread
    ''' <summary>
    ''' Builds the template record sent by IniciarEnviarDigitais; CarregaDigitais creates its own
    ''' Hamster instead.
    ''' </summary>
    Dim objHAMSTER As New Kernel7x.Hamster
#End Region

    ''' <summary>
    ''' Shared so that the shared SalvarLog can reach it. Each constructor replaces it, so SalvarLog
    ''' works only after a constructor has run.
    ''' </summary>
    Shared log_comu As LogComunicacao

#Region "Estruturas/Enumeradores"
    ''' <summary>
    ''' A granted access at a turnstile that controls turns, held until the device reports the turn.
    ''' Hora is "HH:mm" and Funcao is the already mapped function as text. The default value, with
    ''' Matricula Nothing, means nothing is pending.
    ''' </summary>
    Private Structure sRegistro
        Public Data As Date
        Public Hora As String
        Public Matricula As String
        Public Saida As Boolean
        Public Funcao As String
    End Structure

    ''' <summary>
    ''' A class, not a structure, so code such as equipamentos(i).Conectado = True changes the
    ''' stored entry; with a structure the List indexer would hand back a copy.
    ''' </summary>
    Private Class sEquipamento
        Public ID As Integer
        Public Codigo As String
        ''' <summary>
        ''' Kernel thread index for Henry7x entries and -1 for generic ones; Inner entries keep the
        ''' default 0.
        ''' </summary>
        Public ThreadIndex As Integer
        ''' <summary>
        ''' Written by OnStatus, oInner_MudouEstado, MudouEstadoConexao and Finalizar(Integer); read
        ''' by TestaComunicacao, AguardaSincronia and RetornaStatusComunicacao.
        ''' </summary>
        Public Conectado As Boolean
        Public Tipo As TEquipamento
        ''' <summary>
        ''' When Catraca and ControleGiro are both True, ProcessaAcesso defers the punch to
        ''' RegistroPendente instead of writing it at once.
        ''' </summary>
        Public Catraca As Boolean
        Public ControleGiro As Boolean
        ''' <summary>
        ''' Pending access for turn-controlled turnstiles: ProcessaAcesso fills it, and GravaGiro
        ''' writes and clears it.
        ''' </summary>
        Public RegistroPendente As sRegistro
        ''' <summary>
        ''' Warning e-mails sent in the current TestaComunicacao run; AvisoComunicacao resets it to
        ''' 0 before each run.
        ''' </summary>
        Public VezesAviso As Integer
        ''' <summary>
        ''' True only for GPRS cards (tipo_com 4) in InsereCard7x. It makes AguardaSincronia wait
        ''' for a connection before a client command runs.
        ''' </summary>
        Public ManterSincronizado As Boolean
        ''' <summary>
        ''' Set by an "OFF" command and cleared by "ON". While it is set, AvisoComunicacao does
        ''' nothing, so a deliberate stop sends no warnings.
        ''' </summary>
        Public DesconectadoTemp As Boolean
        ''' <summary>
        ''' Set only for generic devices; InsereEquipamentoOnline wires its RecebeuEvento,
        ''' MudouEstadoConexao and GerouException events.
        ''' </summary>
        Public ComunicacaoEquipamento As EquipamentoOnline
    End Class

    ''' <summary>
    ''' Result of ProcessaAcesso: the text to show on the device and whether access was refused.
    ''' </summary>
    Private Structure sResposta
        Public Mensagem As String
        Public Negado As Boolean
    End Structure

    ''' <summary>
    ''' Chooses which API drives a device, and with it which branch Iniciar and both Finalizar
    ''' overloads take.
    ''' </summary>
    Private Enum TEquipamento As Integer
        Henry7x = 0
        Inner = 1
        EquipamentoGenerico = 2
    End Enum
#End Region

#Region "Construtor / Desconstrutor"
    ''' <summary>
    ''' Setup runs in a fixed order: path, log, core objects, database test, then settings. Any
    ''' exception is logged and skips the rest; for example, a non-numeric OnlineAvisoTimeout leaves
    ''' gravar_negados and usar_datahora_equips False.
    ''' </summary>
    Public Sub New(ByVal CaminhoDaAplicacao As String)
        Try
            ' Uppercases every lowercase m in the short date format stored for
            ' HKEY_USERS\.DEFAULT, so "dd/mm/yyyy" becomes "dd/MM/yyyy". The value is written back
            ' only when a change was made.
            Dim chave = My.Computer.Registry.GetValue("HKEY_USERS\.DEFAULT\Control Panel\International", "sShortDate", Nothing).ToString
            If chave.IndexOf("m"c) <> -1 Then
                chave = chave.Replace("m"c, "M"c)
                My.Computer.Registry.SetValue("HKEY_USERS\.DEFAULT\Control Panel\International", "sShortDate", chave)
            End If
            CaminhoAplicacao = CaminhoDaAplicacao
            ' "X:\App" becomes "X:\App\", so concatenations such as CaminhoAplicacao &
            ' "Recebidos\" form valid paths.
            If Not CaminhoAplicacao.EndsWith("\") Then
                CaminhoAplicacao = CaminhoAplicacao & "\"
            End If

            ' Created before any device exists, because every device handler and both Iniciar and
            ' Finalizar write to it.
            log_comu = New LogComunicacao
            oPonto4 = New Ponto4DLL.clsP4_PRINCIPAL
            oREGS = New Ponto4DLL.clsREGS_OFFLINE
            oPonto4.CaminhoAplicacao = CaminhoAplicacao

            ' Blocks for up to 10 attempts, 5 s apart. An exception on the 10th attempt propagates
            ' here and ends the constructor through the Catch below.
            TestaConexaoBanco()

            Dim dados As New Dados
            Dim str_timeout = dados.LerConfig(CONFIG_AVISO_TIMEOUT)
            ' An empty or missing value leaves warnings off; otherwise the number is the check
            ' interval in seconds.
            If Not String.IsNullOrEmpty(str_timeout) Then
                aviso_ativar = True
                aviso_timeout = Integer.Parse(str_timeout)
            End If
            Dim str_vezes_aviso = dados.LerConfig(CONFIG_AVISO_VEZES)
            ' A missing value means 0. Even with a timeout set, that sends no e-mails, since
            ' TestaComunicacao loops only while VezesAviso < aviso_vezes.
            If Not String.IsNullOrEmpty(str_vezes_aviso) Then
                aviso_vezes = Integer.Parse(str_vezes_aviso)
            End If

            Dim chave_online = dados.LerConfig(CONFIG_GRAVAR_NEGADOS)
            ' The comparison ignores case: "true" or "True" enables the setting, and any other
            ' text disables it.
            If chave_online.ToUpper = "TRUE" Then
                gravar_negados = True
            Else
                gravar_negados = False
            End If

            chave_online = dados.LerConfig(CONFIG_USAR_DATAHORA_EQUIPS)
            If chave_online.ToUpper = "TRUE" Then
                usar_datahora_equips = True
            Else
                usar_datahora_equips = False
            End If
        Catch ex As Exception
            GravaLog(ex)
        End Try
    End Sub
#End Region

#Region "Iniciar/Parar Serviço"
    ''' <summary>
    ''' Restarts one device after an "ON" command by reloading its row by database ID, and only for
    ''' models that need an online connection. Henry7x cards are re-added and generic devices resume
    ''' their own loop; Inner devices are not touched here.
    ''' </summary>
    Public Sub Iniciar(ByVal IndiceEquipamento As Integer)
        Try
            Dim dados As New Dados
            Dim objEQ As New Ponto4DLL.clsEQUIPAMENTO
            ' The ID is numeric and is concatenated straight into the query.
            Dim dt = dados.RetornaTabela("select * from equipamentos where id = " & equipamentos(IndiceEquipamento).ID.ToString)

            Try
                If dt.Rows.Count = 0 Then Return

                ' The model, version and communication type set on objEQ determine the
                ' ManterSincronizado and ReportarEventosOnline flags read below; a DBNull version
                ' is passed as 0.
                objEQ.InformaModelo(dt.Rows(0)("tipo"))
                objEQ.InformaVersao(If(dt.Rows(0)("versao_epron") Is DBNull.Value, 0, dt.Rows(0)("versao_epron")))
                objEQ.InformaComunicacao(dt.Rows(0)("tipo_com"))
                ' Nothing is restarted unless the model keeps synchronized, reports events online,
                ' or the LegislacaoSistema setting is "1".
                If Not objEQ.ManterSincronizado AndAlso Not objEQ.ReportarEventosOnline AndAlso _
                   dados.LerConfig("LegislacaoSistema") <> "1" Then
                    Return
                End If

                log_comu.SalvarLinha(LogComunicacao.TipoRegistro.Evento, "Inicia - Equipamento: " & equipamentos(IndiceEquipamento).Codigo)

                If equipamentos(IndiceEquipamento).Tipo = TEquipamento.Henry7x Then
                    ' JaExisteNaLista True makes InsereCard7x replace the entry at its current
                    ' position, so indexes held elsewhere stay valid.
                    InsereCard7x(dt.Rows(0), True)
                ElseIf equipamentos(IndiceEquipamento).Tipo = TEquipamento.EquipamentoGenerico Then
                    equipamentos(IndiceEquipamento).ComunicacaoEquipamento.IniciarOnline()
                End If
            Finally
                ' Also runs on the early Returns above, so the table is disposed on every path.
                If dt IsNot Nothing Then dt.Dispose()
            End Try

        Catch ex As Exception
            GravaLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shutdown order matters. The flag stops background loops, the communication worker gets 3 s,
    ''' and the punch buffer is imported while devices are still listed. Devices are then stopped,
    ''' the listener and WCF host closed, background threads joined and the timers released.
    ''' </summary>
    Public Sub Finalizar()
        Try
            fechando_servico = True

            If Not thrCOMUNICACAO Is Nothing Then
                ' Join(3000) returns False if the worker is still running after 3 s, and only then
                ' is the thread aborted.
                If Not thrCOMUNICACAO.Join(3000) Then
                    thrCOMUNICACAO.Abort()
                End If
            End If

            Dim dados As New Dados
            dados.SalvarConfig(RODANDO_SERVICO, "False")

            ' Imports punches still buffered in oREGS before any device is removed, so none are
            ' left in the buffer at exit.
            ImportarRegistros()

            Dim ok As Boolean
            For Each eq In equipamentos
                If eq.Tipo = TEquipamento.Henry7x Then
                    ' Relies on oKernel existing whenever a Henry7x entry is listed, which holds
                    ' because InsereCard7x creates it before adding one.
                    ok = oKernel.RemoveCard(eq.ThreadIndex)
                ElseIf eq.Tipo = TEquipamento.Inner Then
                    ' Called once per Inner entry in the list, not once per service.
                    oInner.Parar()
                ElseIf eq.Tipo = TEquipamento.EquipamentoGenerico Then
                    eq.ComunicacaoEquipamento.PararOnline()
                End If
                log_comu.SalvarLinha(LogComunicacao.TipoRegistro.Evento, "Finaliza - Equipamento: " & eq.Codigo)
            Next

            ' Stopping the listener and closing the WCF host before the joins keeps new ON/OFF
            ' commands and client requests from starting work while threads are waited on.
            oTCP.PararEscutarPorta()
            mSERVICE_HOST.Close()
            ' These joins have no timeout: each waits until its thread ends, and the loops that
            ' check fechando_servico end sooner.
            If Not IsNothing(thrTOPDATA) Then thrTOPDATA.Join()
            If Not IsNothing(thrCARREGA_DIGITAIS) Then thrCARREGA_DIGITAIS.Join()

            If Not IsNothing(thrIMPORTAR_NEGADOS) Then thrIMPORTAR_NEGADOS.Join()
            If Not IsNothing(thrIMPORTAR_REGS) Then thrIMPORTAR_REGS.Join()
            If Not IsNothing(thrTESTA_COM) Then thrTESTA_COM.Join()
            If Not IsNothing(thrRECONECTAR_BANCO) Then thrRECONECTAR_BANCO.Join()

            tmrImportar.Stop()
            tmrDigitais.Stop()
            tmrImportar.Dispose()
            tmrDigitais.Dispose()
            ' Clearing the list invalidates every stored index, so it runs after the joins above.
            equipamentos.Clear()

            GC.Collect()
        Catch ex As Exception
            GravaLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Stops one device after an "OFF" command without touching the others; Inner entries are only
    ''' logged.
    ''' </summary>
    Private Sub Finalizar(ByVal IndiceEquipamento As Integer)
        Try
            Dim ok As Boolean
            If equipamentos(IndiceEquipamento).Tipo = TEquipamento.Henry7x Then
                ' The kernel thread is marked disconnected before RemoveCard, and Conectado is set
                ' False so status queries report the device offline while it is stopped.
                oKernel.SetConectado(equipamentos(IndiceEquipamento).ThreadIndex, False)
                ok = oKernel.RemoveCard(equipamentos(IndiceEquipamento).ThreadIndex)
                equipamentos(IndiceEquipamento).Conectado = False
            ElseIf equipamentos(IndiceEquipamento).Tipo = TEquipamento.EquipamentoGenerico Then
                equipamentos(IndiceEquipamento).ComunicacaoEquipamento.PararOnline()
            End If
            log_comu.SalvarLinha(LogComunicacao.TipoRegistro.Evento, "Finaliza - Equipamento: " & equipamentos(IndiceEquipamento).Codigo)
        Catch ex As Exception
            GravaLog(ex)
        End Try
    End Sub
#End Region

#Region "Processa Acesso"
    ''' <summary>
    ''' Decides one live access. It asks oPonto4, records the punch now or defers it until the
    ''' turnstile turns, optionally stores denials, and returns the text and verdict for the device.
    ''' Every caller has already mapped funcao.
    ''' </summary>
    Private Function ProcessaAcesso(ByVal matricula As String, ByVal saida As Boolean, _
                           ByVal master As Boolean, ByVal equipamento As String, _
                           ByVal funcao As Byte, ByVal teclado As Boolean, ByVal datahora As Date) As [sResposta]

        Dim Resposta As New [sResposta]
        ' Looked up by code. Kernel handlers pass the entry's Codigo, so both Henry7x and Inner
        ' devices land here.
        Dim indice_equip = RetornaIndiceEquipamento(equipamento)

        ' Device time is used only when the setting is on; otherwise the punch and the access
        ' query use the server clock.
        If Not usar_datahora_equips Then datahora = Date.Now
        ' The query fills the ByRef Mensagem argument with the text sent back to the device;
        ' Negado is the inverse of the returned Boolean.
        Resposta.Negado = Not _
                          oPonto4.ConsultaAcessoFuncionario(matricula, _
                                                                   saida, _
                                                                   master, _
                                                                   equipamentos(indice_equip).ID, _
                                                                   funcao, _
                                                                   teclado, _
                                                                   Resposta.Mensagem, datahora)
        ' Only this exact message text starts a background reconnect. Each such reply starts
        ' another thread, which ends when reconnection succeeds, the service closes or the attempt
        ' throws.
        If Resposta.Negado And Resposta.Mensagem = " Falha processo    do servidor  " Then
            Dim thrRECONECTAR_INTERNO As New System.Threading.Thread(AddressOf ReconectarBancoDeDados)
            thrRECONECTAR_INTERNO.Start()
        End If

        If Not Resposta.Negado Then

            ' A turn-controlled turnstile: the punch waits in RegistroPendente until GravaGiro
            ' writes it with the direction actually turned. A new access overwrites one still
            ' pending on the same device.
            If equipamentos(indice_equip).Catraca And equipamentos(indice_equip).ControleGiro Then
                With equipamentos(indice_equip)
                    Dim reg As New sRegistro
                    With reg
                        .Data = datahora.Date
                        .Hora = datahora.ToString("HH:mm")
                        .Matricula = matricula
                        .Saida = saida
                        .Funcao = funcao.ToString
                    End With
                    .RegistroPendente = reg
                End With
            Else
                ' Any other device writes the punch immediately, with the time truncated to
                ' minutes: 08:15:42 is stored as "08:15".
                InsereRegistro(datahora.Date, datahora.ToString("HH:mm"), matricula, _
                               equipamentos(indice_equip).ID, saida, funcao.ToString)
            End If

        ElseIf gravar_negados Then
            ' Stores the second 16 characters of the device message (positions 16 to 31) as the
            ' reason, together with the date and the "HH:mm" time.
            oNEGADOS.InserirAcesso(matricula, datahora.Date, datahora.ToString("HH:mm"), _
                                   Resposta.Mensagem.Substring(16, 16), _
                                   equipamentos(indice_equip).ID, saida)
        End If

        ' Restarts the import debounce even when access was denied, so the import waits 5 s after
        ' the latest access of any kind.
        tmrImportar.Stop()
        tmrImportar.Start()

        Return Resposta

    End Function


    ''' <summary>
    ''' Writes the pending access using the direction stored when access was granted.
    ''' </summary>
    Private Sub GravaGiro(ByVal EquipamentoCodigo As String)
        GravaGiro(EquipamentoCodigo, equipamentos(RetornaIndiceEquipamento(EquipamentoCodigo)).RegistroPendente.Saida)
    End Sub


    ''' <summary>
    ''' Writes the pending access, if any, with the given direction, then clears it. A turn with
    ''' nothing pending only clears, so one access yields at most one punch.
    ''' </summary>
    Private Sub GravaGiro(ByVal EquipamentoCodigo As String, ByVal Saida As Boolean)
        Dim indice_equip = RetornaIndiceEquipamento(EquipamentoCodigo)
        If Not String.IsNullOrEmpty(equipamentos(indice_equip).RegistroPendente.Matricula) Then

            InsereRegistro(equipamentos(indice_equip).RegistroPendente.Data, _
                           equipamentos(indice_equip).RegistroPendente.Hora, _
                           equipamentos(indice_equip).RegistroPendente.Matricula, _
                           equipamentos(indice_equip).ID, Saida, _
                           equipamentos(indice_equip).RegistroPendente.Funcao)

        End If
        ' Nothing resets the structure and leaves Matricula Nothing, which the test above reads as
        ' empty.
        equipamentos(indice_equip).RegistroPendente = Nothing
    End Sub
#End Region

#Region "Comunicação Kernel"
    ''' <summary>
    ''' Drains the offline records a Henry7x card holds, packet by packet. Each non-denied record
    ''' goes to the punch buffer and to a batch file saved once at the end; denied records are read
    ''' but not stored.
    ''' </summary>
    Private Sub oKernel_OnExistOff(ByVal pThreadIndex As Integer, ByVal pCount As Integer, ByVal pNumRel As Byte) Handles oKernel.OnExistOff
        Dim matricula As String = ""
        Dim negado As Boolean
        Dim arq_batidas As New ArquivoBatidas

        Dim indice_equip = RetornaIndiceEquipamento(pThreadIndex)
        Try
            log_comu.SalvarLinha(LogComunicacao.TipoRegistro.Evento, "Existem Registros Offline - Equipamento: " & equipamentos(indice_equip).Codigo)
            Dim sofFLAG As Kernel7x.SFlagRegistro
            Dim batimento, saida, master As Boolean
            Dim tipo As Byte
            Dim fe As Kernel7x.SFonteEntrada
            Dim data As DateTime
            Dim funcao As Byte
            Dim neg As Kernel7x.STipoNegado


            ' A count of 0 skips the packet loop, but the empty batch file is still saved.
            If oKernel.RecebeQtRegistros(pThreadIndex) <> 0 Then
                ' RecebePacote is called until it returns False. After each call,
                ' QuantRegsColetados gives how many records RegistroOff can read from that packet.
                Do While oKernel.RecebePacote(pThreadIndex)
                    Dim cont As Integer = 0
                    Dim paginas As Integer = oKernel.QuantRegsColetados(pThreadIndex)
                    While cont < paginas
                        ' RegistroOff fills the ByRef arguments with the next record. funcao is
                        ' overwritten on each call, so the mapping below is never applied twice to
                        ' the same value.
                        oKernel.RegistroOff(pThreadIndex, tipo, funcao, matricula, data, sofFLAG, saida, master, batimento, negado, fe, neg)
                        If Not negado Then
                            ' The device's function byte is shifted: 255 becomes 0 and any other n
                            ' becomes n+1, so 0 becomes 1 and 4 becomes 5. Handling 255 first
                            ' keeps the Byte addition from overflowing.
                            If funcao = 255 Then
                                funcao = 0
                            Else
                                funcao += 1
                            End If
                            InsereRegistro(data.Date, data.ToString("HH:mm"), matricula, equipamentos(indice_equip).ID, saida, funcao.ToString)
                            ' The batch file takes the device code as an Integer, so codes must be
                            ' numeric: "005" becomes 5.
                            arq_batidas.InsereRegistro(matricula, data.Date, data.ToString("HH:mm"), CInt(equipamentos(indice_equip).Codigo), saida, funcao)
                        End If
                        cont += 1
                    End While

                    ' The packet is deleted only after all its records were handed on; an
                    ' exception before this line skips the delete.
                    Dim apagou_pacote As Boolean = oKernel.ApagaUltimoPacote(pThreadIndex)
                Loop
            End If

            ' Saved once for all packets; an exception above skips the save.
            arq_batidas.Salvar()
        Catch ex As Exception
            GravaLog(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Handles one live event from a Henry7x card. A turn report finishes a pending turnstile
    ''' access; anything else goes to ProcessaAcesso, and the result is answered to the device and
    ''' logged as sent.
    ''' </summary>
    Private Sub oKernel_OnRegistro(ByVal pThreadIndex As Integer) Handles oKernel.OnRegistro
        Try
            Dim indice_equip = RetornaIndiceEquipamento(pThreadIndex)

            Dim sofFLAG As Kernel7x.SFlagRegistro
            Dim batimento, saida, master As Boolean
            Dim tipo As Byte
            Dim fe As Kernel7x.SFonteEntrada
            Dim data As DateTime
            Dim funcao As Byte
            Dim matricula As String = ""
            Dim negado As Boolean
            Dim neg As Kernel7x.STipoNegado
            Dim resposta As Kernel7x.SAcessoOnline
            Dim RespostaWS As sResposta

            ' Fills the ByRef arguments with the event that raised this handler.
            oKernel.RegistroOn(pThreadIndex, tipo, funcao, matricula, data, sofFLAG, saida, master, batimento, negado, fe, neg)

            ' The last argument is False only for a turnstile event whose flag is RegERROGIRO, the
            ' same case the turn branch below handles.
            log_comu.SalvarLinha(matricula, data.Date, data.ToString("HH:mm:ss"), equipamentos(indice_equip).Codigo, _
                                 master, funcao, negado, saida, _
                                 Not (equipamentos(indice_equip).Catraca AndAlso sofFLAG <> SFlagRegistro.RegERROGIRO))

            ' On a turnstile, a RegERROGIRO flag finishes the pending access with the direction in
            ' saida instead of asking for a new decision.
            If sofFLAG = Kernel7x.SFlagRegistro.RegERROGIRO And equipamentos(RetornaIndiceEquipamento(pThreadIndex)).Catraca Then
                GravaGiro(equipamentos(RetornaIndiceEquipamento(pThreadIndex)).Codigo, saida)
            Else
                ' The same mapping as the offline path (255 becomes 0, n becomes n+1), done before
                ' ProcessaAcesso.
                If funcao = 255 Then
                    funcao = 0
                Else
                    funcao += 1
                End If
                ' teclado is True only when the entry source is FonteBio_Teclado_Numerico.
                RespostaWS = ProcessaAcesso(matricula, saida, master, equipamentos(indice_equip).Codigo, funcao, (fe = Kernel7x.SFonteEntrada.FonteBio_Teclado_Numerico), data)
                If RespostaWS.Negado Then
                    resposta = Kernel7x.SAcessoOnline.AcessoOnline_NEGADO
                Else
                    resposta = Kernel7x.SAcessoOnline.AcessoOnline_LIBERADO
                End If
                ' The device gets the verdict and the message the access query produced in
                ' ProcessaAcesso.
                oKernel.RespostaOn(pThreadIndex, resposta, RespostaWS.Mensagem, _
                                   3)
                ' A sent line holds the device code padded to three digits, the message and the
                ' numeric verdict; code "7" starts the line with "007".
                log_comu.SalvarLinha(LogComunicacao.TipoRegistro.Enviados, _
                                     CInt(equipamentos(indice_equip).Codigo).ToString("000") & " " & _
                                     RespostaWS.Mensagem & " " & _
                                     CInt(resposta).ToString)

            End If

        Catch ex As Exception
            GravaLog(ex)
        End Try

    End Sub


    ''' <summary>
    ''' Tracks card connection from kernel status: 0 marks connected, and 1 marks disconnected and
    ''' starts a warning run. Other values are only logged, and unknown thread indexes are ignored.
    ''' </summary>
    Private Sub oKernel_OnStatus(ByVal pThreadIndex As Integer, ByVal pDeviceID As Integer, ByVal pStatus As Integer) Handles oKernel.OnStatus
        Try
            Dim indice_equip = RetornaIndiceEquipamento(pThreadIndex)
            If indice_equip <> -1 Then
                log_comu.SalvarLinha(LogComunicacao.TipoRegistro.Evento, equipamentos(indice_equip).Codigo.PadLeft(5) & " - Status " & pStatus.ToString)
                If pStatus = 0 Then equipamentos(indice_equip).Conectado = True
                If pStatus = 1 Then equipamentos(indice_equip).Conectado = False
                If pStatus = 1 Then AvisoComunicacao(indice_equip)
            End If
        Catch ex As Exception
            GravaLog(ex)
        End Try
    End Sub
#End Region

#Region "Inserir Card 7x"
    ''' <summary>
    ''' Overload for a new device, which InsereCard7x appends to the list.
    ''' </summary>
    Private Sub InsereCard7x(ByVal dr As DataRow)
        InsereCard7x(dr, False)
    End Sub

    ''' <summary>
    ''' Registers one Henry7x card with the kernel. It reads the card's .c7x file for communication
    ''' settings, adds the card through the call matching tipo_com, builds the list entry and starts
    ''' a warning run.
    ''' </summary>
    Private Sub InsereCard7x(ByVal dr As DataRow, ByVal JaExisteNaLista As Boolean)
        Dim thred As Integer = 0
        Dim i As Integer
        Dim equipamento As sEquipamento
        Dim indice_equip As Integer

        ' Defaults used when the .c7x file is absent: baud 0, full duplex off, mode 0, TCP timeout
        ' 3000, internet flag off, no sync.
        Dim velocidade_baudrate As Integer = 0
        Dim modo_full_duplex As Boolean = False
        Dim modo_comunicacao As Integer = 0
        Dim timeout_tcp As Integer = 3000
        Dim online_com_internet As Boolean = False
        Dim manter_sincronizado As Boolean = False

        If oKernel Is Nothing Then oKernel = New Kernel7x.Alternativo

        ' The file name uses the code as three digits, so code 5 reads "h7x\config005.c7x" under
        ' CaminhoAplicacao.
        If File.Exists(CaminhoAplicacao & "h7x\config" & CInt(dr("codigo")).ToString("000") & ".c7x") Then
            Dim ReaderC7x As New StreamReader(CaminhoAplicacao & "h7x\config" & CInt(dr("codigo")).ToString("000") & ".c7x")
            Using ReaderC7x
                ReaderC7x.ReadLine()
                modo_comunicacao = Integer.Parse(ReaderC7x.ReadLine())
                For i = 3 To 14
                    ReaderC7x.ReadLine()
                Next
                velocidade_baudrate = Integer.Parse(ReaderC7x.ReadLine())
                For i = 16 To 19
                    ReaderC7x.ReadLine()
                Next
                modo_full_duplex = CBool(ReaderC7x.ReadLine())

                Dim total_cartoes As Integer = Integer.Parse(ReaderC7x.ReadLine())
                For i = 1 To total_cartoes
                    ReaderC7x.ReadLine()
                Next
                For i = 1 To 4
                    ReaderC7x.ReadLine()
                Next
                If ReaderC7x.ReadLine <> "0" Then online_com_internet = True
                For i = 6 To 39
                    ReaderC7x.ReadLine()
                Next
                timeout_tcp = Integer.Parse(ReaderC7x.ReadLine())

                ReaderC7x.ReadLine()
                If Integer.Parse(ReaderC7x.ReadLine()) = 1 Then usar_biometria = True
                ReaderC7x.Close()
            End Using
        End If

        ' tipo_com 0 uses the serial port "COM" & porta_com (3 gives "COM3"), through
        ' AdicionaCardSerial485 when online_com_internet is set. Value 1 uses the row's IP, and 4
        ' uses GPRS and marks the device ManterSincronizado. Any other value adds no card and
        ' thred stays 0.
        Select Case CType(dr("tipo_com"), Integer)
            Case 0 'Serial
                If Not online_com_internet Then
                    thred = oKernel.AdicionaCardSerial(dr("codigo"), "COM" & dr("porta_com").ToString, velocidade_baudrate, modo_full_duplex, modo_comunicacao)
                Else
                    thred = oKernel.AdicionaCardSerial485(dr("codigo"), "COM" & dr("porta_com").ToString, velocidade_baudrate, modo_full_duplex, modo_comunicacao)
                End If

            Case 1 'TCP/IP
                thred = oKernel.AdicionaCardTcpIp(dr("ip").ToString, "", timeout_tcp, modo_full_duplex, modo_comunicacao)

            Case 4 'GPRS
                thred = oKernel.AdicionaCardGPRS(modo_full_duplex, timeout_tcp, 0)
                manter_sincronizado = True
        End Select

        ' Only asks the kernel to connect; the entry starts with Conectado False and becomes True
        ' when OnStatus reports 0.
        oKernel.SetConectado(thred, True)

        ' A new object is built each time, so reloading a device through Iniciar discards its
        ' pending turnstile access, warning count and DesconectadoTemp.
        equipamento = New sEquipamento
        With equipamento
            .ID = Integer.Parse(dr("id").ToString)
            .Codigo = dr("codigo").ToString
            .ThreadIndex = thred
            .Tipo = TEquipamento.Henry7x
            .Catraca = CType(dr("catraca"), Boolean)
            .ControleGiro = CType(dr("controlar_giro"), Boolean)
            .Conectado = False
            .RegistroPendente = Nothing
            .ManterSincronizado = manter_sincronizado
        End With

        ' With JaExisteNaLista, the entry at the position found by code is replaced; otherwise the
        ' entry is appended and its index is the last position.
        If JaExisteNaLista Then
            indice_equip = RetornaIndiceEquipamento(dr("codigo").ToString)
            equipamentos(indice_equip) = equipamento
        Else
            equipamentos.Add(equipamento)
            indice_equip = equipamentos.Count - 1
        End If

        ' Conectado starts False, so if OnStatus 0 does not arrive within aviso_timeout seconds,
        ' the warning run sends e-mails.
        AvisoComunicacao(indice_equip)
    End Sub
#End Region

#Region "Digitais"
    ''' <summary>
    ''' Brings the kernel's fingerprint templates in line with the database: only new rows when any
    ''' exist, a full reload when the count has changed, and nothing otherwise.
    ''' </summary>
    Private Sub CarregaDigitais()
        Dim d As New Dados
        Dim carregarTodos As Boolean = False
        Dim digis As Integer = 0

        ' Any row above digi_id means additions, which are loaded without dropping anything; with
        ' digi_id 40 and a new row 41, only row 41 is loaded.
        If d.TemRegistros("select id from funcionarios_digitais where id > " & digi_id.ToString) Then
            carregarTodos = True
        Else
            ' With no new rows, a different count triggers a full reload: 39 rows against
            ' digi_total 40 drops all kernel templates and reloads all 39 from id 0.
            Using dt = d.RetornaTabela("select count(fd.id) as c from funcionarios_digitais fd, funcionarios f where f.id = fd.funcionario_id")
                If CInt(dt.Rows(0)("c")) <> digi_total Then
                    oKernel.Bio_DropTemplates()
                    carregarTodos = True
                    digi_id = 0
                    digi_total = 0
                End If
            End Using
        End If

        If carregarTodos Then
            ' Rows come in id order, so digi_id ends at the highest id loaded even when the loop
            ' stops early.
            Using dt2 = d.RetornaTabela("select f.n_identificador, fd.template, fd.master, fd.id " & _
                                        "from funcionarios_digitais fd, funcionarios f " & _
                                        "where f.id = fd.funcionario_id and fd.id > " & digi_id.ToString & _
                                        " order by fd.id")
                Dim hmstr As Hamster = New Hamster
                With hmstr
                    Dim WTPL As New System.Text.StringBuilder
                    Dim dr As DataRow
                    For Each dr In dt2.Rows
                        ' Shutdown stops the load between rows; rows loaded so far stay counted,
                        ' and the next load resumes after them.
                        If fechando_servico Then Exit For
                        ' Each template byte becomes one character through Chr, building the
                        ' string passed to Hamster.SetUser.
                        Dim template() As Byte = CType(dr("template"), Byte())
                        WTPL.Length = 0
                        For i As Integer = 0 To template.GetUpperBound(0)
                            WTPL.Append(Chr(template(i)))
                        Next
                        ' A refused template throws and ends this load. Rows loaded before it keep
                        ' their digi_id and digi_total, so the next run starts again from the
                        ' refused row.
                        If Not oKernel.Bio_CarregaTemplate(.SetUser(WTPL.ToString, dr("n_identificador").ToString, CBool(dr("master")))) Then
                            Throw New Exception("Chave de biometria excedeu o limite")
                        End If
                        digi_id = CInt(dr("id"))
                        digi_total += 1
                    Next
                End With
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Runs the load on its own thread and waits for it, keeping the timer stopped meanwhile; the
    ''' field lets Finalizar join a load in progress.
    ''' </summary>
    Private Sub tmrDigitais_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmrDigitais.Elapsed
        Try
            tmrDigitais.Stop()
            ' The loading's errors are logged on its thread: unhandled there they would end the service.
            thrCARREGA_DIGITAIS = New System.Threading.Thread(Sub()
                                                                  Try
                                                                      CarregaDigitais()
                                                                  Catch ex As Exception
                                                                      GravaLog(ex)
                                                                  End Try
                                                              End Sub)
            thrCARREGA_DIGITAIS.Start()
            thrCARREGA_DIGITAIS.Join()
            ' Cleared after the join, so Finalizar only finds a load that is still running.
            thrCARREGA_DIGITAIS = Nothing
        Catch ex As Exception
            GravaLog(ex)
        Finally
            ' Restarting in Finally means a failed load still schedules the next one.
            tmrDigitais.Start()
        End Try
    End Sub
#End Region

#Region "Inserir Inner"
    ''' <summary>
    ''' Offline records from an Inner device: each goes to the punch buffer with function "0" and to
    ''' a batch file saved once after all records.
    ''' </summary>
    Private Sub oInner_RegistrosOff(ByVal Codigo As String, ByVal Registros As System.Collections.Generic.List(Of Inner.sRegistro)) Handles oInner.RegistrosOff
        Try
            Dim arq_batidas As New ArquivoBatidas
            Dim linha As Inner.sRegistro
            For Each linha In Registros
                ' The device index is looked up again by code for every record.
                InsereRegistro(linha.data, linha.hora, linha.cracha, equipamentos(RetornaIndiceEquipamento(Codigo)).ID, linha.saida, "0")
                arq_batidas.InsereRegistro(linha.cracha, linha.data, linha.hora, Integer.Parse(Codigo), linha.saida, 0)
            Next
            arq_batidas.Salvar()
        Catch ex As Exception
            GravaLog(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Live events from an Inner device. A turn finishes the pending turnstile access; anything
    ''' else is logged, mapped, decided by ProcessaAcesso with the server time and answered to the
    ''' device.
    ''' </summary>
    Private Sub oInner_RegistroOn(ByVal Codigo As String, ByVal Cracha As String, ByVal Tipo As Inner.TipoRegistroOnline, ByVal Master As Boolean, ByVal Funcao As Byte, ByVal Teclado As Boolean) Handles oInner.RegistroOn
        Try
            If Tipo = Inner.TipoRegistroOnline.Giro Then
                Dim giro As Char = " "c

                If Tipo <> Inner.TipoRegistroOnline.Indefinido Then
                    If Tipo = Inner.TipoRegistroOnline.Saida Then
                        giro = "S"c
                    Else
                        giro = "E"c
                    End If
                End If
                log_comu.SalvarLinha(LogComunicacao.TipoRegistro.Recebidos, Codigo.PadLeft(5) & " GIRO " & giro)
                ' Uses the direction stored with the pending access.
                GravaGiro(Codigo)
            Else
                ' Logged with the server time, since this handler receives no timestamp from the
                ' device.
                log_comu.SalvarLinha(Cracha, Now.Date, Now.ToString("HH:mm:ss"), Codigo, Master, Funcao, False, Tipo = Inner.TipoRegistroOnline.Saida, True)
                ' The same mapping as for Henry7x cards: 255 becomes 0 and n becomes n+1.
                If Funcao = 255 Then
                    Funcao = 0
                Else
                    Funcao += 1
                End If
                Dim resposta = ProcessaAcesso(Cracha, Tipo = Inner.TipoRegistroOnline.Saida, Master, Codigo, Funcao, Teclado, Now)
                ' The last argument is False only when the device sent function 255, which the
                ' mapping turned into 0.
                oInner.Responder(Codigo, resposta.Mensagem, Tipo = Inner.TipoRegistroOnline.Saida, resposta.Negado, Funcao <> 0)
                log_comu.SalvarLinha(LogComunicacao.TipoRegistro.Enviados, Integer.Parse(Codigo).ToString("000") & " " & resposta.Mensagem)
            End If
        Catch ex As Exception
            GravaLog(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Maps Inner connection states onto Conectado. Conectar marks the device offline and starts a
    ''' warning run, and ConfigurarOff marks it online; other states leave Conectado unchanged.
    ''' </summary>
    Private Sub oInner_MudouEstado(ByVal Codigo As String, ByVal Estado As Inner.EstadoOnline) Handles oInner.MudouEstado
        Try
            Dim indice_equip = RetornaIndiceEquipamento(Codigo)

            ' Only these four states are written to the log.
            If Estado = Inner.EstadoOnline.ColetarOff Or Estado = Inner.EstadoOnline.Conectar Or Estado = Inner.EstadoOnline.ConfigurarReconectar Or Estado = Inner.EstadoOnline.ConfigurarOn Then
                log_comu.SalvarLinha(LogComunicacao.TipoRegistro.Evento, Codigo.PadLeft(5) & " - Status " & Estado.ToString)
            End If

            If Estado = Inner.EstadoOnline.Conectar Then
                equipamentos(indice_equip).Conectado = False
                AvisoComunicacao(indice_equip)
            ElseIf Estado = Inner.EstadoOnline.ConfigurarOff Then
                equipamentos(indice_equip).Conectado = True
            End If
        Catch ex As Exception
            GravaLog(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Registers an Inner device: tipo_com 0 is serial on the row's port number and 2 is TCP/IP.
    ''' Any other value adds the list entry without registering it with oInner.
    ''' </summary>
    Private Sub InsereInner(ByVal dr As DataRow)
        If oInner Is Nothing Then
            oInner = New Inner
        End If
        If CInt(dr("tipo_com")) = 0 Then
            oInner.InsereInner(dr("codigo").ToString, Inner.TipoComunicacao.Serial, CInt(dr("porta_com")))
        ElseIf CInt(dr("tipo_com")) = 2 Then
            oInner.InsereInner(dr("codigo").ToString, Inner.TipoComunicacao.TCP_IP, 0)
        End If

        With equipamentos
            Dim novo As New sEquipamento
            novo.ID = Integer.Parse(dr("id").ToString)
            novo.Codigo = dr("codigo").ToString
            novo.Tipo = TEquipamento.Inner
            novo.Catraca = CType(dr("catraca"), Boolean)
            novo.ControleGiro = CType(dr("controlar_giro"), Boolean)
            novo.Conectado = False
            novo.RegistroPendente = Nothing
            .Add(novo)
        End With
    End Sub
#End Region

#Region "Funções Comuns"
    ''' <summary>
    ''' Linear search by exact, case-sensitive code: the first match wins, and -1 means the code is
    ''' unknown.
    ''' </summary>
    Private Function RetornaIndiceEquipamento(ByVal Codigo As String) As Integer
        Dim i As Integer
        For i = 0 To equipamentos.Count - 1
            If equipamentos(i).Codigo = Codigo Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The same search by kernel thread index, used by the kernel event handlers; it returns -1
    ''' when no entry has that index.
    ''' </summary>
    Private Function RetornaIndiceEquipamento(ByVal ThreadIndex As Integer) As Integer
        Dim i As Integer
        For i = 0 To equipamentos.Count - 1
            If equipamentos(i).ThreadIndex = ThreadIndex Then Return i
        Next
        Return -1
    End Function
#End Region

#Region "Funções Específicas do Online"
    ''' <summary>
    ''' The single entry point that buffers a punch; every live, offline and generic path ends here.
    ''' porPis True means cracha holds a PIS rather than an integer badge number.
    ''' </summary>
    Private Sub InsereRegistro(ByVal data As DateTime, ByVal hora As String, _
                               ByVal cracha As String, ByVal equipamento_id As Integer, _
                               ByVal saida As Boolean, ByVal funcao As String, _
                               Optional ByVal nsr As String = "", _
                               Optional ByVal porPis As Boolean = False)

        Try
            SyncLock lockREGS
                ' Restarted inside the lock, so the import debounce counts from the latest
                ' buffered punch.
                tmrImportar.Stop()
                tmrImportar.Start()
                oREGS.IncluirRegistro(data, hora, cracha, equipamento_id, saida, funcao, nsr, If(porPis, Ponto4DLL.TipoCampoImportacao.Pis, Ponto4DLL.TipoCampoImportacao.Inteiro), -1)
            End SyncLock
        Catch ex As Exception
            GravaLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Imports the buffered punches, writes any rejects to the Rej-Seg file and swaps in an empty
    ''' buffer. All of this happens under lockREGS, so no punch is added to a buffer that is being
    ''' imported or discarded.
    ''' </summary>
    Private Sub ImportarRegistros()
        Try
            If oREGS Is Nothing Then Return
            SyncLock lockREGS
                oREGS.ImportaBatidas(True)
                ' Must run before the buffer is replaced, because it reads the rejects from the
                ' current oREGS.
                SalvarRejeitados()
                oREGS = Nothing
                oREGS = New Ponto4DLL.clsREGS_OFFLINE
            End SyncLock
        Catch ex As Exception
            GravaLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Starts a warning run for a device unless warnings are off or an "OFF" command stopped it.
    ''' VezesAviso is reset, so each run may send up to aviso_vezes e-mails.
    ''' </summary>
    Private Sub AvisoComunicacao(ByVal IndiceEquipamento As Integer)
        If Not aviso_ativar Then Exit Sub
        If equipamentos(IndiceEquipamento).DesconectadoTemp Then Return
        equipamentos(IndiceEquipamento).VezesAviso = 0
        ' Each call starts a new thread, and the field keeps only the latest one.
        thrTESTA_COM = New System.Threading.Thread(AddressOf TestaComunicacao)
        thrTESTA_COM.Start(IndiceEquipamento)
    End Sub

    ''' <summary>
    ''' While the device stays disconnected, waits aviso_timeout seconds between checks and sends an
    ''' e-mail after each. It stops once the device is connected or VezesAviso reaches aviso_vezes;
    ''' values 60 and 3 give at most three e-mails, 60 s apart.
    ''' </summary>
    Private Sub TestaComunicacao(ByVal index As Object)
        Try
            While equipamentos(CInt(index)).VezesAviso < aviso_vezes
                ' The flag is checked on both sides of the sleep, so a shutdown during the wait
                ' sends no e-mail.
                If fechando_servico Then Exit Sub
                Threading.Thread.Sleep(aviso_timeout * 1000)
                If fechando_servico Then Exit Sub
                If Not equipamentos(CInt(index)).Conectado Then
                    Dim email As New Emails
                    email.Enviar("Erro Comunicação", "O equipamento " & (equipamentos(CInt(index))).Codigo & _
                                 " não está comunicando.", Nothing)
                Else
                    ' A reconnected device ends the run without another e-mail.
                    Exit Sub
                End If
                equipamentos(CInt(index)).VezesAviso += 1
            End While
        Catch ex As Exception
            GravaLog(ex)
        End Try
    End Sub
#End Region

#Region "Comunicação Inner e ServicoES"
    ''' <summary>
    ''' Commands from the TCP listener: "OFF" plus a code stops that device, and "ON" plus a code
    ''' restarts it. The prefix matches in any case, but the code after it must match exactly, and
    ''' unknown codes are ignored.
    ''' </summary>
    Private Sub oTCP_ChegouDados(ByVal ESData As String) Handles oTCP.ChegouDados
        Try
            Dim indice_equip As Integer
            If ESData.ToUpper.StartsWith("OFF") Then
                ' "OFF12" gives code "12".
                indice_equip = RetornaIndiceEquipamento(ESData.Substring(3))
                If indice_equip <> -1 Then
                    ' Set before stopping, so status events raised by the stop start no warning
                    ' run.
                    equipamentos(indice_equip).DesconectadoTemp = True
                    Finalizar(indice_equip)
                End If
            ElseIf ESData.ToUpper.StartsWith("ON") Then
                indice_equip = RetornaIndiceEquipamento(ESData.Substring(2))
                If indice_equip <> -1 Then
                    ' Cleared before restarting, so the warning run started by the restart can
                    ' proceed.
                    equipamentos(indice_equip).DesconectadoTemp = False
                    Iniciar(indice_equip)
                End If
            End If
        Catch ex As Exception
            GravaLog(ex)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Lets other classes write to the communication log without holding an Online instance.
    ''' </summary>
    Public Shared Sub SalvarLog(ByVal Tipo As LogComunicacao.TipoRegistro, ByVal Linha As String)
        log_comu.SalvarLinha(Tipo, Linha)
    End Sub

    ''' <summary>
    ''' Retries the database reconnection every 10 s until oPonto4 returns no error text, logging
    ''' each failed attempt. The wait is split into 1 s sleeps, so a shutdown ends it within a
    ''' second.
    ''' </summary>
    Public Sub ReconectarBancoDeDados()
        Dim msg_erro As String = ""
        Dim erro As Exception
        Dim i As Integer

        Try
            Do
                msg_erro = oPonto4.ReconectarBancoDeDados()
                ' Nothing or an empty string means the reconnection succeeded.
                If msg_erro IsNot Nothing AndAlso msg_erro.Length <> 0 Then
                    erro = New Exception("Tentativa de reconexão - " & msg_erro)
                    GravaLog(erro)
                Else
                    Exit Do
                End If
                For i = 1 To 10
                    System.Threading.Thread.Sleep(1000)
                    If fechando_servico Then Exit Sub
                Next
            Loop
        Catch ex As Exception
            GravaLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Tries to initialize the database up to 10 times, 5 s apart. A False result waits and
    ''' retries, and exceptions are swallowed except on the 10th attempt, where the exception is
    ''' rethrown; ten False results end the loop without an error.
    ''' </summary>
    Private Sub TestaConexaoBanco()
        For i = 1 To 10
            Try
                If oPonto4.Inicializar(True) Then Exit For
                System.Threading.Thread.Sleep(5000)
                ' Checked only after a False result, not after an exception.
                If fechando_servico Then Exit For
            Catch ex As Exception
                If i = 10 Then
                    Throw
                Else
                    System.Threading.Thread.Sleep(5000)
                End If
            End Try
        Next
    End Sub

#Region "Coleta de Montagem Função"
    Private nomeArquivoRecebidos As String
    Private nomeArquivoRejeitados As String
    Private lockArquivoRecebidos As New Object

    ''' <summary>
    ''' Appends one received AFD line to the Recebidos file on a new thread, so the calling device
    ''' event returns without waiting for the write. The lock keeps concurrent writes from
    ''' interleaving in the file.
    ''' </summary>
    Private Sub SalvarRecebidos(ByVal linhaArquivo As String)
        Dim reg_thrd As New System.Threading.Thread(Sub()
                                                        ' A failed write is logged; thrown on this thread it would end the service.
                                                        Try
                                                            SyncLock lockArquivoRecebidos
                                                                ' Appends using code page 1252 and creates the file
                                                                ' when it is absent.
                                                                Using arquivo As New StreamWriter(CaminhoAplicacao & "Recebidos\" & nomeArquivoRecebidos, True, System.Text.Encoding.GetEncoding(1252))
                                                                    arquivo.WriteLine(linhaArquivo)
                                                                End Using
                                                            End SyncLock
                                                        Catch ex As Exception
                                                            GravaLog(ex)
                                                        End Try
                                                    End Sub)
        reg_thrd.Start()
    End Sub

    ''' <summary>
    ''' Writes every rejected punch from the current oREGS to the Rej-Seg file in fixed-width
    ''' columns; ImportarRegistros calls it under lockREGS.
    ''' </summary>
    Private Sub SalvarRejeitados()
        Using arquivo As New StreamWriter(CaminhoAplicacao & "Rej-Seg\" & nomeArquivoRejeitados, True, System.Text.Encoding.GetEncoding(1252))
            For x As Integer = 0 To oREGS.TotalRejeitados - 1
                ' CR and LF are removed so each reject stays on one output line.
                Dim linhaArquivo = oREGS.Rejeitado(x).Replace(vbCr, "").Replace(vbLf, "")
                ' Input fields are semicolon-separated in the order CEI, function, date-time, PIS,
                ' matricula. The output reorders them as date-time, CEI, function, PIS, matricula.
                Dim datahora = linhaArquivo.Split(";"c)(2)
                Dim cei = linhaArquivo.Split(";"c)(0)
                Dim funcao = linhaArquivo.Split(";"c)(1)
                Dim pis = linhaArquivo.Split(";"c)(3)
                Dim matricula = linhaArquivo.Split(";"c)(4)
                ' Columns are padded to 21, 11, 6 and 6 characters. PadRight never truncates, so a
                ' longer field shifts every column after it.
                linhaArquivo = datahora.PadRight(21) & cei.PadRight(11) & funcao.PadRight(6) & pis.PadRight(6) & matricula
                arquivo.WriteLine(linhaArquivo)
            Next
        End Using
    End Sub

#End Region

#Region "Comunicação Generica"
    ''' <summary>
    ''' OperationContext.Current belongs to the WCF call's thread. ComunicacaoGenerica therefore
    ''' saves it here, so the worker thread and InformaProgresso can reach the client's callback
    ''' channel.
    ''' </summary>
    Private _contexto As OperationContext

#Region "Código Inicial"
    ''' <summary>
    ''' Set False before a collection starts and True by OnColetaEventos when it ends; the collect
    ''' loop polls it.
    ''' </summary>
    Private _terminouColeta As Boolean
    ''' <summary>
    ''' True when the kernel reported a failed collection.
    ''' </summary>
    Private _erroColeta As Boolean
    ''' <summary>
    ''' Lines of the collected AFD file, or Nothing after a failed collection.
    ''' </summary>
    Private _dadosAFD As DataTable

    ''' <summary>
    ''' Kernel callback at the end of an AFD collection. On success it loads every non-empty line of
    ''' the file into a one-column table, and it sets _terminouColeta last, so the polling loop
    ''' finds the table and the error flag already in place.
    ''' </summary>
    Private Sub oKernel_OnColetaEventos(ByVal pThreadIndex As Integer, ByVal pResultado As Boolean, ByVal pQtdeRegColetados As Integer, ByVal pPathAFD As String) Handles oKernel.OnColetaEventos
        If pResultado Then
            _dadosAFD = New DataTable("AFD")
            _dadosAFD.Columns.Add("linha", GetType(String))

            ' Read with code page 1252, the encoding this class also uses to write the Recebidos
            ' and Rej-Seg files.
            Using arquivo As New StreamReader(pPathAFD, System.Text.Encoding.GetEncoding(1252))
                Dim linhaArquivo As String

                While Not arquivo.EndOfStream
                    linhaArquivo = arquivo.ReadLine()
                    If Not String.IsNullOrEmpty(linhaArquivo) Then
                        _dadosAFD.Rows.Add(linhaArquivo)
                    End If
                End While
            End Using

            _erroColeta = False
        Else
            _dadosAFD = Nothing
            _erroColeta = True
        End If

        _terminouColeta = True
    End Sub

    ''' <summary>
    ''' Code "12" gives CaminhoAplicacao &amp; "AFD12.txt"; the collection writes there and
    ''' IniciarReceberRegistrosOrion6 deletes the file afterwards.
    ''' </summary>
    Private Function RetornaCaminhoAFD(ByVal CodigoEquipamento As String) As String
        Return CaminhoAplicacao & "AFD" & CodigoEquipamento & ".txt"
    End Function

    ''' <summary>
    ''' Returns the first non-zero kernel error seen since _ultimoErroKernel was last set to 0. Once
    ''' non-zero the value sticks, so callers reset the field before each attempt to get fresh
    ''' errors.
    ''' </summary>
    Public Function RetornaUltimoErro(ByVal IndiceEquipamento As Integer) As Integer
        If _ultimoErroKernel = 0 Then
            Dim newErro = oKernel.ThreadLastError(equipamentos(IndiceEquipamento).ThreadIndex)
            If newErro <> 0 Then
                _ultimoErroKernel = newErro
            End If
        End If
        Return _ultimoErroKernel
    End Function

    ''' <summary>
    ''' Turns a kernel error code into the Portuguese text sent to the client; codes without a case,
    ''' such as 10, get the generic message.
    ''' </summary>
    Private Function RetornaErroHenry7x(ByVal codigoErro As Integer) As String
        Select Case codigoErro
            Case 0
                Return "Houve um erro desconhecido"
            Case 1
                Return "Ultrapassado tempo máximo de espera"
            Case 2
                Return "Firmware não suporta comando"
            Case 3
                Return "Cabeçalho do pacote inválido"
            Case 4
                Return "Dados do pacote inválido"
            Case 5
                Return "Operação abortada por solicitação online"
            Case 6
                Return "Não foi possível conectar com o equipamento"
            Case 7
                Return "Não foi possível receber todos os dados esperados"
            Case 8
                Return "Cabeçalho do pacote inválido"
            Case 9
                Return "Particionamento não suporta quantidade de dados"
            Case 11
                Return "Tipo de comunicação não suporta comando"
            Case 12
                Return "Sem registros"
            Case 13
                Return "Quantidade de itens limite atingida"
            Case 14
                Return "Número/ID do equipamento inválido"
            Case 15
                Return "Item solicitado não existe"
            Case 16
                Return "Existem itens duplicados na lista"
            Case 17
                Return "Ping não foi realizado com sucesso"
            Case 18
                Return "Detectada lentidão na conexão podendo causar perda de dados"
            Case 19
                Return "Registro não existe na lista"
            Case 20
                Return "Registro existe na lista"
            Case 21
                Return "Lista de registros está cheia"
            Case 22
                Return "Evento não existe"
            Case 23
                Return "Parâmetros inválidos"
            Case 24
                Return "Coleta cancelada"

            Case 101
                Return "Não foi possível enviar os dados corretamente"
            Case 102
                Return "Não foi possível receber os dados corretamente"

            Case 201
                Return "Módulo biométrico não aceitou o comando"
            Case 202
                Return "Módulo biométrico sem usuários"
            Case 203
                Return "Capacidade do buffer para módulo biométrico ultrapassada"

            Case 301
                Return "Porta serial inválida"
            Case 302
                Return "Comando inválido para a configuração atual"
            Case 303
                Return "Particionamento não é válido"
            Case 304
                Return "Thread não foi encontrada"
            Case 305
                Return "Erro de template inválida"
            Case 306
                Return "Facility code inválido"
            Case 307
                Return "ID do controlador inválido"
            Case 308
                Return "Quantidade de períodos no horário inválida"
            Case 309
                Return "A porta definida já está em uso por outro equipamento"
            Case 310
                Return "A porta de comunicação está sendo utilizada por outro processo"

            Case 401
                Return "Número/ID do equipamento inválido"
            Case 402
                Return "Dados do Cartucho USB inconsistentes"
            Case 403
                Return "Dados do Cartucho USB inconsistentes"
            Case 404
                Return "Dados do Cartucho USB inconsistentes"
            Case 405
                Return "Arquivo USB inválido para capacidade do cartucho"
            Case 406
                Return "Número de chips inválido"
            Case 407
                Return "Falha na montagem do protocolo USB"

            Case 500
                Return "Resposta inválida recebida"
            Case 501
                Return "Comando inválido recebido pelo relógio"
            Case 502
                Return "Versão incompatível com o Relógio"
            Case 503
                Return "Status errado foi recebido pelo relógio"
            Case 504
                Return "Tamanho dos Reg. diferentes foi recebido pelo relógio"
            Case 505
                Return "Número dos Reg. inválido foi recebido pelo relógio"
            Case 506
                Return "Relógio recebeu cabeçalho com erro de check sum"

            Case 601
                Return "Chave de biometria excedeu o limite"
            Case 602
                Return "Formato da template inválido"
            Case 603
                Return "Kernel7x não está licenciado para este serviço"

            Case 700
                Return "Colete registros antes de executar essa operação"
            Case Else
                Return "Houve um erro inesperado na comunicação"
        End Select
    End Function

    'Tenta conectar novamente via GPRS
    Private _ultimoErroKernel As Integer
    ''' <summary>
    ''' Retry cap shared by ContinuarTentando and the template delete and send loops.
    ''' </summary>
    Const N_TENTATIVAS As Integer = 5
    ''' <summary>
    ''' Retries used by the current retry loop; each loop sets it to 0 before its first attempt.
    ''' </summary>
    Private _tentativasGprs As Integer

    ''' <summary>
    ''' Decides whether a retry loop continues, based on the kernel error rather than the call's
    ''' Boolean result. No error ends the loop; otherwise up to N_TENTATIVAS retries follow, one
    ''' second apart, so starting from 0 this allows six attempts in all.
    ''' </summary>
    Private Function ContinuarTentando(ByVal IndiceEquipamento As Integer) As Boolean
        ' No error means the last attempt succeeded.
        If RetornaUltimoErro(IndiceEquipamento) = 0 Then Return False

        If _tentativasGprs >= N_TENTATIVAS Then
            Return False
        Else
            _tentativasGprs += 1
        End If

        Threading.Thread.Sleep(1000)
        Application.DoEvents()

        Return True
    End Function

    'Aguarda conectar pelo GPRS
    Private Function AguardaSincronia(ByVal IndiceEquipamento As Integer) As Boolean
        ' Devices that do not keep synchronized, which is every device except GPRS cards, need no
        ' wait.
        If Not equipamentos(IndiceEquipamento).ManterSincronizado Then Return True
        Dim datahora As Date = Now

        ' Polls every 100 ms. Cancel and shutdown return True, so the caller goes on to check
        ' those flags itself.
        While Not equipamentos(IndiceEquipamento).Conectado
            If _cancelouComu Then Return True

            ' Gives up after TIMEOUT_SINCRONIZAR minutes, which is 10.
            If (Now - datahora).TotalMinutes >= TIMEOUT_SINCRONIZAR Then
                Exit While
            End If

            If fechando_servico Then Return True
            Application.DoEvents()
            Threading.Thread.Sleep(100)
        End While

        ' After a timeout this is False, and ComunicacaoGenerica then reports that GPRS sync
        ' failed.
        Return equipamentos(IndiceEquipamento).Conectado
    End Function

    ''' <summary>
    ''' Minutes AguardaSincronia waits for a GPRS card to connect.
    ''' </summary>
    Const TIMEOUT_SINCRONIZAR As Integer = 10
#End Region

#Region "Informar Progresso - Estado - Cancelar"
    ''' <summary>
    ''' Sends a progress line through the saved context's callback channel; Atual and Total are 0
    ''' when no count applies.
    ''' </summary>
    Private Sub InformaProgresso(ByVal Mensagem As String, ByVal Atual As Integer, ByVal Total As Integer)
        Dim Callback As IComunicacaoCallback = _contexto.GetCallbackChannel(Of IComunicacaoCallback)()
        Callback.Progresso(Mensagem, Atual, Total)
    End Sub

    ''' <summary>
    ''' Sets the flag every worker loop polls, then returns after a 1 s pause during which the
    ''' worker can see it.
    ''' </summary>
    Public Sub Cancelar() Implements IServidorComunicacao.Cancelar
        _cancelouComu = True
        Threading.Thread.Sleep(1000)
    End Sub

    ''' <summary>
    ''' Set by Cancelar and reset by each new worker. When it is set at the end, the worker stops
    ''' sending rows and sends no FimComunicacao.
    ''' </summary>
    Private _cancelouComu As Boolean
    ''' <summary>
    ''' True from the moment a request is admitted until its worker finishes the operation.
    ''' </summary>
    Private _comunicando As Boolean
    ''' <summary>
    ''' ByRef so an operation can hand back a table whose rows the worker then streams to the
    ''' client.
    ''' </summary>
    Private Delegate Function dlgComunicacaoGenerica(ByRef dados As DataTable) As RespostaComunicacao

    ''' <summary>
    ''' Runs one client command on a background thread. It admits the command only if none is
    ''' running, waits for GPRS sync, invokes the operation, then streams any returned table row by
    ''' row and ends with FimComunicacao. Clients get their answers only through callbacks.
    ''' </summary>
    Private Sub ComunicacaoGenerica(ByVal index As Integer, ByVal Comu As dlgComunicacaoGenerica)
        ' One communication at a time: the context, the cancel flag and the last error are shared,
        ' so a client that asks while one runs is answered at once.
        SyncLock Me
            If _comunicando Then
                ' The busy reply uses the current call's own channel, leaving the running
                ' command's _contexto untouched.
                OperationContext.Current.GetCallbackChannel(Of IComunicacaoCallback)().FimComunicacao(New RespostaComunicacao With {.Erro = True, .Mensagem = "Já existe uma comunicação em andamento"})
                Return
            End If
            ' Set inside the lock, so two calls arriving together cannot both pass the check.
            _comunicando = True
        End SyncLock
        ' Saved after admission, since only the admitted command's worker uses it.
        _contexto = OperationContext.Current

        thrCOMUNICACAO = New Threading.Thread(Sub()
                                                  Dim DadosRetorno As RespostaComunicacao
                                                  Dim Tabela As DataTable = Nothing
                                                  Dim Callback As IComunicacaoCallback = Nothing
                                                  Try
                                                      ' Reset here, so a Cancelar sent before the worker
                                                      ' starts has no effect on this command.
                                                      _cancelouComu = False
                                                      Callback = _contexto.GetCallbackChannel(Of IComunicacaoCallback)()

                                                      ' The Exit Sub lines here still run the Finally
                                                      ' below, so these error texts reach the client.
                                                      If Not AguardaSincronia(index) Then
                                                          DadosRetorno.Erro = True
                                                          DadosRetorno.Mensagem = "Não foi possível sincronizar comunicação GPRS"
                                                          Exit Sub
                                                      End If

                                                      If fechando_servico Then
                                                          DadosRetorno.Erro = True
                                                          DadosRetorno.Mensagem = "Finalizou serviço online"
                                                          Exit Sub
                                                      End If

                                                      ' When cancelled before the operation starts,
                                                      ' DadosRetorno keeps its default, and the Finally
                                                      ' sends no FimComunicacao.
                                                      If Not _cancelouComu Then DadosRetorno = Comu.Invoke(Tabela)
                                                  Catch ex As Exception
                                                      GravaLog(ex)
                                                      ' The exception text is appended to the message the
                                                      ' client receives.
                                                      DadosRetorno.Erro = True
                                                      DadosRetorno.Mensagem = "Houve um erro na comunicação: " & ex.Message
                                                  Finally
                                                      ' Cleared before the rows are sent, so a new command
                                                      ' can be admitted while this one's rows are still
                                                      ' streaming.
                                                      _comunicando = False
                                                      Try
                                                          If Not Callback Is Nothing Then
                                                              If Not Tabela Is Nothing Then
                                                                  ' Each row goes out as one callback holding a
                                                                  ' name/value pair per column; a cancel stops the
                                                                  ' stream between rows.
                                                                  For Each DR As DataRow In Tabela.Rows
                                                                      If _cancelouComu Then Exit For
                                                                      Dim lista As New List(Of DadosCelula)
                                                                      For Each DC As DataColumn In Tabela.Columns
                                                                          lista.Add(New DadosCelula With {.NomeColuna = DC.ColumnName, .ValorColuna = DR(DC.ColumnName)})
                                                                      Next
                                                                      Callback.LinhaDadosRetorno(lista.ToArray)
                                                                  Next
                                                              End If
                                                              ' Skipped after a cancel.
                                                              If Not _cancelouComu Then Callback.FimComunicacao(DadosRetorno)
                                                          End If
                                                      Catch ex As Exception
                                                          GravaLog(ex)
                                                      End Try
                                                  End Try
                                              End Sub)
        thrCOMUNICACAO.Start()
    End Sub

    ''' <summary>
    ''' Sets the card's clock to the server's current time, retrying through ContinuarTentando.
    ''' </summary>
    Public Sub IniciarEnviarDataHora(ByVal CodigoEquipamento As String) Implements IServidorComunicacao.IniciarEnviarDataHora
        Dim indice_equip = RetornaIndiceEquipamento(CodigoEquipamento)
        ComunicacaoGenerica(indice_equip, Function(ByRef Tabela As DataTable) As RespostaComunicacao
                                              Dim resposta As New RespostaComunicacao
                                              resposta.Erro = False
                                              resposta.Mensagem = "Comunicação concluída com êxito"

                                              InformaProgresso("Enviando data e hora", 0, 0)
                                              _tentativasGprs = 0
                                              While True
                                                  If _cancelouComu Then Return resposta
                                                  _ultimoErroKernel = 0
                                                  resposta.Erro = Not oKernel.EnviaDataHora(equipamentos(indice_equip).ThreadIndex, Now)
                                                  If Not ContinuarTentando(indice_equip) Then Exit While
                                              End While
                                              If resposta.Erro Then
                                                  ' On failure, the message comes from the kernel's
                                                  ' latest error for the device's thread.
                                                  resposta.Mensagem = RetornaErroHenry7x(oKernel.ThreadLastError(equipamentos(indice_equip).ThreadIndex))
                                              End If

                                              Return resposta
                                          End Function)
    End Sub

    ''' <summary>
    ''' Sends the access list, periods and schedules to a card in one large transfer. Items are
    ''' first queued with Add_ItemAcesso, Add_Periodo and Add_Horario, then sent in three steps,
    ''' stopping at the first step that fails; every return ends the transfer.
    ''' </summary>
    Public Sub IniciarEnviarListaAcesso(ByVal CodigoEquipamento As String, ByVal Pessoas As DataTable, ByVal Horarios As DataTable, ByVal Periodos As DataTable) Implements IServidorComunicacao.IniciarEnviarListaAcesso
        Dim indice_equip = RetornaIndiceEquipamento(CodigoEquipamento)
        ComunicacaoGenerica(indice_equip, Function(ByRef Tabela As DataTable) As RespostaComunicacao
                                              Dim resposta As New RespostaComunicacao
                                              resposta.Erro = False
                                              resposta.Mensagem = "Comunicação concluída com êxito"

                                              Dim ind_hor As Integer = 0

                                              Dim tot_pessoas As Integer = 0
                                              Dim tot_periodos As Integer = 0
                                              Dim tot_horarios As Integer = 0

                                              ' Paired with EndLargeTransfer on every exit path
                                              ' below, including cancellation.
                                              oKernel.BeginLargeTransfer(equipamentos(indice_equip).ThreadIndex)

                                              'Enviada a lista de acesso
                                              For Each dr As DataRow In Pessoas.Rows
                                                  Dim matricula As String = dr("matricula").ToString
                                                  Dim horario As Integer = dr("horario")
                                                  Dim v_dig As Boolean = dr("verificar_digital")
                                                  Dim inicio_validade As Date = dr("validade_inicio")
                                                  Dim fim_validade As Date = dr("validade_fim")

                                                  Dim master As Boolean = dr("master")
                                                  Dim visitante As Boolean = dr("visitante")

                                                  Dim limitacao As SAcessoOffline
                                                  ' Schedule 999 means free access and 998 means
                                                  ' blocked, both sent with schedule 0; any other
                                                  ' value is a schedule number that limits access by
                                                  ' time.
                                                  If horario = 999 Then
                                                      limitacao = SAcessoOffline.AcessoOnline_LIMITACAO_LIVRE
                                                      horario = 0
                                                  ElseIf horario = 998 Then
                                                      limitacao = SAcessoOffline.AcessoOnline_LIMITACAO_BLOQUEADO
                                                      horario = 0
                                                  Else
                                                      limitacao = SAcessoOffline.AcessoOnline_LIMITACAO_HORARIO
                                                  End If

                                                  ' Validity applies only when both dates differ from
                                                  ' Date.MinValue.
                                                  Dim p_validade As Boolean = inicio_validade <> Date.MinValue And fim_validade <> Date.MinValue

                                                  oKernel.Add_ItemAcesso(equipamentos(indice_equip).ThreadIndex, _
                                                                         matricula, _
                                                                         horario, _
                                                                         limitacao, _
                                                                         inicio_validade, _
                                                                         fim_validade, _
                                                                         p_validade, _
                                                                         False, False, False, _
                                                                         v_dig, master, visitante)

                                                  ' Cancelling while items are queued ends the
                                                  ' transfer and returns a reply that still says
                                                  ' success, which the worker does not send.
                                                  If _cancelouComu Then oKernel.EndLargeTransfer(equipamentos(indice_equip).ThreadIndex) : Return resposta
                                                  tot_pessoas += 1
                                              Next

                                              'Enviada a gravação dos períodos
                                              For Each dr As DataRow In Periodos.Rows
                                                  ' Periods are queued from each row's time, tolerance
                                                  ' and weekday and holiday flags.
                                                  oKernel.Add_Periodo(equipamentos(indice_equip).ThreadIndex, CType(dr("horario"), Date), _
                                                                      CByte(dr("tolerancia")), CBool(dr("domingo")), CBool(dr("segunda")), _
                                                                      CBool(dr("terca")), CBool(dr("quarta")), CBool(dr("quinta")), _
                                                                      CBool(dr("sexta")), CBool(dr("sabado")), CBool(dr("feriado")))

                                                  If _cancelouComu Then oKernel.EndLargeTransfer(equipamentos(indice_equip).ThreadIndex) : Return resposta
                                                  tot_periodos += 1
                                              Next

                                              'Enviado o Horário
                                              For Each dr As DataRow In Horarios.Rows
                                                  ' Schedules are queued from each row's periodos
                                                  ' text.
                                                  oKernel.Add_Horario(equipamentos(indice_equip).ThreadIndex, dr("periodos").ToString, ind_hor)

                                                  If _cancelouComu Then oKernel.EndLargeTransfer(equipamentos(indice_equip).ThreadIndex) : Return resposta
                                                  tot_horarios += 1
                                              Next

                                              'Envia a lista de acesso
                                              InformaProgresso(String.Format("Enviando {0} funcionário(s)", tot_pessoas), 0, 0)
                                              _tentativasGprs = 0
                                              While True
                                                  If _cancelouComu Then oKernel.EndLargeTransfer(equipamentos(indice_equip).ThreadIndex) : Return resposta
                                                  _ultimoErroKernel = 0
                                                  ' Each send is retried through ContinuarTentando. On
                                                  ' failure the kernel's message is returned and the
                                                  ' later steps are not attempted.
                                                  resposta.Erro = Not oKernel.EnviaListaAcesso(equipamentos(indice_equip).ThreadIndex)
                                                  If Not ContinuarTentando(indice_equip) Then Exit While
                                              End While
                                              If resposta.Erro Then
                                                  resposta.Mensagem = RetornaErroHenry7x(oKernel.ThreadLastError(equipamentos(indice_equip).ThreadIndex))
                                                  oKernel.EndLargeTransfer(equipamentos(indice_equip).ThreadIndex)
                                                  Return resposta
                                              End If

                                              'Envia os períodos
                                              InformaProgresso(String.Format("Enviando {0} período(s)", tot_periodos), 0, 0)
                                              _tentativasGprs = 0
                                              While True
                                                  If _cancelouComu Then oKernel.EndLargeTransfer(equipamentos(indice_equip).ThreadIndex) : Return resposta
                                                  _ultimoErroKernel = 0
                                                  resposta.Erro = Not oKernel.EnviaPeriodos(equipamentos(indice_equip).ThreadIndex)
                                                  If Not ContinuarTentando(indice_equip) Then Exit While
                                              End While
                                              If resposta.Erro Then
                                                  resposta.Mensagem = RetornaErroHenry7x(oKernel.ThreadLastError(equipamentos(indice_equip).ThreadIndex))
                                                  oKernel.EndLargeTransfer(equipamentos(indice_equip).ThreadIndex)
                                                  Return resposta
                                              End If

                                              'Envia os horários
                                              InformaProgresso(String.Format("Enviando {0} horário(s)", tot_horarios), 0, 0)
                                              _tentativasGprs = 0
                                              While True
                                                  If _cancelouComu Then oKernel.EndLargeTransfer(equipamentos(indice_equip).ThreadIndex) : Return resposta
                                                  _ultimoErroKernel = 0
                                                  resposta.Erro = Not oKernel.EnviaHorarios(equipamentos(indice_equip).ThreadIndex)
                                                  If Not ContinuarTentando(indice_equip) Then Exit While
                                              End While
                                              If resposta.Erro Then
                                                  resposta.Mensagem = RetornaErroHenry7x(oKernel.ThreadLastError(equipamentos(indice_equip).ThreadIndex))
                                                  oKernel.EndLargeTransfer(equipamentos(indice_equip).ThreadIndex)
                                                  Return resposta
                                              End If

                                              ' Reached only when all three steps succeeded.
                                              oKernel.EndLargeTransfer(equipamentos(indice_equip).ThreadIndex)

                                              Return resposta
                                          End Function)
    End Sub

    ''' <summary>
    ''' The same queue-then-send pattern for siren times, without a large transfer.
    ''' </summary>
    Public Sub IniciarEnviarSirenes(ByVal CodigoEquipamento As String, ByVal Sirenes As DataTable) Implements IServidorComunicacao.IniciarEnviarSirenes
        Dim indice_equip = RetornaIndiceEquipamento(CodigoEquipamento)
        ComunicacaoGenerica(indice_equip, Function(ByRef Tabela As DataTable) As RespostaComunicacao
                                              Dim resposta As New RespostaComunicacao
                                              resposta.Erro = False
                                              resposta.Mensagem = "Comunicação concluída com êxito"

                                              Dim tot_sirenes As Integer = 0
                                              For Each dr As DataRow In Sirenes.Rows
                                                  ' Each row's time, duration and weekday and holiday
                                                  ' flags are queued before anything is sent; a cancel
                                                  ' here returns without sending.
                                                  oKernel.Add_Acionamento(equipamentos(indice_equip).ThreadIndex, CDate(dr("horario")), CByte(dr("tempo")), CBool(dr("domingo")), CBool(dr("segunda")), CBool(dr("terca")), CBool(dr("quarta")), CBool(dr("quinta")), CBool(dr("sexta")), CBool(dr("sabado")), CBool(dr("feriado")))
                                                  If _cancelouComu Then Return resposta
                                                  tot_sirenes += 1
                                              Next

                                              InformaProgresso(String.Format("Enviando {0} sirene(s)", tot_sirenes), 0, 0)
                                              _tentativasGprs = 0
                                              While True
                                                  If _cancelouComu Then Return resposta
                                                  _ultimoErroKernel = 0
                                                  resposta.Erro = Not oKernel.EnviaAcionamentos(equipamentos(indice_equip).ThreadIndex)
                                                  If Not ContinuarTentando(indice_equip) Then Exit While
                                              End While
                                              If resposta.Erro Then
                                                  resposta.Mensagem = RetornaErroHenry7x(oKernel.ThreadLastError(equipamentos(indice_equip).ThreadIndex))
                                              End If

                                              Return resposta
                                          End Function)
    End Sub

    ''' <summary>
    ''' The same pattern for holidays; only each row's date is queued.
    ''' </summary>
    Public Sub IniciarEnviarFeriados(ByVal CodigoEquipamento As String, ByVal Feriados As DataTable) Implements IServidorComunicacao.IniciarEnviarFeriados
        Dim indice_equip = RetornaIndiceEquipamento(CodigoEquipamento)
        ComunicacaoGenerica(indice_equip, Function(ByRef Tabela As DataTable) As RespostaComunicacao
                                              Dim resposta As New RespostaComunicacao
                                              resposta.Erro = False
                                              resposta.Mensagem = "Comunicação concluída com êxito"

                                              Dim tot_feriados As Integer = 0
                                              For Each dr As DataRow In Feriados.Rows
                                                  oKernel.Add_Feriado(equipamentos(indice_equip).ThreadIndex, CDate(dr("data")))
                                                  If _cancelouComu Then Return resposta
                                                  tot_feriados += 1
                                              Next

                                              InformaProgresso(String.Format("Enviando {0} feriado(s)", tot_feriados), 0, 0)
                                              _tentativasGprs = 0
                                              While True
                                                  If _cancelouComu Then Return resposta
                                                  _ultimoErroKernel = 0
                                                  resposta.Erro = Not oKernel.EnviaFeriados(equipamentos(indice_equip).ThreadIndex)
                                                  If Not ContinuarTentando(indice_equip) Then Exit While
                                              End While
                                              If resposta.Erro Then
                                                  resposta.Mensagem = RetornaErroHenry7x(oKernel.ThreadLastError(equipamentos(indice_equip).ThreadIndex))
                                              End If

                                              Return resposta
                                          End Function)
    End Sub

    ''' <summary>
    ''' The same pattern for messages; every message is queued in MsgEstilo_SUBSTITUICAO style.
    ''' </summary>
    Public Sub IniciarEnviarMensagensEspecificas(ByVal CodigoEquipamento As String, ByVal Mensagens As DataTable) Implements IServidorComunicacao.IniciarEnviarMensagensEspecificas
        Dim indice_equip = RetornaIndiceEquipamento(CodigoEquipamento)
        ComunicacaoGenerica(indice_equip, Function(ByRef Tabela As DataTable) As RespostaComunicacao
                                              Dim resposta As New RespostaComunicacao
                                              resposta.Erro = False
                                              resposta.Mensagem = "Comunicação concluída com êxito"

                                              Dim tot_mensagens As Integer = 0
                                              For Each dr As DataRow In Mensagens.Rows
                                                  oKernel.Add_MsgEspec(equipamentos(indice_equip).ThreadIndex, SMsgEstilo.MsgEstilo_SUBSTITUICAO, CByte(dr("tempo")), dr("linha1").ToString, dr("linha2").ToString, dr("matriculas").ToString, CDate(dr("data")), CBool(dr("todos_dias")))
                                                  If _cancelouComu Then Return resposta
                                                  tot_mensagens += 1
                                              Next

                                              InformaProgresso(String.Format("Enviando {0} mensagens", tot_mensagens), 0, 0)
                                              _tentativasGprs = 0
                                              While True
                                                  If _cancelouComu Then Return resposta
                                                  _ultimoErroKernel = 0
                                                  resposta.Erro = Not oKernel.EnviaMsgsEspecificas(equipamentos(indice_equip).ThreadIndex)
                                                  If Not ContinuarTentando(indice_equip) Then Exit While
                                              End While
                                              If resposta.Erro Then
                                                  resposta.Mensagem = RetornaErroHenry7x(oKernel.ThreadLastError(equipamentos(indice_equip).ThreadIndex))
                                              End If

                                              Return resposta
                                          End Function)
    End Sub

    ''' <summary>
    ''' The same pattern for function definitions.
    ''' </summary>
    Public Sub IniciarEnviarFuncoes(ByVal CodigoEquipamento As String, ByVal Funcoes As DataTable) Implements IServidorComunicacao.IniciarEnviarFuncoes
        Dim indice_equip = RetornaIndiceEquipamento(CodigoEquipamento)
        ComunicacaoGenerica(indice_equip, Function(ByRef Tabela As DataTable) As RespostaComunicacao
                                              Dim resposta As New RespostaComunicacao
                                              resposta.Erro = False
                                              resposta.Mensagem = "Comunicação concluída com êxito"

                                              Dim tot_funcoes As Integer = 0
                                              For Each dr As DataRow In Funcoes.Rows
                                                  oKernel.Add_Funcao(equipamentos(indice_equip).ThreadIndex, CBool(dr("ativar")), CBool(dr("liberar_acesso")), dr("mensagem").ToString, CByte(dr("tempo")))
                                                  If _cancelouComu Then Return resposta
                                                  tot_funcoes += 1
                                              Next

                                              InformaProgresso(String.Format("Enviando {0} funções", tot_funcoes), 0, 0)
                                              _tentativasGprs = 0
                                              While True
                                                  If _cancelouComu Then Return resposta
                                                  _ultimoErroKernel = 0
                                                  resposta.Erro = Not oKernel.EnviaFuncoes(equipamentos(indice_equip).ThreadIndex)
                                                  If Not ContinuarTentando(indice_equip) Then Exit While
                                              End While
                                              If resposta.Erro Then
                                                  resposta.Mensagem = RetornaErroHenry7x(oKernel.ThreadLastError(equipamentos(indice_equip).ThreadIndex))
                                              End If

                                              Return resposta
                                          End Function)
    End Sub

    ''' <summary>
    ''' Pulls every offline record from a card into a table, packet by packet, deleting each packet
    ''' after reading it. Error 12 counts as the end of the records rather than a failure.
    ''' </summary>
    Public Sub IniciarReceberRegistros(ByVal CodigoEquipamento As String) Implements IServidorComunicacao.IniciarReceberRegistros
        Dim indice_equip = RetornaIndiceEquipamento(CodigoEquipamento)
        ComunicacaoGenerica(indice_equip, Function(ByRef Dados As DataTable) As RespostaComunicacao
                                              Dim resposta As RespostaComunicacao
                                              resposta.Erro = False
                                              resposta.Mensagem = "Comunicação concluída com êxito"

                                              Dim tipo, funcao As Byte
                                              Dim saida, master, batimento, negado As Boolean
                                              Dim matricula As String = ""
                                              Dim data As DateTime
                                              Dim sofFLAG As SFlagRegistro
                                              Dim fe As SFonteEntrada
                                              Dim neg As STipoNegado
                                              Dim ok_pct As Boolean

                                              funcao = 0
                                              tipo = 0
                                              matricula = ""
                                              data = Nothing
                                              sofFLAG = Nothing

                                              ' Columns are filled in RegistroOff's order:
                                              ' date-time, direction, matricula, the tipo byte,
                                              ' function, denied flag and record flag.
                                              Dados = New DataTable("registros")
                                              Dados.Columns.Add("datahora", GetType(Date))
                                              Dados.Columns.Add("saida", GetType(Boolean))
                                              Dados.Columns.Add("matricula", GetType(String))
                                              Dados.Columns.Add("equipamento_numero", GetType(Byte))
                                              Dados.Columns.Add("funcao", GetType(Byte))
                                              Dados.Columns.Add("negado", GetType(Boolean))
                                              Dados.Columns.Add("flag", GetType(Integer))

                                              Dim count As Integer = 0
                                              oKernel.BeginLargeTransfer(equipamentos(indice_equip).ThreadIndex)

                                              'aciona RecebeQtRegistros para o kernel obter a quantidade de registro offline
                                              Dim limit As Integer = 0
                                              ' The record count is retried until it is positive
                                              ' or ContinuarTentando gives up; 0 with no kernel
                                              ' error ends the loop at once.
                                              _tentativasGprs = 0
                                              While True
                                                  If _cancelouComu Then oKernel.EndLargeTransfer(equipamentos(indice_equip).ThreadIndex) : Return resposta
                                                  _ultimoErroKernel = 0
                                                  limit = oKernel.RecebeQtRegistros(equipamentos(indice_equip).ThreadIndex)
                                                  If limit > 0 Then
                                                      Exit While
                                                  ElseIf Not ContinuarTentando(indice_equip) Then
                                                      Exit While
                                                  End If
                                              End While

                                              If Not _cancelouComu Then
                                                  ' A negative count reports a connection failure; 0
                                                  ' returns an empty table as success.
                                                  If limit < 0 Then
                                                      resposta.Erro = True
                                                      resposta.Mensagem = "Não foi possível conectar ao equipamento"
                                                  ElseIf limit > 0 Then
                                                      ' Used only for the progress display, counting
                                                      ' packets of 100 records: 250 records give
                                                      ' Ceiling(2.5) = 3 packets.
                                                      Dim tot As Integer = Math.Ceiling(limit / 100)
                                                      While True
                                                          If _cancelouComu Then oKernel.EndLargeTransfer(equipamentos(indice_equip).ThreadIndex) : Return resposta
                                                          InformaProgresso(String.Format("Recebido(s) {0} de {1} pacote(s)", count, tot), count, tot)
                                                          count += 1
                                                          _tentativasGprs = 0
                                                          While True
                                                              If _cancelouComu Then oKernel.EndLargeTransfer(equipamentos(indice_equip).ThreadIndex) : Return resposta
                                                              _ultimoErroKernel = 0
                                                              ' Retried like the other calls, except that error 12
                                                              ' ends the retry loop at once.
                                                              ok_pct = oKernel.RecebePacote(equipamentos(indice_equip).ThreadIndex)
                                                              If RetornaUltimoErro(indice_equip) = 12 Then
                                                                  Exit While
                                                              ElseIf Not ContinuarTentando(indice_equip) Then
                                                                  Exit While
                                                              End If
                                                          End While

                                                          ' A packet that was not received ends the reading.
                                                          If Not ok_pct Then
                                                              Exit While
                                                          End If

                                                          Application.DoEvents()

                                                          ' limit is reused as the number of records in this
                                                          ' packet.
                                                          limit = oKernel.QuantRegsColetados(equipamentos(indice_equip).ThreadIndex)
                                                          For i = 1 To limit
                                                              oKernel.RegistroOff(equipamentos(indice_equip).ThreadIndex, tipo, funcao, matricula, data, sofFLAG, saida, master, batimento, negado, fe, neg)
                                                              Dados.Rows.Add(data, saida, matricula, tipo, funcao, negado, sofFLAG)
                                                          Next

                                                          _tentativasGprs = 0
                                                          While True
                                                              If _cancelouComu Then oKernel.EndLargeTransfer(equipamentos(indice_equip).ThreadIndex) : Return resposta
                                                              _ultimoErroKernel = 0
                                                              ' The delete is retried until the kernel reports no
                                                              ' error or the retries run out.
                                                              Dim ok_apagar As Boolean = oKernel.ApagaUltimoPacote(equipamentos(indice_equip).ThreadIndex)
                                                              If Not ContinuarTentando(indice_equip) Then
                                                                  Exit While
                                                              End If
                                                          End While

                                                          ' Any error left after the delete ends the reading,
                                                          ' error 12 included.
                                                          If RetornaUltimoErro(indice_equip) <> 0 Then
                                                              Exit While
                                                          End If
                                                      End While
                                                  End If

                                                  ' Error 12 at the end is a normal finish; any other
                                                  ' kernel error replaces the message.
                                                  If RetornaUltimoErro(indice_equip) <> 0 And RetornaUltimoErro(indice_equip) <> 12 Then
                                                      resposta.Erro = True
                                                      resposta.Mensagem = RetornaErroHenry7x(RetornaUltimoErro(indice_equip))
                                                  End If
                                              End If

                                              oKernel.EndLargeTransfer(equipamentos(indice_equip).ThreadIndex)

                                              Return resposta
                                          End Function)
    End Sub


    ''' <summary>
    ''' Lists the fingerprint users stored on a card; with no users, the table comes back empty.
    ''' </summary>
    Public Sub IniciarListarDigitais(ByVal CodigoEquipamento As String) Implements IServidorComunicacao.IniciarListarDigitais
        Dim indice_equip = RetornaIndiceEquipamento(CodigoEquipamento)
        ComunicacaoGenerica(indice_equip, Function(ByRef Dados As DataTable) As RespostaComunicacao
                                              Dim Resposta As New RespostaComunicacao
                                              Resposta.Erro = False
                                              Resposta.Mensagem = "Comunicação concluída com êxito"
                                              Dim dedo As Byte
                                              Dim master As Boolean
                                              Dim temp_codigo As String = ""
                                              Dim matricula As String = ""

                                              Dados = New DataTable("lista")
                                              Dados.Columns.Add("id", GetType(String))
                                              Dados.Columns.Add("matricula", GetType(String))
                                              Dados.Columns.Add("dedo", GetType(Byte))
                                              Dados.Columns.Add("master", GetType(Boolean))

                                              oKernel.BeginLargeTransfer(equipamentos(indice_equip).ThreadIndex)
                                              InformaProgresso("Listando digitais", 0, 0)
                                              Dim qtuser As Integer = oKernel.Bio_UsuariosQuant(equipamentos(indice_equip).ThreadIndex)
                                              ' The GoTo still reaches EndLargeTransfer at FIM.
                                              If qtuser = 0 Then GoTo FIM

                                              ' Up to five attempts to fetch the list, with no
                                              ' pause between them; only a failure on the fifth
                                              ' attempt is reported.
                                              For i = 1 To 5
                                                  If _cancelouComu Then Exit For
                                                  If Not oKernel.Bio_RecListaUsuarios(equipamentos(indice_equip).ThreadIndex) Then
                                                      If i = 5 Then
                                                          Resposta.Erro = True
                                                          Resposta.Mensagem = "Não foi possível conectar ao equipamento"
                                                          Exit For
                                                      End If
                                                  Else
                                                      ' Bio_GetUsuario is called until it returns an empty
                                                      ' template code.
                                                      While Not _cancelouComu
                                                          oKernel.Bio_GetUsuario(equipamentos(indice_equip).ThreadIndex, temp_codigo, matricula, dedo, master)
                                                          If temp_codigo = "" Then
                                                              Exit While
                                                          End If
                                                          Dados.Rows.Add(temp_codigo, matricula, dedo, master)
                                                      End While

                                                      Exit For
                                                  End If
                                              Next
FIM:
                                              oKernel.EndLargeTransfer(equipamentos(indice_equip).ThreadIndex)
                                              Return Resposta
                                          End Function)
    End Sub

    ''' <summary>
    ''' Deletes every template on the card in one retried call.
    ''' </summary>
    Public Sub IniciarApagarTodasDigitais(ByVal CodigoEquipamento As String) Implements IServidorComunicacao.IniciarApagarTodasDigitais
        Dim indice_equip = RetornaIndiceEquipamento(CodigoEquipamento)
        ComunicacaoGenerica(indice_equip, Function(ByRef Tabela As DataTable) As RespostaComunicacao
                                              Dim resposta As New RespostaComunicacao
                                              resposta.Erro = False
                                              resposta.Mensagem = "Comunicação concluída com êxito"

                                              oKernel.BeginLargeTransfer(equipamentos(indice_equip).ThreadIndex)
                                              InformaProgresso("Apagando todas digitais", 0, 0)

                                              While True
                                                  If _cancelouComu Then oKernel.EndLargeTransfer(equipamentos(indice_equip).ThreadIndex) : Return resposta
                                                  _ultimoErroKernel = 0
                                                  resposta.Erro = Not oKernel.Bio_DelTemplateTodas(equipamentos(indice_equip).ThreadIndex)
                                                  If Not ContinuarTentando(indice_equip) Then Exit While
                                              End While
                                              If resposta.Erro Then
                                                  resposta.Mensagem = RetornaErroHenry7x(oKernel.ThreadLastError(equipamentos(indice_equip).ThreadIndex))
                                              End If

                                              oKernel.EndLargeTransfer(equipamentos(indice_equip).ThreadIndex)
                                              Return resposta
                                          End Function)
    End Sub

    ''' <summary>
    ''' Deletes the listed templates one by one, each retried, stopping at the first failure;
    ''' progress counts rows from 1.
    ''' </summary>
    Public Sub IniciarApagarDigitais(ByVal CodigoEquipamento As String, ByVal Lista As DataTable) Implements IServidorComunicacao.IniciarApagarDigitais
        Dim indice_equip = RetornaIndiceEquipamento(CodigoEquipamento)
        ComunicacaoGenerica(indice_equip, Function(ByRef Tabela As DataTable) As RespostaComunicacao
                                              Dim resposta As New RespostaComunicacao
                                              resposta.Erro = False
                                              resposta.Mensagem = "Comunicação concluída com êxito"

                                              Dim count As Integer = 0

                                              oKernel.BeginLargeTransfer(equipamentos(indice_equip).ThreadIndex)

                                              For Each dr As DataRow In Lista.Rows
                                                  count += 1
                                                  InformaProgresso(String.Format("Apagando digital {0} de {1}", _
                                                                                          count, Lista.Rows.Count), _
                                                                            count, Lista.Rows.Count)

                                                  While True
                                                      ' A cancel leaves the row loop, and the transfer is
                                                      ' still ended below.
                                                      If _cancelouComu Then Exit For
                                                      _ultimoErroKernel = 0
                                                      resposta.Erro = Not oKernel.Bio_DelTemplate(equipamentos(indice_equip).ThreadIndex, dr("template_codigo").ToString, True)
                                                      If Not ContinuarTentando(indice_equip) Then Exit While
                                                  End While

                                                  If resposta.Erro Then
                                                      resposta.Mensagem = RetornaErroHenry7x(oKernel.ThreadLastError(equipamentos(indice_equip).ThreadIndex))
                                                      Exit For
                                                  End If
                                              Next

                                              oKernel.EndLargeTransfer(equipamentos(indice_equip).ThreadIndex)
                                              Return resposta
                                          End Function)
    End Sub

    ''' <summary>
    ''' Fetches each listed template from the card and returns its bytes.
    ''' </summary>
    Public Sub IniciarReceberDigitais(ByVal CodigoEquipamento As String, ByVal Lista As DataTable) Implements IServidorComunicacao.IniciarReceberDigitais
        Dim indice_equip = RetornaIndiceEquipamento(CodigoEquipamento)
        ComunicacaoGenerica(indice_equip, Function(ByRef Dados As DataTable) As RespostaComunicacao
                                              Dim resposta As New RespostaComunicacao
                                              resposta.Erro = False
                                              resposta.Mensagem = "Comunicação concluída com êxito"

                                              Dim count As Integer = 0
                                              Dim resp As String = ""
                                              Dados = New DataTable("digitais")
                                              Dados.Columns.Add("template_codigo", GetType(String))
                                              Dados.Columns.Add("template", GetType(Byte()))

                                              oKernel.BeginLargeTransfer(equipamentos(indice_equip).ThreadIndex)
                                              For Each dr As DataRow In Lista.Rows
                                                  If _cancelouComu Then Exit For

                                                  count += 1

                                                  InformaProgresso(String.Format("Recebendo digital {0} de {1}", _
                                                                                           count, Lista.Rows.Count), _
                                                                             count, Lista.Rows.Count)

                                                  ' Up to five attempts per template, one second
                                                  ' apart; an empty reply counts as a failure.
                                                  For i = 1 To 5
                                                      resp = oKernel.Bio_RecTemplate(equipamentos(indice_equip).ThreadIndex, dr("template_codigo").ToString)
                                                      If String.IsNullOrEmpty(resp) Then
                                                          Threading.Thread.Sleep(1000)
                                                      Else
                                                          Exit For
                                                      End If
                                                  Next

                                                  If String.IsNullOrEmpty(resp) Then
                                                      resposta.Erro = True
                                                      resposta.Mensagem = "Houve um erro ao receber a digital '" & dr("template_codigo").ToString & "'."
                                                      Exit For
                                                  End If

                                                  ' The first four characters of the reply are dropped
                                                  ' and the rest become bytes: a reply of 404
                                                  ' characters gives template(399), 400 bytes taken
                                                  ' from characters 4 to 403.
                                                  Dim template(resp.Length - 5) As Byte
                                                  For i = 0 To template.Length - 1
                                                      template(i) = Asc(resp.Chars(i + 4))
                                                  Next

                                                  Dados.Rows.Add(dr("template_codigo").ToString, template)
                                              Next

                                              oKernel.EndLargeTransfer(equipamentos(indice_equip).ThreadIndex)
                                              Return resposta
                                          End Function)
    End Sub

    ''' <summary>
    ''' Sends templates to a card. Rows of one identifier must be consecutive, because that
    ''' identifier's existing templates are deleted once when a new identifier starts. Each template
    ''' is sent only when the card reports free user space.
    ''' </summary>
    Public Sub IniciarEnviarDigitais(ByVal CodigoEquipamento As String, ByVal Lista As DataTable) Implements IServidorComunicacao.IniciarEnviarDigitais
        Dim indice_equip = RetornaIndiceEquipamento(CodigoEquipamento)
        ComunicacaoGenerica(indice_equip, Function(ByRef Tabela As DataTable) As RespostaComunicacao
                                              Dim resposta As New RespostaComunicacao
                                              resposta.Erro = False
                                              resposta.Mensagem = "Comunicação concluída com êxito"

                                              Dim count As Integer = 0
                                              Dim template() As Byte
                                              Dim wtpl As New System.Text.StringBuilder
                                              Dim matricula As String = ""
                                              Dim w_temp As String = ""
                                              Dim qtuser As Integer = 0

                                              oKernel.BeginLargeTransfer(equipamentos(indice_equip).ThreadIndex)
                                              For Each dr As DataRow In Lista.Rows
                                                  If _cancelouComu Then Exit For

                                                  count += 1

                                                  InformaProgresso(String.Format("Enviando digital {0} de {1}", _
                                                                                           count, Lista.Rows.Count), _
                                                                             count, Lista.Rows.Count)

                                                  ' Each template byte becomes one character, as in
                                                  ' CarregaDigitais.
                                                  template = CType(dr("template"), Byte())

                                                  wtpl.Length = 0
                                                  For i As Integer = 0 To template.GetUpperBound(0)
                                                      wtpl.Append(Chr(template(i)))
                                                  Next

                                                  'Caso esteja enviando uma digital de uma matricula diferente da anterior apagar as digitais da matricula.
                                                  If matricula <> dr("n_identificador").ToString Then
                                                      ' Rows A, A, B delete A's templates once, before the
                                                      ' first A; rows A, B, A would delete A's templates
                                                      ' again before the third row.
                                                      matricula = dr("n_identificador")
                                                      _tentativasGprs = 0
                                                      Dim exist_usuario As Boolean = False
                                                      While True
                                                          If _cancelouComu Then Return resposta
                                                          _ultimoErroKernel = 0
                                                          ' Existence is checked by the row's template code
                                                          ' and retried through ContinuarTentando; an error
                                                          ' that remains stops the whole send.
                                                          exist_usuario = oKernel.Bio_UsuarioExiste(equipamentos(indice_equip).ThreadIndex, dr("template_codigo"))
                                                          If Not ContinuarTentando(indice_equip) Then Exit While
                                                      End While
                                                      If RetornaUltimoErro(indice_equip) <> 0 Then
                                                          resposta.Mensagem = RetornaErroHenry7x(RetornaUltimoErro(indice_equip))
                                                          resposta.Erro = True
                                                          Exit For
                                                      End If

                                                      ' Up to N_TENTATIVAS deletes, 3 s apart.
                                                      If exist_usuario Then
                                                          Dim tentativa_apagar As Integer = 1
                                                          While True
                                                              If _cancelouComu Then Exit For
                                                              If oKernel.Bio_DelTemplate(equipamentos(indice_equip).ThreadIndex, dr("template_codigo"), False) Then Exit While
                                                              If tentativa_apagar = N_TENTATIVAS Then
                                                                  resposta.Erro = True
                                                                  resposta.Mensagem = "Houve um erro ao apagar as digitais da pessoa '" & CStr(dr("n_identificador")) & "'."
                                                                  Exit For
                                                              End If
                                                              Threading.Thread.Sleep(3000)
                                                              tentativa_apagar += 1
                                                          End While
                                                      End If
                                                  End If

                                                  ' Builds the record for the card from the template,
                                                  ' the identifier and the master flag.
                                                  w_temp = objHAMSTER.SetUser(wtpl.ToString, dr("n_identificador").ToString(), CBool(dr("master")))

                                                  qtuser = 0
                                                  ' Up to N_TENTATIVAS reads of free user space, one
                                                  ' second apart; 0 on every read means the card is
                                                  ' full.
                                                  For i = 1 To N_TENTATIVAS
                                                      If _cancelouComu Then Exit For
                                                      qtuser = oKernel.Bio_UsuariosQuantLivre(equipamentos(indice_equip).ThreadIndex)
                                                      If qtuser = 0 Then
                                                          Threading.Thread.Sleep(1000)
                                                      Else
                                                          Exit For
                                                      End If
                                                  Next
                                                  If _cancelouComu Then Exit For

                                                  If qtuser = 0 Then
                                                      resposta.Erro = True
                                                      resposta.Mensagem = "Não há mais espaço no equipamento para enviar a digital '" & dr("n_identificador").ToString() & "'."
                                                      Exit For
                                                  End If

                                                  ' Up to N_TENTATIVAS sends, one second apart.
                                                  Dim tentativa_enviar As Integer = 1
                                                  While True
                                                      If _cancelouComu Then Exit For
                                                      If oKernel.Bio_EnvTemplate(equipamentos(indice_equip).ThreadIndex, w_temp) Then
                                                          Exit While
                                                      ElseIf tentativa_enviar = N_TENTATIVAS Then
                                                          resposta.Erro = True
                                                          resposta.Mensagem = "Houve um erro ao enviar a digital '" & dr("n_identificador").ToString() & "'."
                                                          Exit For
                                                      End If
                                                      Threading.Thread.Sleep(1000)
                                                      tentativa_enviar += 1
                                                  End While

                                              Next

                                              oKernel.EndLargeTransfer(equipamentos(indice_equip).ThreadIndex)
                                              Return resposta
                                          End Function)
    End Sub

    ''' <summary>
    ''' Sends employer data from the first row of the table only; tipo 0 selects
    ''' SIdEmpregador_Negocio and any other value SIdEmpregador_Propriedade.
    ''' </summary>
    Public Sub IniciarEnviarEmpregadorOrion6(ByVal CodigoEquipamento As String, ByVal Empregador As DataTable) Implements IServidorComunicacao.IniciarEnviarEmpregadorOrion6
        Dim indice_equip = RetornaIndiceEquipamento(CodigoEquipamento)
        ComunicacaoGenerica(indice_equip, Function(ByRef Tabela As DataTable) As RespostaComunicacao
                                              Dim resposta As New RespostaComunicacao
                                              resposta.Erro = False
                                              resposta.Mensagem = "Comunicação concluída com êxito"

                                              ' An empty table makes Rows(0) throw, which
                                              ' ComunicacaoGenerica's Catch reports to the client
                                              ' as a communication error.
                                              Dim razao_social As String = Empregador.Rows(0)("razao_social").ToString
                                              Dim local As String = Empregador.Rows(0)("local").ToString
                                              Dim documento As String = Empregador.Rows(0)("documento").ToString
                                              Dim cei As String = Empregador.Rows(0)("cei").ToString

                                              Dim tipo As SIdEmpregador
                                              If CByte(Empregador.Rows(0)("tipo")) = 0 Then
                                                  tipo = SIdEmpregador.SIdEmpregador_Negocio
                                              Else
                                                  tipo = SIdEmpregador.SIdEmpregador_Propriedade
                                              End If

                                              InformaProgresso("Enviando empregador", 0, 0)
                                              _tentativasGprs = 0
                                              While True
                                                  If _cancelouComu Then Return resposta
                                                  _ultimoErroKernel = 0
                                                  resposta.Erro = Not oKernel.EnviaDadosEmpregador(equipamentos(indice_equip).ThreadIndex, _
                                                                                                  razao_social, _
                                                                                                  local, _
                                                                                                  documento, _
                                                                                                  cei, _
                                                                                                  tipo)
                                                  If Not ContinuarTentando(indice_equip) Then Exit While
                                              End While
                                              If resposta.Erro Then
                                                  resposta.Mensagem = RetornaErroHenry7x(oKernel.ThreadLastError(equipamentos(indice_equip).ThreadIndex))
                                              End If

                                              Return resposta
                                          End Function)
    End Sub

    ''' <summary>
    ''' Applies employee inclusions and changes one by one, then handles deletions. It reads the
    ''' card's user list, deletes each listed PIS found there using the card's own matricula, and
    ''' returns every PIS handled in Dados.
    ''' </summary>
    Public Sub IniciarEnviarFuncionariosOrion6(ByVal CodigoEquipamento As String, ByVal Funcionarios As DataTable) Implements IServidorComunicacao.IniciarEnviarFuncionariosOrion6
        Dim indice_equip = RetornaIndiceEquipamento(CodigoEquipamento)
        ComunicacaoGenerica(indice_equip, Function(ByRef Dados As DataTable) As RespostaComunicacao
                                              Dim resposta As New RespostaComunicacao
                                              resposta.Erro = False
                                              resposta.Mensagem = "Comunicação concluída com êxito"

                                              Dim matricula As String = ""
                                              Dim nome As String = ""
                                              Dim pis As String = ""

                                              Dim lista As New List(Of String)
                                              Dim operacao As SOperacaoUsuarioEquipamento
                                              Dim verificar_digital As Boolean = False
                                              Dim count As Integer = 0
                                              Dim booleano As Boolean

                                              ' Card users keyed by PIS, so Rows.Find can look up
                                              ' the matricula the card holds for a PIS.
                                              Dim dtEx As New DataTable
                                              dtEx.Columns.Add("pis", GetType(String))
                                              dtEx.Columns.Add("matriculas", GetType(String))
                                              dtEx.PrimaryKey = {dtEx.Columns("pis")}

                                              ' PIS values handled successfully; a deletion of a
                                              ' PIS not found on the card also counts as handled.
                                              Dados = New DataTable("envio_ok")
                                              Dados.Columns.Add("pis", GetType(String))

                                              For Each dr As DataRow In Funcionarios.Rows
                                                  If _cancelouComu Then Return resposta
                                                  matricula = dr("matriculas").ToString
                                                  nome = dr("nome").ToString
                                                  pis = dr("pis").ToString
                                                  verificar_digital = dr("verificar_digital")
                                                  ' A letter other than I, A or E leaves operacao as
                                                  ' the previous row set it.
                                                  Select Case dr("operacao").ToString.ToUpper
                                                      Case "I"
                                                          operacao = SOperacaoUsuarioEquipamento.UsuarioEquip_INCLUIR
                                                      Case "A"
                                                          operacao = SOperacaoUsuarioEquipamento.UsuarioEquip_ALTERAR
                                                      Case "E"
                                                          operacao = SOperacaoUsuarioEquipamento.UsuarioEquip_DELETE
                                                  End Select

                                                  ' Deletions are collected and done after all
                                                  ' inclusions and changes, and they do not count in
                                                  ' this progress.
                                                  If operacao = SOperacaoUsuarioEquipamento.UsuarioEquip_DELETE Then
                                                      lista.Add(pis)
                                                      Continue For
                                                  End If

                                                  count += 1

                                                  InformaProgresso(String.Format("Enviando funcionário {0} de {1} (PIS: {2})",
                                                                                          count, Funcionarios.Rows.Count, pis),
                                                                            count, Funcionarios.Rows.Count)

                                                  _tentativasGprs = 0
                                                  While True
                                                      If _cancelouComu Then Return resposta
                                                      _ultimoErroKernel = 0
                                                      resposta.Erro = Not oKernel.EnviaUsuarioEquipamento(equipamentos(indice_equip).ThreadIndex, _
                                                                                                          matricula, _
                                                                                                          pis, nome, _
                                                                                                          verificar_digital, _
                                                                                                          operacao)
                                                      ' Error 19, which RetornaErroHenry7x describes as
                                                      ' the record not existing in the list, ends the
                                                      ' retries after one ContinuarTentando call and below
                                                      ' counts as success.
                                                      If Not ContinuarTentando(indice_equip) Or RetornaUltimoErro(indice_equip) = 19 Then Exit While
                                                  End While
                                                  If RetornaUltimoErro(indice_equip) = 19 Then resposta.Erro = False

                                                  If resposta.Erro Then
                                                      resposta.Mensagem = RetornaErroHenry7x(oKernel.ThreadLastError(equipamentos(indice_equip).ThreadIndex))
                                                      Return resposta
                                                  End If

                                                  Dados.Rows.Add(pis)

                                              Next

                                              'Caso seja necessário apagar do relógio
                                              If lista.Count > 0 Then
                                                  ' Reached only when there are deletions.
                                                  InformaProgresso("Recebendo lista de usuários existentes no equipamento", 0, 0)
                                                  _tentativasGprs = 0
                                                  While True
                                                      If _cancelouComu Then Return resposta
                                                      _ultimoErroKernel = 0
                                                      resposta.Erro = Not oKernel.RecebeListaUsuarioEquipamento(equipamentos(indice_equip).ThreadIndex)
                                                      If Not ContinuarTentando(indice_equip) Then Exit While
                                                  End While
                                                  If resposta.Erro Then
                                                      resposta.Mensagem = RetornaErroHenry7x(oKernel.ThreadLastError(equipamentos(indice_equip).ThreadIndex))
                                                  Else
                                                      'Adiciona no dtEx a lista de usuários existentes.
                                                      While True
                                                          If _cancelouComu Then Return resposta
                                                          ' Rec_UsuarioEquipamento is called until it returns
                                                          ' an empty matricula, and each user read is added to
                                                          ' dtEx.
                                                          oKernel.Rec_UsuarioEquipamento(equipamentos(indice_equip).ThreadIndex, _
                                                                    matricula, pis, nome, _
                                                                    verificar_digital, operacao, _
                                                                    booleano)

                                                          If matricula = "" Then
                                                              Exit While
                                                          End If

                                                          dtEx.Rows.Add(pis, matricula)
                                                      End While

                                                      count = 0

                                                      For Each i In lista
                                                          pis = i

                                                          count += 1

                                                          InformaProgresso(String.Format("Apagando funcionário {0} de {1} (PIS: {2})",
                                                                                                  count, lista.Count, pis),
                                                                                    count, lista.Count)

                                                          If _cancelouComu Then Exit For

                                                          ' Only PIS values the card holds are deleted; the
                                                          ' others are added to Dados without a call.
                                                          Dim existe = dtEx.Rows.Find(pis)

                                                          If existe IsNot Nothing Then
                                                              _tentativasGprs = 0
                                                              While True
                                                                  If _cancelouComu Then Return resposta
                                                                  _ultimoErroKernel = 0
                                                                  resposta.Erro = Not oKernel.EnviaUsuarioEquipamento(equipamentos(indice_equip).ThreadIndex, existe("matriculas").ToString, _
                                                                                                                      pis, "", _
                                                                                                                      False, SOperacaoUsuarioEquipamento.UsuarioEquip_DELETE)
                                                                  If Not ContinuarTentando(indice_equip) Or RetornaUltimoErro(indice_equip) = 19 Then Exit While
                                                              End While
                                                              If RetornaUltimoErro(indice_equip) = 19 Then resposta.Erro = False

                                                              If resposta.Erro Then
                                                                  resposta.Mensagem = RetornaErroHenry7x(oKernel.ThreadLastError(equipamentos(indice_equip).ThreadIndex))
                                                                  Exit For
                                                              End If
                                                          End If

                                                          Dados.Rows.Add(pis)
                                                      Next
                                                  End If
                                              End If

                                              Return resposta
                                          End Function)
    End Sub

    ''' <summary>
    ''' Collects the card's AFD file, from a given date when Data is set, then waits for
    ''' OnColetaEventos and returns the file's lines as the table.
    ''' </summary>
    Public Sub IniciarReceberRegistrosOrion6(ByVal CodigoEquipamento As String, ByVal Data As Date) Implements IServidorComunicacao.IniciarReceberRegistrosOrion6
        Dim indice_equip = RetornaIndiceEquipamento(CodigoEquipamento)
        ComunicacaoGenerica(indice_equip, Function(ByRef Dados As DataTable) As RespostaComunicacao
                                              Dim resposta As New RespostaComunicacao
                                              resposta.Erro = False
                                              resposta.Mensagem = "Comunicação concluída com êxito"

                                              _tentativasGprs = 0
                                              ' Reset before starting, so a True left by an
                                              ' earlier collection does not end the wait below at
                                              ' once.
                                              _terminouColeta = False

                                              InformaProgresso("Iniciando coleta", 0, 0)

                                              ' Data = Nothing (Date.MinValue) collects
                                              ' everything; any other value makes ColetaEventosEx
                                              ' start at Data.
                                              If Data = Nothing Then
                                                  While True
                                                      If _cancelouComu Then Return resposta
                                                      _ultimoErroKernel = 0
                                                      ' The collection writes to the path from
                                                      ' RetornaCaminhoAFD, and the file is deleted there
                                                      ' once the callback has loaded it.
                                                      resposta.Erro = Not oKernel.ColetaEventos(equipamentos(indice_equip).ThreadIndex, RetornaCaminhoAFD(CodigoEquipamento))
                                                      If Not ContinuarTentando(indice_equip) Then Exit While
                                                  End While
                                              Else
                                                  While True
                                                      If _cancelouComu Then Return resposta
                                                      _ultimoErroKernel = 0
                                                      resposta.Erro = Not oKernel.ColetaEventosEx(equipamentos(indice_equip).ThreadIndex, RetornaCaminhoAFD(CodigoEquipamento), Data, "", "", "", "", SIdEmpregador.SIdEmpregador_Negocio)
                                                      If Not ContinuarTentando(indice_equip) Then Exit While
                                                  End While
                                              End If

                                              If resposta.Erro Then
                                                  resposta.Mensagem = RetornaErroHenry7x(oKernel.ThreadLastError(equipamentos(indice_equip).ThreadIndex))
                                              Else
                                                  ' Polls every 50 ms until OnColetaEventos sets the
                                                  ' flag; a cancel stops the collection on the card.
                                                  While Not _terminouColeta
                                                      InformaProgresso("Coletando registros", 0, 0)
                                                      If _cancelouComu Then oKernel.PararColetaEventos(equipamentos(indice_equip).ThreadIndex) : Return resposta
                                                      Application.DoEvents()
                                                      Threading.Thread.Sleep(50)
                                                  End While

                                                  If _cancelouComu Then Return resposta

                                                  ' Nothing when the collection failed.
                                                  Dados = _dadosAFD

                                                  ' The file is deleted once its lines are in memory.
                                                  If File.Exists(RetornaCaminhoAFD(CodigoEquipamento)) Then
                                                      File.Delete(RetornaCaminhoAFD(CodigoEquipamento))
                                                  End If

                                                  If _erroColeta Then
                                                      resposta.Erro = True
                                                      resposta.Mensagem = "Houve um erro ao coletar"
                                                  End If
                                              End If

                                              Return resposta
                                          End Function)

    End Sub
#End Region
#End Region

    ''' <summary>
    ''' Looks the device up by database ID rather than code; an unknown ID reports False.
    ''' </summary>
    Public Function RetornaStatusComunicacao(ByVal EquipamentoId As Integer) As Boolean Implements IServidorComunicacao.RetornaStatusComunicacao
        Dim conectado As Boolean = False

        For Each eq In equipamentos
            If eq.ID = EquipamentoId Then
                conectado = eq.Conectado
                Exit For
            End If
        Next

        Return conectado
    End Function

    ''' <summary>
    ''' The WCF host, closed in Finalizar.
    ''' </summary>
    Dim mSERVICE_HOST As System.ServiceModel.ServiceHost

#Region "Online Genérico"
    ''' <summary>
    ''' Registers a device driven by its own communication object. Only PrismaPrime and PrismaPLUS
    ''' types get one; other types are added to the list without starting anything.
    ''' </summary>
    Public Sub InsereEquipamentoOnline(ByVal dr As DataRow)
        Try
            Dim novo As New sEquipamento
            With novo
                .ID = CInt(dr("id"))
                .Codigo = dr("codigo").ToString
                .Tipo = TEquipamento.EquipamentoGenerico
                ' -1 marks the entry as having no kernel thread.
                .ThreadIndex = -1
                .Catraca = CBool(dr("catraca"))
                .ControleGiro = CBool(dr("controlar_giro"))
                .Conectado = False

                Select Case CInt(dr("tipo"))
                    Case Ponto4DLL.TipoEquipamento.PrismaPrime, Ponto4DLL.TipoEquipamento.PrismaPLUS
                        .ComunicacaoEquipamento = New HenryPrismaPrimme.HenryPrismaPrimmeOnline( _
                                                            dr("codigo").ToString, _
                                                            CaminhoAplicacao)

                End Select

                If Not .ComunicacaoEquipamento Is Nothing Then
                    ' Handlers are attached before IniciarOnline, so events raised during start
                    ' are received. Until the entry is added below, RecebeuEvento and
                    ' MudouEstadoConexao find no index and return, while GerouException still logs
                    ' the exception.
                    AddHandler .ComunicacaoEquipamento.RecebeuEvento, AddressOf RecebeuEvento
                    AddHandler .ComunicacaoEquipamento.MudouEstadoConexao, AddressOf MudouEstadoConexao
                    AddHandler .ComunicacaoEquipamento.GerouException, AddressOf GerouException
                    .ComunicacaoEquipamento.IniciarOnline()
                End If

                equipamentos.Add(novo)
                AvisoComunicacao(equipamentos.Count - 1)
            End With
        Catch ex As Exception
            GravaLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Parses one AFD punch line: characters 0-8 are the NSR, 10-17 the date as day, month and
    ''' year, 18-21 the time and 22-33 the PIS. Time "0815" becomes "08:15", and the punch is
    ''' buffered by PIS with direction False and function "0".
    ''' </summary>
    Public Sub RecebeuEvento(ByVal codigoEquipamento As String, ByVal linhaAfd As String)
        Try
            Dim indiceEquipamento = RetornaIndiceEquipamento(codigoEquipamento)
            If indiceEquipamento = -1 Then Return

            SalvarRecebidos(linhaAfd)

            Dim nsr = linhaAfd.Substring(0, 9)
            ' The string parts convert implicitly to the Integer year, month and day arguments.
            Dim dataRegistro As New Date(linhaAfd.Substring(14, 4), linhaAfd.Substring(12, 2), linhaAfd.Substring(10, 2))
            Dim horaRegistro = linhaAfd.Substring(18, 2) & ":" & linhaAfd.Substring(20, 2)
            Dim pis = linhaAfd.Substring(22, 12)

            InsereRegistro(dataRegistro, horaRegistro, pis, equipamentos(indiceEquipamento).ID, False, "0", nsr, True)
            log_comu.SalvarLinha(pis, dataRegistro, horaRegistro, _
                                 equipamentos(indiceEquipamento).Codigo, False, 0, False, False, True)
        Catch ex As Exception
            GravaLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the device's connection state into the list; a disconnection starts a warning run.
    ''' </summary>
    Public Sub MudouEstadoConexao(ByVal codigoEquipamento As String, ByVal conectado As Boolean)
        Try
            Dim indiceEquipamento = RetornaIndiceEquipamento(codigoEquipamento)
            If indiceEquipamento = -1 Then Return
            equipamentos(indiceEquipamento).Conectado = conectado
            log_comu.SalvarLinha(LogComunicacao.TipoRegistro.Evento, equipamentos(indiceEquipamento).Codigo.PadLeft(5) & " - " & If(conectado, "Conectado", "Desconectado"))

            If Not conectado Then AvisoComunicacao(indiceEquipamento)
        Catch ex As Exception
            GravaLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The exception is logged even when the code is unknown; only the event line needs the list
    ''' entry.
    ''' </summary>
    Public Sub GerouException(ByVal codigoEquipamento As String, ByVal excecao As Exception)
        Try
            GravaLog(excecao)
            Dim indiceEquipamento = RetornaIndiceEquipamento(codigoEquipamento)
            If indiceEquipamento = -1 Then Return
            log_comu.SalvarLinha(LogComunicacao.TipoRegistro.Evento, equipamentos(indiceEquipamento).Codigo.PadLeft(5) & " - Houve um erro na comunicação")
        Catch ex As Exception
            GravaLog(ex)
        End Try
    End Sub
#End Region

End Class
