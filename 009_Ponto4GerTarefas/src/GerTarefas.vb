' Runs as a Windows service that loads the Ponto4DLL library and its database access object, then
' starts four worker threads. One imports punches through integration, one runs the agenda_tarefas
' schedule (employee import, backup, punch export, automatic update and punch file import), one
' runs the agenda_comunicacao schedule against equipment, and one repeatedly runs the external
' integration test. Each worker polls in a loop, sleeps in one-second steps and leaves once the
' shared fechando flag is raised; FinalizarDLL raises it during a stop or a reconnect. A scheduled
' backup parks the other workers at the top of their loops through ManualResetEvents, so the
' backup runs while they are idle. When a worker hits an error it calls
' AguardaRetornoBancoDeDados, which tears everything down on its own thread, polls the database
' about every 90 seconds and restarts through IniciaServico; remote uploads and downloads report
' back later through the downloader events.
Imports Ponto4DLL
Imports Secullum.Traducao

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class GerTarefas
    Inherits System.ServiceProcess.ServiceBase

    ''' <summary>
    ''' Schedule rows fire when Now formatted with this pattern equals the stored hour text, so the
    ''' match is at minute resolution: at 08:05:40 the formatted value is "08:05", and it matches a
    ''' row whose hora is "08:05".
    ''' </summary>
    Public Const FORMATO_HORA = "HH:mm"
    Public Const FORMATO_DATA = "dd/MM/yyyy"
    Public Const FORMATO_DATAHORA_COMPLETA = "dd/MM/yyyy HH:mm:ss"

    ''' <summary>
    ''' Main library object, rebuilt by every IniciaServico. FinalizarDLL sets it to Nothing as its
    ''' last step, and PararServico polls for exactly that to learn the shutdown finished.
    ''' </summary>
    Private objP4_PRINCIPAL As clsP4_PRINCIPAL
    Private thrINTEGRACAO As System.Threading.Thread
    Private thrGER_TAREFA As System.Threading.Thread
    Private thrAGENDA_COMU As System.Threading.Thread
    Private thrINTEGRACAO_EXTERNA As System.Threading.Thread
    ''' <summary>
    ''' Shared stop flag that every worker reads between steps. FinalizarDLL sets it to True;
    ''' IniciaServico sets it back to False so the workers started after a reconnect run normally.
    ''' </summary>
    Private fechando As Boolean
    ''' <summary>
    ''' Database access object used by all workers. It is recreated in IniciaServico and released in
    ''' PararServico, so no worker may still be using it once a stop or reconnect has passed
    ''' FinalizarDLL.
    ''' </summary>
    Private objDADOS As Dados
    Private objIMP_FUN As New clsIMP_FUNCIONARIOS
    ''' <summary>
    ''' Export object reused by every scheduled punch export (tipo_tarefa 3) on the scheduler
    ''' thread.
    ''' </summary>
    Private objEXP_BATIDAS As New ExportarBatidas
    Private thrAGUARDA_BANCO As System.Threading.Thread
    ''' <summary>
    ''' Raised only by OnStop. The reconnect thread checks it once a second so it can give up
    ''' instead of restarting the service; fechando cannot serve here because a reconnect raises
    ''' fechando itself.
    ''' </summary>
    Private servico_parando As Boolean
    ''' <summary>
    ''' Guard so that only one reconnect thread exists at a time. It is tested and set under
    ''' SyncLock Me in AguardaRetornoBancoDeDados and cleared once the database answers again.
    ''' </summary>
    Private aguardando_banco_de_dados As Boolean
    ''' <summary>
    ''' Upload and download run in the background after GerenciadorTarefas starts them; their
    ''' results arrive later through TerminouTodoDownload and TerminouTodoUpload, handled at the end
    ''' of this class.
    ''' </summary>
    Private WithEvents downloader As New Download
    Private servicos_online As New ServicosOnline
    ''' <summary>
    ''' Context for the remote log of a transfer. The id, start time, version and path are filled
    ''' when the update or remote backup check succeeds and are read later by the event handlers, so
    ''' a second transfer started before the first finishes replaces them.
    ''' </summary>
    Private servico_id_download As Integer
    Private inicio_download As Date
    Private versao_download, caminho_download As String
    Private servico_id_upload As Integer
    Private inicio_upload As Date
    ''' <summary>
    ''' Translator loaded in IniciaServico from the application folder; every user-visible message
    ''' and most log lines pass through TraduzPalavra.
    ''' </summary>
    Private tradutor As Traducao
    ''' <summary>
    ''' One event per paused worker, indexed by the NUMEROTHREAD constants. A backup resets them,
    ''' and each worker sets its own event when it reaches the top of its loop, telling the backup
    ''' that the worker is parked.
    ''' </summary>
    Private aguardaThreadsTerminaremUmPasso() As Threading.ManualResetEvent
    ''' <summary>
    ''' Signaled whenever no backup is running. During a backup it is reset, so a worker that has
    ''' acknowledged the pause blocks on WaitOne until the backup sets it again.
    ''' </summary>
    Private fazendoBackup As New Threading.ManualResetEvent(True)

    ''' <summary>
    ''' Indexes into aguardaThreadsTerminaremUmPasso. The scheduler thread has no slot because it is
    ''' the thread that performs the backup and waits on the others.
    ''' </summary>
    Private Const NUMEROTHREAD_INTEGRACAOBATIDAS As Integer = 0
    Private Const NUMEROTHREAD_AGENDACOMUNICACAO As Integer = 1
    Private Const NUMEROTHREAD_TESTAINTEGRACAOEXTERNA As Integer = 2

#Region " Designer "

    Private components As System.ComponentModel.IContainer

    Public Sub New()
        MyBase.New()

        ' This call is required by the Component Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ' The main entry point for the process
    <MTAThread()> _
    <System.Diagnostics.DebuggerNonUserCode()> _
    Shared Sub Main()
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase

        ' More than one user Service may run within the same process. To add
        ' another service to this process, change the following line to
        ' create a second service object. For example,
        '
        '   ServicesToRun = New System.ServiceProcess.ServiceBase () {New Service1, New MySecondUserService}
        '
        ServicesToRun = New System.ServiceProcess.ServiceBase() {New GerTarefas}

        ' Run hands the service instance to the Windows service control manager and blocks until
        ' the service has stopped.
        System.ServiceProcess.ServiceBase.Run(ServicesToRun)
    End Sub

    ' Required by the Windows Component Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        ' 
        Me.ServiceName = "Service1"

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing And Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

    ''' <summary>
    ''' Any exception during startup, including TestaConexaoInicial giving up after its tenth failed
    ''' attempt, is logged to Log-Erros.txt and stops the service.
    ''' </summary>
    Protected Overrides Sub OnStart(ByVal args() As String)

        Try

            ' In .NET and Windows date patterns a lowercase m means minutes and an uppercase M
            ' means month. Each m in the short date setting is therefore turned into M, so
            ' "dd/mm/yyyy" becomes "dd/MM/yyyy"; the value is only written back when a change is
            ' needed.
            Dim s As String = My.Computer.Registry.GetValue("HKEY_USERS\.DEFAULT\Control Panel\International", "sShortDate", Nothing).ToString
            If s.IndexOf("m"c) <> -1 Then
                s = s.Replace("m"c, "M"c)
                My.Computer.Registry.SetValue("HKEY_USERS\.DEFAULT\Control Panel\International", "sShortDate", s)
            End If

            Call IniciaServico()

        Catch ex As Exception
            GravaErro(ex)
            Me.Stop()
        End Try

    End Sub

    ''' <summary>
    ''' Builds every object from scratch because it runs both at start and from the reconnect thread
    ''' after PararServico has released them. The order matters: data access and the connection test
    ''' come first, then the translator and the pause events, and only then the threads, since the
    ''' workers read the events as soon as they run.
    ''' </summary>
    Private Sub IniciaServico()

        ' Cleared before any thread starts; after a reconnect it is still True from FinalizarDLL,
        ' and new workers would otherwise leave at once.
        fechando = False

        objP4_PRINCIPAL = New clsP4_PRINCIPAL
        objIMP_FUN = New clsIMP_FUNCIONARIOS
        objP4_PRINCIPAL.CaminhoAplicacao = My.Application.Info.DirectoryPath & "\"

        objDADOS = New Dados(objP4_PRINCIPAL.CaminhoAplicacao)
        ' The returned table is not used; the query makes a database that cannot be reached throw
        ' here, before any thread has started.
        objDADOS.RetornaTabela("select * from configs")

        ' Throws after the tenth failed attempt, which ends this startup in the caller's catch.
        ' Its Boolean result is not used.
        TestaConexaoInicial()

        tradutor = New Traducao
        tradutor.CaminhoApp = My.Application.Info.DirectoryPath & "\"
        tradutor.LerArquivoIdioma()

        ' ReDim with upper bound 2 gives three slots, 0 to 2, one per NUMEROTHREAD constant. All
        ' of them start signaled, so a worker passes its pause check freely until a backup resets
        ' its slot.
        ReDim aguardaThreadsTerminaremUmPasso(2)
        aguardaThreadsTerminaremUmPasso(NUMEROTHREAD_INTEGRACAOBATIDAS) = New Threading.ManualResetEvent(True)
        aguardaThreadsTerminaremUmPasso(NUMEROTHREAD_AGENDACOMUNICACAO) = New Threading.ManualResetEvent(True)
        aguardaThreadsTerminaremUmPasso(NUMEROTHREAD_TESTAINTEGRACAOEXTERNA) = New Threading.ManualResetEvent(True)

        thrINTEGRACAO = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf IntegracaoBatidas))
        thrINTEGRACAO.Start()

        thrGER_TAREFA = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf GerenciadorTarefas))
        thrGER_TAREFA.Start()

        thrAGENDA_COMU = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf AgendaComunicacao))
        thrAGENDA_COMU.Start()

        thrINTEGRACAO_EXTERNA = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf TestaIntegracaoExterna))
        thrINTEGRACAO_EXTERNA.Start()

    End Sub

    ''' <summary>
    ''' Stops the workers, then waits for any reconnect thread, which notices servico_parando within
    ''' about a second.
    ''' </summary>
    Protected Overrides Sub OnStop()

        ' Raised before stopping so a reconnect thread that is sleeping between attempts leaves
        ' instead of calling IniciaServico again.
        servico_parando = True

        Call PararServico()

        Try
            ' A failed restart stops the service from the reconnect thread itself, which cannot
            ' wait for its own end.
            If Not thrAGUARDA_BANCO Is Nothing AndAlso thrAGUARDA_BANCO IsNot System.Threading.Thread.CurrentThread Then
                thrAGUARDA_BANCO.Join()

                System.GC.Collect()
                System.Threading.Thread.Sleep(500)
                thrAGUARDA_BANCO = Nothing
                System.GC.Collect()
                System.Threading.Thread.Sleep(500)
            End If
        Catch ex As Exception
            Call GravaErro(ex)
        End Try


    End Sub

    ''' <summary>
    ''' Shuts the workers and the library down with a time limit. FinalizarDLL joins the worker
    ''' threads, which can take as long as a worker's current step, so it runs on its own thread and
    ''' this method stops waiting after about 15 seconds.
    ''' </summary>
    Private Sub PararServico()

        Try

            Dim cont As Integer
            Dim t As Threading.Thread = New System.Threading.Thread(AddressOf FinalizarDLL)
            t.Start()

            ' Polls once a second for objP4_PRINCIPAL to become Nothing, which FinalizarDLL does
            ' last. For example, if a worker is deep inside a long import, the 15th poll aborts
            ' FinalizarDLL and the references below are cleared anyway.
            Do While Not IsNothing(objP4_PRINCIPAL)
                System.Threading.Thread.Sleep(1000)
                cont += 1
                If cont >= 15 Then
                    t.Abort()
                    t = Nothing
                    Exit Do
                End If
            Loop

            System.GC.Collect()
            System.Threading.Thread.Sleep(1000)
            ' Only the fields are cleared, not the threads they pointed to; IniciaServico then
            ' creates new objects and threads on the next start.
            objDADOS = Nothing
            objIMP_FUN = Nothing
            thrINTEGRACAO = Nothing
            thrGER_TAREFA = Nothing
            thrAGENDA_COMU = Nothing
            thrINTEGRACAO_EXTERNA = Nothing
            System.GC.Collect()
            System.Threading.Thread.Sleep(500)

        Catch ex As Exception
            GravaErro(ex)
        End Try

    End Sub

    ''' <summary>
    ''' The order of steps is required. fechando is raised first so workers leave at their next
    ''' check, the employee import is cancelled so the scheduler is not held inside Importar, the
    ''' threads are joined, and the library is finalized only once no worker can still call into it.
    ''' </summary>
    Private Sub FinalizarDLL()
        Try

            fechando = True

            ' GerenciadorTarefas calls objIMP_FUN.Importar for tipo_tarefa 0; cancelling it lets
            ' that thread reach its fechando check sooner.
            If Not objIMP_FUN Is Nothing Then
                objIMP_FUN.CancelarImportacao()
            End If
            System.Threading.Thread.Sleep(1200)

            If Not thrINTEGRACAO Is Nothing Then
                thrINTEGRACAO.Join()
            End If

            If Not thrGER_TAREFA Is Nothing Then
                thrGER_TAREFA.Join()
            End If

            If Not thrAGENDA_COMU Is Nothing Then
                thrAGENDA_COMU.Join()
            End If

            If Not thrINTEGRACAO_EXTERNA Is Nothing Then
                thrINTEGRACAO_EXTERNA.Join()
            End If

            ' Setting the object to Nothing is the completion signal that PararServico waits for.
            If Not IsNothing(objP4_PRINCIPAL) Then
                objP4_PRINCIPAL.Finalizar()
                objP4_PRINCIPAL = Nothing
            End If

        Catch ex As Exception
            GravaErro(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Appends an error block to Log-Erros.txt in the application folder. The lock on the
    ''' GerTarefas type object is shared with GravaLog and GravaLogTarefas, so writers on different
    ''' threads never interleave lines or collide when opening the files.
    ''' </summary>
    Private Sub GravaErro(ByVal ex As Exception)

        SyncLock GetType(GerTarefas)

            Dim str As System.Text.StringBuilder = New System.Text.StringBuilder

            ' Each block is a line of 30 dashes, the time, the message, the inner exception or a
            ' blank line, the source and the stack trace.
            str.Append("-"c, 30)
            str.AppendLine()
            str.AppendLine(Now.ToString)

            str.AppendLine(ex.Message)
            ' The blank line keeps the same number of lines per block when there is no inner
            ' exception.
            If IsNothing(ex.InnerException) Then
                str.AppendLine("")
            Else
                str.AppendLine(ex.InnerException.ToString)
            End If
            str.AppendLine(ex.Source)
            str.AppendLine(ex.StackTrace)

            Dim writer As System.IO.StreamWriter = New System.IO.StreamWriter(My.Application.Info.DirectoryPath & "\Log-Erros.txt", True, System.Text.Encoding.Default)
            writer.WriteLine(str)
            writer.Close()

            writer.Dispose()

        End SyncLock
    End Sub

    ''' <summary>
    ''' Appends plain text with no timestamp to Log-diversos.txt, under the same lock as the other
    ''' log writers.
    ''' </summary>
    Private Sub GravaLog(ByVal texto As String)

        SyncLock GetType(GerTarefas)

            Dim writer As System.IO.StreamWriter = New System.IO.StreamWriter(My.Application.Info.DirectoryPath & "\Log-diversos.txt", True, System.Text.Encoding.Default)
            writer.WriteLine(texto)
            writer.Close()

            writer.Dispose()

        End SyncLock
    End Sub

    ''' <summary>
    ''' Makes up to 10 attempts about 5 seconds apart. A False from Inicializar waits and retries,
    ''' but returns True early once fechando is set. An exception is retried the same way, except on
    ''' the tenth attempt, where it is rethrown to IniciaServico's caller. If all ten attempts
    ''' return False, the loop ends after about 50 seconds and the function returns the default
    ''' False.
    ''' </summary>
    Private Function TestaConexaoInicial() As Boolean

        Dim maxTentativas As Integer = 10
        For i As Integer = 1 To maxTentativas
            Try
                If objP4_PRINCIPAL.Inicializar(False) Then
                    Return True
                Else
                    Threading.Thread.Sleep(5000)
                    If Me.fechando Then
                        Return True
                    End If
                End If
            Catch ex As System.Exception
                If i = maxTentativas Then
                    Throw
                Else
                    Threading.Thread.Sleep(5000)
                End If
            End Try
        Next

    End Function

    ''' <summary>
    ''' Runs only when the configs row LegislacaoSistema has the value 1 or 2; otherwise the thread
    ''' ends at once, and the backup later skips its event because the thread is no longer alive.
    ''' </summary>
    Private Sub IntegracaoBatidas()
        Dim i As Integer, ret As String

        If Not objDADOS.TemRegistros("select * from configs where nome = 'LegislacaoSistema' and (valor = '1' or valor = '2')") Then
            Exit Sub
        End If

        Try
            Do
                ' WaitOne(0) tests the event without blocking. False means a backup reset it: the
                ' worker sets it to report that it is parked, then blocks on fazendoBackup until
                ' the backup finishes.
                If aguardaThreadsTerminaremUmPasso(NUMEROTHREAD_INTEGRACAOBATIDAS).WaitOne(0) = False Then
                    aguardaThreadsTerminaremUmPasso(NUMEROTHREAD_INTEGRACAOBATIDAS).Set()
                    fazendoBackup.WaitOne()
                End If

                ' Checked after the pause so a stop requested during a backup is seen before the
                ' next import.
                If Me.fechando Then Exit Do

                ret = ""
                ret = objP4_PRINCIPAL.ImportaBatidasIntegracao()

                ' A non-empty string returned by ImportaBatidasIntegracao is treated as error
                ' text. The reconnect it starts raises fechando, so the pause below ends this
                ' thread within about a second.
                If Not ret Is Nothing AndAlso ret.Length <> 0 Then
                    Dim ex As New Exception(ret)
                    Call GravaErro(ex)
                    Call AguardaRetornoBancoDeDados()
                End If

                ' A 10-second pause in one-second steps, so a stop is noticed within about a
                ' second.
                For i = 1 To 10
                    System.Threading.Thread.Sleep(1000)
                    If Me.fechando Then Exit Sub
                Next
            Loop

        Catch ex As Exception
            GravaErro(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same pause and stop pattern as IntegracaoBatidas, but an exception inside a step
    ''' is logged and triggers a reconnect without leaving the loop. The loop ends only through
    ''' fechando, checked before each one-second sleep.
    ''' </summary>
    Private Sub TestaIntegracaoExterna()

        ' One integration object serves all passes of this thread; it is rebuilt only when a
        ' restart starts a new thread.
        Dim objINTEGRACAO_EXTERNA As New clsINTEGRACAO_EXTERNA

        Do While True

            If aguardaThreadsTerminaremUmPasso(NUMEROTHREAD_TESTAINTEGRACAOEXTERNA).WaitOne(0) = False Then
                aguardaThreadsTerminaremUmPasso(NUMEROTHREAD_TESTAINTEGRACAOEXTERNA).Set()
                fazendoBackup.WaitOne()
            End If

            If Me.fechando Then
                Exit Do
            End If

            Try
                objINTEGRACAO_EXTERNA.TestaIntegracaoExterna()
            Catch ex As Exception
                Call GravaErro(ex)
                Call AguardaRetornoBancoDeDados()
            End Try

            For i As Integer = 1 To 10
                If Me.fechando Then Exit Sub
                System.Threading.Thread.Sleep(1000)
            Next i

        Loop

    End Sub

    ''' <summary>
    ''' Selects which result table GravarResultadoTarefa writes to.
    ''' </summary>
    Public Enum TipoTarefa
        Comunicacao
        TarefaAgenda
    End Enum

    ''' <summary>
    ''' Result of one schedule row. It starts as "OK" with Alterou False, and the first failure
    ''' message recorded sets Alterou, so later messages for the same row do not replace it: the
    ''' first error is the one reported.
    ''' </summary>
    Public Structure stuAVISOTAREFA
        Public ID As Integer
        Public Tipo As TipoTarefa
        Public ResultadoExecucao As String
        Public Alterou As Boolean
    End Structure

    ''' <summary>
    ''' Every 30 seconds it reads the agenda_tarefas rows whose data is today or earlier, decides
    ''' for each row whether it is due this minute, stamps its last run, runs it according to
    ''' tipo_tarefa and writes its result. This thread also performs backups, which is why it has no
    ''' pause slot of its own.
    ''' </summary>
    Private Sub GerenciadorTarefas()

        Dim tbl As DataTable, i As Integer, idx_tarefa As Integer
        Dim bool_inicio As Boolean, msg As String
        Dim aviso_tarefa As stuAVISOTAREFA

        msg = ""

        Do

            Try

                If Me.fechando Then Exit Do

                ' Rows whose start date is still in the future are not read until that day comes.
                ' The table is read again on every pass, so stamps written in an earlier pass are
                ' seen.
                tbl = objDADOS.RetornaTabela("select * from agenda_tarefas where data <= " & _
                                                  objDADOS.DataSQL(Now.Date))

                For i = 0 To tbl.Rows.Count - 1

                    aviso_tarefa = New stuAVISOTAREFA
                    aviso_tarefa.ID = tbl.Rows(i).Item("id").ToString
                    aviso_tarefa.ResultadoExecucao = "OK"
                    aviso_tarefa.Alterou = False
                    aviso_tarefa.Tipo = TipoTarefa.TarefaAgenda

                    bool_inicio = False

                    ' tipo_momento 0 fires daily, 1 weekly on the weekday of data, and 2 monthly
                    ' on the day of month of data. For example, a monthly row whose data falls on
                    ' day 31 fires only in months that have a 31st, because Now.Day must equal 31;
                    ' other values never fire.
                    idx_tarefa = CInt(tbl.Rows(i).Item("tipo_momento"))
                    If idx_tarefa = 0 Then
                        'diariamente
                        bool_inicio = (Now.ToString(FORMATO_HORA) = CStr(tbl.Rows(i).Item("hora")))
                    ElseIf idx_tarefa = 1 Then
                        'semanalmente
                        If Now.DayOfWeek = CDate(tbl.Rows(i).Item("data")).DayOfWeek Then
                            bool_inicio = (Now.ToString(FORMATO_HORA) = CStr(tbl.Rows(i).Item("hora")))
                        End If
                    ElseIf idx_tarefa = 2 Then
                        'mensalmente
                        If Now.Day = CDate(tbl.Rows(i).Item("data")).Day Then
                            bool_inicio = (Now.ToString(FORMATO_HORA) = CStr(tbl.Rows(i).Item("hora")))
                        End If
                    End If

                    'verifica se não foi iniciado hoje
                    If Not IsDBNull(tbl.Rows(i).Item("ultima_execucao")) Then
                        ' A last run dated today cancels the start; NULL means the row never ran,
                        ' so nothing blocks it.
                        bool_inicio = (bool_inicio And (CDate(tbl.Rows(i).Item("ultima_execucao")).Date <> Now.Date))
                    End If

                    If bool_inicio Then

                        'atualiza a data da ultima execução para não executar mais hoje
                        objDADOS.AtualizarUltimaExecucaoAgendaTarefa(CInt(tbl.Rows(i).Item("id")))

                        msg = ""
                        idx_tarefa = CInt(tbl.Rows(i).Item("tipo_tarefa"))

                        ' tipo_tarefa 0 runs objIMP_FUN.Importar, 2 a backup, 3 a punch export, 4
                        ' an automatic update and 5 a punch file import. Any other value runs
                        ' nothing, and the result stays "OK".
                        Select Case idx_tarefa

                            Case 0
                                'executa a importação
                                msg = objIMP_FUN.Importar("")
                            Case 2
                                ' For a backup, the obs column holds the backup file path; DBNull
                                ' becomes an empty string.
                                Dim NomeArquivo As String = IIf(tbl.Rows(i).Item("obs") IsNot DBNull.Value, tbl.Rows(i).Item("obs").ToString, "").ToString

                                GravaLogTarefas(tradutor.TraduzPalavra("Inicia backup", False, False))

                                ' An existing file at that path is deleted before the backup
                                ' writes a new one.
                                If Dir(NomeArquivo) <> "" Then
                                    Kill(NomeArquivo)
                                End If

                                ' fazendoBackup is reset before the worker events so that any
                                ' worker which acknowledges the pause is certain to block until
                                ' the backup ends.
                                fazendoBackup.Reset()

                                ' The integration slot is reset only while that thread is alive; a
                                ' thread that has already ended would never set the event, and the
                                ' wait below would never return.
                                For j As Integer = 0 To aguardaThreadsTerminaremUmPasso.Length - 1
                                    If j = NUMEROTHREAD_INTEGRACAOBATIDAS Then
                                        If thrINTEGRACAO.IsAlive Then
                                            aguardaThreadsTerminaremUmPasso(j).Reset()
                                        End If
                                    Else
                                        aguardaThreadsTerminaremUmPasso(j).Reset()
                                    End If
                                Next

                                ' Blocks until each worker has come back to the top of its loop
                                ' and set its event. A worker in the middle of its 10- or
                                ' 30-second pause is reached only after that pause, so this wait
                                ' can last one full worker cycle.
                                For Each managed_thread_finished As System.Threading.ManualResetEvent In aguardaThreadsTerminaremUmPasso
                                    managed_thread_finished.WaitOne()
                                Next

                                ' Set in every case, also when the backup throws.
                                Try
                                    msg = objP4_PRINCIPAL.DLLExecutaBackup(NomeArquivo, Date.MinValue, Date.MinValue)
                                Finally
                                    fazendoBackup.Set()
                                End Try

                                ' A remote copy is made only when the local backup returned no
                                ' message, the HabilitaBacRemoto config is "True" and the row's
                                ' backup_remoto column is true.
                                If String.IsNullOrEmpty(msg) AndAlso objDADOS.LerConfig("HabilitaBacRemoto") = "True" AndAlso CBool(tbl.Rows(i).Item("backup_remoto")) Then

                                    GravaLogTarefas(tradutor.TraduzPalavra("Inicia backup remoto", False, False))

                                    Dim CNPJEmpresa As String = String.Empty
                                    Dim Tamanho As Integer = 0
                                    Dim NomeArq As String = String.Empty
                                    Dim Usuario As String = String.Empty
                                    Dim Senha As String = String.Empty

                                    ' Uses the CNPJ of the company with the lowest id other than
                                    ' 1; it stays empty when there is no such company.
                                    Dim tblEmpresa = objDADOS.RetornaTabela("select cnpj from empresas where id = (select min(id) from empresas where id <> 1)")
                                    Try
                                        If tblEmpresa.Rows.Count > 0 Then
                                            CNPJEmpresa = tblEmpresa.Rows(0)("cnpj").ToString
                                        End If
                                    Finally
                                        If Not tblEmpresa Is Nothing Then tblEmpresa.Dispose()
                                    End Try

                                    ' Tamanho, NomeArq, Usuario and Senha start empty and are read
                                    ' by the upload below, so on Sucesso they carry the values
                                    ' returned by the check.
                                    Dim ret As ResultadoVerificacaoBackupRemoto = servicos_online.VerificaBackupRemoto(CNPJEmpresa, servico_id_upload, Tamanho, NomeArq, Usuario, Senha)

                                    Select Case ret
                                        Case ResultadoVerificacaoBackupRemoto.ErroDeAutenticacao
                                            msg = tradutor.TraduzPalavra("Houve uma falha na autenticação com o servidor", False, False) & "."
                                        Case ResultadoVerificacaoBackupRemoto.ContratoNaoLocalizado
                                            msg = tradutor.TraduzPalavra("O sistema não conseguiu localizar o contrato do serviço para a empresa. Entre em contato com seu revendedor para maiores informações", False, False) & "."
                                        Case ResultadoVerificacaoBackupRemoto.FalhaConectarServidor
                                            msg = tradutor.TraduzPalavra("Não foi possível consultar o estado do serviço. Verifique sua conexão com a internet", False, False) & "."
                                        Case ResultadoVerificacaoBackupRemoto.FalhaConfiguracaoFTP
                                            msg = tradutor.TraduzPalavra("Não foi possível localizar as configurações do servidor FTP", False, False) & "."
                                        Case ResultadoVerificacaoBackupRemoto.ValidadeExpirada
                                            msg = tradutor.TraduzPalavra("A validade do contrato do serviço para a empresa foi excedida. Entre em contato com seu revendedor para maiores informações", False, False) & "."

                                        Case ResultadoVerificacaoBackupRemoto.Sucesso

                                            ' Kept for downloader_TerminouTodoUpload, which logs
                                            ' the time span of the transfer remotely.
                                            inicio_upload = Now
                                            Dim tipo_acao_arq_exist As Download.TipoAcaoArquivoExiste
                                            Dim tipo_acao_lim_exced As Download.TipoAcaoLmiteEsgotado

                                            ' The local file name is appended to the remote name.
                                            ' For "C:\bk\ponto.bak" the last backslash is at index
                                            ' 5, so "ponto.bak" is appended; with no backslash
                                            ' (-1), or one at index 0, nothing is appended.
                                            Dim indice_nome_arq As Integer = NomeArquivo.LastIndexOf("\"c)
                                            If indice_nome_arq > 0 Then
                                                NomeArq &= NomeArquivo.Substring(indice_nome_arq + 1)
                                            End If

                                            ' Config "1" reports an error when the remote space
                                            ' runs out; any other value deletes old files.
                                            ' Likewise "1" for BacRemotoArquivoExiste renames on a
                                            ' name clash, and any other value overwrites.
                                            If objDADOS.LerConfig("BacRemotoSemEspaco") = "1" Then
                                                tipo_acao_lim_exced = Download.TipoAcaoLmiteEsgotado.AvisarErro
                                            Else
                                                tipo_acao_lim_exced = Download.TipoAcaoLmiteEsgotado.ApagarArquivosAntigos
                                            End If

                                            If objDADOS.LerConfig("BacRemotoArquivoExiste") = "1" Then
                                                tipo_acao_arq_exist = Download.TipoAcaoArquivoExiste.Renomear
                                            Else
                                                tipo_acao_arq_exist = Download.TipoAcaoArquivoExiste.Sobrescrever
                                            End If

                                            downloader.InformaCredenciais = New System.Net.NetworkCredential(Usuario, Senha)
                                            ' The upload continues in the background. Its outcome,
                                            ' the remote log and any BackupErro flag come later in
                                            ' downloader_TerminouTodoUpload.
                                            downloader.IniciaUpload(NomeArq, NomeArquivo, Tamanho, tipo_acao_lim_exced, tipo_acao_arq_exist)

                                    End Select

                                    ' A failed remote check is logged, becomes the row result if
                                    ' it is the first failure and sets BackupErro. msg is then
                                    ' cleared so the checks below do not report it a second time.
                                    If Not String.IsNullOrEmpty(msg) Then
                                        GravaLogTarefas("Retorno:" & msg)
                                        If Not aviso_tarefa.Alterou Then
                                            aviso_tarefa.Alterou = True
                                            aviso_tarefa.ResultadoExecucao = msg
                                        End If
                                        msg = ""
                                        objDADOS.SalvarConfig("BackupErro", "True")
                                    End If

                                    GravaLogTarefas(tradutor.TraduzPalavra("Fim backup remoto.", False, False))
                                End If

                                ' Reached with a message only when the local backup itself failed.
                                ' msg is left set, so the common check after the Select also
                                ' writes it to Log-Erros.txt.
                                If Not String.IsNullOrEmpty(msg) Then
                                    objDADOS.SalvarConfig("BackupErro", "True")
                                    If Not aviso_tarefa.Alterou Then
                                        aviso_tarefa.Alterou = True
                                        aviso_tarefa.ResultadoExecucao = msg
                                    End If
                                End If

                                GravaLogTarefas("Fim backup")

                            Case 3
                                'Exportar Batidas
                                GravaLogTarefas(tradutor.TraduzPalavra("Inicia exportação de batidas", False, False))

                                ' The configs column holds pipe-separated settings: positions 0 to
                                ' 3 are passed as shorts (in the order 1, 0, 2, 3), 4 chooses how
                                ' the start date is set, 5 is a number of days back, and 6 set to
                                ' "1" turns on exp_jornada_atraso.
                                Dim parametros() As String = tbl.Rows(i).Item("configs").ToString.Split("|"c)
                                Dim nome_arquivo As String = IIf(tbl.Rows(i).Item("obs") IsNot DBNull.Value, tbl.Rows(i).Item("obs").ToString, "").ToString, grv As Integer
                                Dim dini_exp, dfin_exp As DateTime
                                dfin_exp = Date.Now.Date
                                Dim hora_minuto_inicial As Int16 = -1

                                'Pega a última data da tarefa como sendo a data inicial
                                If parametros(4) = "0" Then

                                    ' tbl was read before the stamp at the top of this row, so
                                    ' this is the previous run. For a previous run at 14:35, the
                                    ' export starts on that day with hora_minuto_inicial = 35 + 14
                                    ' * 60 = 875. A row that never ran starts from a fixed early
                                    ' date with -1.
                                    If Not tbl.Rows(i).Item("ultima_execucao") Is DBNull.Value Then

                                        Dim ultima_execucao As DateTime = tbl.Rows(i).Item("ultima_execucao")
                                        dini_exp = ultima_execucao.Date

                                        'se já foi exportado no dia pegar a hora para filtrar as batidas
                                        hora_minuto_inicial = (ultima_execucao.Minute + (ultima_execucao.Hour * 60))

                                    Else
                                        dini_exp = New Date(1980, 1, 1)
                                    End If

                                Else
                                    ' For example, parametros(5) = "7" exports from seven days
                                    ' before today up to today.
                                    dini_exp = dfin_exp.AddDays(CInt(parametros(5)) * -1)
                                End If

                                Dim exp_jornada_atraso As Boolean
                                If parametros(6) = "1" Then
                                    exp_jornada_atraso = True
                                Else
                                    exp_jornada_atraso = False
                                End If

                                ' The result is shifted by 1, so GerarBatidas returning 1, 2 or 3
                                ' selects cases 0, 1 or 2 below; any other return leaves msg empty
                                ' and counts as success.
                                grv = objEXP_BATIDAS.GerarBatidas(nome_arquivo, dini_exp, dfin_exp, _
                                                                   CShort(parametros(1)), CShort(parametros(0)), _
                                                                   CShort(parametros(2)), CShort(parametros(3)), exp_jornada_atraso, hora_minuto_inicial, _
                                                                   TipoOrdenacaoBatidas.Funcionario, False, False, "") - 1

                                Select Case grv
                                    Case 0
                                        msg = tradutor.TraduzPalavra("Processo cancelado", False, False)
                                    Case 2
                                        msg = tradutor.TraduzPalavra("Não foi possível gerar batidas no caminho especificado", False, False) & ": " & nome_arquivo
                                    Case 1
                                        msg = tradutor.TraduzPalavra("Não foi possível gerar batidas pois o layout do arquivo não está configurado", False, False)
                                End Select

                                If Not String.IsNullOrEmpty(msg) Then
                                    If Not aviso_tarefa.Alterou Then
                                        aviso_tarefa.Alterou = True
                                        aviso_tarefa.ResultadoExecucao = msg
                                    End If
                                End If

                                GravaLogTarefas(tradutor.TraduzPalavra("Fim exportação de batidas", False, False))

                            ' Does nothing unless HabilitaAtAuto is "True"; in that case the row
                            ' result stays "OK" and nothing is logged.
                            Case 4
                                'Atualização automática
                                If objDADOS.LerConfig("HabilitaAtAuto") = "True" Then

                                    GravaLogTarefas(tradutor.TraduzPalavra("Inicia atualização automática", False, False))

                                    Dim CNPJEmpresa As String = String.Empty
                                    Dim URL_exec As String = String.Empty

                                    ' The version of pontos.exe in the application folder is sent
                                    ' to the online service as its major, minor and build parts.
                                    Dim versao_app As FileVersionInfo = FileVersionInfo.GetVersionInfo(My.Application.Info.DirectoryPath & "\pontos.exe")

                                    Dim tblEmpresa = objDADOS.RetornaTabela("select cnpj from empresas where id in (select min(id) from empresas where id <> 1)")

                                    Try
                                        If tblEmpresa.Rows.Count > 0 Then
                                            CNPJEmpresa = tblEmpresa.Rows(0)("cnpj").ToString
                                        End If
                                    Finally
                                        If Not tblEmpresa Is Nothing Then tblEmpresa.Dispose()
                                    End Try

                                    servicos_online.InformaVersao(versao_app.ProductMajorPart.ToString, versao_app.ProductMinorPart.ToString, versao_app.ProductBuildPart.ToString)
                                    ' On success, versao_download and URL_exec carry the version
                                    ' and address to fetch. versao_download is a field because the
                                    ' download handler saves it to the configs later.
                                    Dim ret As ResultadoVerificacaoAtualizacaoAutomatica = servicos_online.VerificaAtualizacaoAutomatica(CNPJEmpresa, servico_id_download, versao_download, URL_exec)

                                    Select Case ret
                                        Case ResultadoVerificacaoAtualizacaoAutomatica.ErroDeAutenticacao
                                            msg = tradutor.TraduzPalavra("Houve uma falha na autenticação com o servidor", False, False) & "."
                                        Case ResultadoVerificacaoAtualizacaoAutomatica.FalhaConectarServidor
                                            msg = tradutor.TraduzPalavra("Não foi possível consultar o estado do serviço. Verifique sua conexão com a internet", False, False) & "."
                                        Case ResultadoVerificacaoAtualizacaoAutomatica.ContratoNaoLocalizado
                                            msg = tradutor.TraduzPalavra("O sistema não conseguiu localizar o contrato do serviço para a empresa. Entre em contato com seu revendedor para maiores informações", False, False) & "."
                                        Case ResultadoVerificacaoAtualizacaoAutomatica.ValidadeExpirada
                                            msg = tradutor.TraduzPalavra("A validade do contrato do serviço para a empresa foi excedida. Entre em contato com seu revendedor para maiores informações", False, False) & "."
                                        Case ResultadoVerificacaoAtualizacaoAutomatica.VersaoNaoEncontrada
                                            msg = tradutor.TraduzPalavra("Você já possui a última versão do sistema", False, False) & "."
                                        Case ResultadoVerificacaoAtualizacaoAutomatica.Sucesso
                                            inicio_download = Now
                                            caminho_download = My.Application.Info.DirectoryPath & "\Atualizacoes\"

                                            If Not IO.Directory.Exists(caminho_download) Then
                                                IO.Directory.CreateDirectory(caminho_download)
                                            End If
                                            ' The installer is saved as
                                            ' Atualizacoes\at-ponto4_<versao>.exe under the
                                            ' application folder; the folder is created first if
                                            ' it is missing.
                                            caminho_download &= "at-ponto4_" & versao_download & ".exe"

                                            GravaLogTarefas(tradutor.TraduzPalavra("Atualização automática", False, False) + " - " + tradutor.TraduzPalavra("Inicia download em segundo plano", False, False))

                                            downloader.IniciaDownload(URL_exec, caminho_download)
                                    End Select

                                    If Not String.IsNullOrEmpty(msg) Then
                                        ' VersaoNaoEncontrada means the system is already up to
                                        ' date: it is logged but not recorded as a failure of the
                                        ' row.
                                        If Not ret = ResultadoVerificacaoAtualizacaoAutomatica.VersaoNaoEncontrada Then
                                            If Not aviso_tarefa.Alterou Then
                                                aviso_tarefa.Alterou = True
                                                aviso_tarefa.ResultadoExecucao = msg
                                            End If
                                        End If
                                        GravaLogTarefas("Retorno: " & msg)
                                        msg = ""
                                    End If

                                    GravaLogTarefas("Fim atualização automática")
                                End If

                            Case 5
                                GravaLogTarefas("Inicia recebimento de arquivo de batidas")

                                Dim importa As New ImportarArquivoTexto
                                Dim NomeArquivo As String = IIf(tbl.Rows(i).Item("obs") IsNot DBNull.Value, tbl.Rows(i).Item("obs").ToString, "").ToString
                                ' ImpArquivoLayout holds the pipe-separated file layout. Fields 0,
                                ' 2 and 4 must be nonzero (Val of an empty field gives 0),
                                ' otherwise the layout is reported as invalid.
                                Dim layout_imp_batida As String = objDADOS.LerConfig("ImpArquivoLayout")
                                Dim alocar_batidas, imp_renomear_arq, salvar_tab_temp As Boolean
                                Dim idx_tipo_cod_func As Short

                                ' The three flags come straight from configs through CBool, so
                                ' each of them must hold a value CBool accepts.
                                imp_renomear_arq = CBool(objDADOS.LerConfig("ImpNaoArquivoRenomear"))
                                alocar_batidas = CBool(objDADOS.LerConfig("Alocar_Batidas"))
                                salvar_tab_temp = CBool(objDADOS.LerConfig("ImpArquivoSalvarBatTabelaTemp"))

                                Dim MensagemResultado As String = ""

                                If Dir(NomeArquivo) <> "" Then
                                    If layout_imp_batida <> "" Then
                                        Dim p = Split(layout_imp_batida, "|")
                                        If Val(p(0)) <> 0 And Val(p(2)) <> 0 And Val(p(4)) <> 0 Then

                                            Dim tipo_cod_func As TipoCampoImportacao = TipoCampoImportacao.Inteiro

                                            ' A 25th field, when present, gives the type of the
                                            ' employee code; otherwise the code is read as
                                            ' Inteiro.
                                            If p.Length > 24 Then
                                                tipo_cod_func = CByte(p(24))
                                            End If

                                            Dim extras As New Object
                                            ' Three call shapes depend on how many layout fields
                                            ' exist: more than 18 passes p(19) and p(20); more
                                            ' than 15 passes zeros there; fewer also passes zeros
                                            ' and an empty string in place of p(16) to p(18).
                                            If UBound(p) > 18 Then
                                                Call importa.Importar(NomeArquivo, CShort(p(0)), _
                                                                      CShort(p(1)), CShort(p(2)), CShort(p(3)), _
                                                                      CShort(p(4)), CShort(p(5)), _
                                                                      CShort(p(6)), CShort(p(7)), _
                                                                      CShort(p(8)), CShort(p(9)), p(10), p(11), _
                                                                      CShort(p(19)), CShort(p(20)), CByte(p(15)), imp_renomear_arq, _
                                                                      CType(p(16), Short), CType(p(17), Short), _
                                                                      p(18), CType(p(12), Short), CType(p(13), Short), p(14), _
                                                                      tipo_cod_func, salvar_tab_temp, idx_tipo_cod_func, "", MensagemResultado, extras)

                                            ElseIf UBound(p) > 15 Then
                                                Call importa.Importar(NomeArquivo, CShort(p(0)), _
                                                                      CShort(p(1)), CShort(p(2)), CShort(p(3)), _
                                                                      CShort(p(4)), CShort(p(5)), _
                                                                      CShort(p(6)), CShort(p(7)), _
                                                                      CShort(p(8)), CShort(p(9)), p(10), p(11), 0, 0, _
                                                                      CByte(p(15)), imp_renomear_arq, _
                                                                      CType(p(16), Short), CType(p(17), Short), _
                                                                      p(18), CType(p(12), Short), CType(p(13), Short), p(14), _
                                                                      tipo_cod_func, salvar_tab_temp, idx_tipo_cod_func, "", MensagemResultado, extras)
                                            Else
                                                Call importa.Importar(NomeArquivo, _
                                                                      CShort(p(0)), CShort(p(1)), CShort(p(2)), CShort(p(3)), _
                                                                      CShort(p(4)), CShort(p(5)), _
                                                                      CShort(p(6)), CShort(p(7)), _
                                                                      CShort(p(8)), CShort(p(9)), p(10), p(11), 0, 0, _
                                                                      CByte(p(15)), imp_renomear_arq, _
                                                                      0, 0, "", CType(p(12), Short), CType(p(13), Short), p(14), _
                                                                      tipo_cod_func, salvar_tab_temp, idx_tipo_cod_func, "", MensagemResultado, extras)
                                            End If

                                            ' Any non-empty value left in extras by Importar is
                                            ' handed to clsREGS_OFFLINE.SalvarRejeitados.
                                            If Not extras Is Nothing AndAlso VarType(extras) <> VariantType.Empty Then

                                                Dim reg_off As New clsREGS_OFFLINE

                                                reg_off.SalvarRejeitados(True, "", extras)

                                            End If

                                        Else
                                            MensagemResultado = tradutor.TraduzPalavra("Configuração de layout inválida", False, False)
                                        End If
                                    Else
                                        MensagemResultado = tradutor.TraduzPalavra("Você deve configurar o layout do arquivo primeiramente", False, False)
                                    End If
                                Else
                                    MensagemResultado = tradutor.TraduzPalavra("Arquivo de batidas não encontrado", False, False)
                                End If

                                ' Importar reports success with a translated message, so it is
                                ' matched against the same translation and turned into an empty
                                ' result; any other text is recorded as a failure.
                                If MensagemResultado = tradutor.TraduzPalavra("Importação concluída", False, False) Then MensagemResultado = String.Empty

                                If Not String.IsNullOrEmpty(MensagemResultado) Then
                                    If Not aviso_tarefa.Alterou Then
                                        aviso_tarefa.Alterou = True
                                        aviso_tarefa.ResultadoExecucao = MensagemResultado
                                    End If
                                    GravaLogTarefas("Retorno: " & MensagemResultado)
                                    MensagemResultado = ""
                                End If

                                GravaLogTarefas(tradutor.TraduzPalavra("Fim do recebimento de arquivo de batidas", False, False))

                        End Select

                        ' Catches what is still in msg: the employee import message, a local
                        ' backup failure or an export failure. It becomes the row result if it is
                        ' the first failure and is also written to Log-Erros.txt.
                        If Not msg Is Nothing AndAlso msg.Length <> 0 Then
                            If Not aviso_tarefa.Alterou Then
                                aviso_tarefa.Alterou = True
                                aviso_tarefa.ResultadoExecucao = msg
                            End If
                            Dim ex As New Exception(msg)
                            Call GravaErro(ex)
                        End If

                        ' Written for every row that ran, as "OK" when nothing failed.
                        Call GravarResultadoTarefa(aviso_tarefa)

                    End If

                Next

                ' A 30-second pause in one-second steps, so a stop is noticed within about a
                ' second.
                For i = 1 To 30
                    System.Threading.Thread.Sleep(1000)
                    If Me.fechando Then Exit Sub
                Next

            Catch ex As Exception

                Call GravaErro(ex)

                ' If the failure comes before any row is read, aviso_tarefa still holds its
                ' default: ID 0 and Tipo Comunicacao. Otherwise it belongs to the row being
                ' processed. The remaining rows are not handled in this pass. When the database
                ' itself failed, this write fails too and is left to the reconnect.
                aviso_tarefa.ResultadoExecucao = tradutor.TraduzPalavra("Houve um erro inesperado", False, False) & ": " & ex.Message
                Try
                    Call GravarResultadoTarefa(aviso_tarefa)
                Catch
                End Try

                ' Starts at most one reconnect. The pause below then sees fechando, raised by the
                ' reconnect's PararServico, and leaves the loop.
                Call AguardaRetornoBancoDeDados()

                For i = 1 To 30
                    System.Threading.Thread.Sleep(1000)
                    If Me.fechando Then Exit Do
                Next

            End Try

        Loop

    End Sub

    ''' <summary>
    ''' Runs the agenda_comunicacao schedule with the same due rules as GerenciadorTarefas. For each
    ''' due row it loads the linked equipment, configures one shared equipment object for each of
    ''' them, optionally prepares the employee list, and starts the communication. Unlike
    ''' agenda_tarefas, the last run of each row is stamped only after the whole pass, and a pass in
    ''' which any row receives punches ends with one Receber call.
    ''' </summary>
    Private Sub AgendaComunicacao()

        Dim tbl, tblEq As DataTable, msg As String, bool_inicio As Boolean
        Dim aviso_tarefa As stuAVISOTAREFA
        Dim equip As New clsEQUIPAMENTO
        Dim ids_agenda_comu_a_executar As New List(Of Integer)
        Dim n_identificador, n_pis, data_ultimo_envio As Object
        Dim Nome As String
        Dim ret As TRetAdicionaFuncionarioEnvioRep
        Dim funcionario_id As Short
        Dim nao_digital, master As Boolean
        Dim n_provisorio, provisorio_data_fim, provisorio_data_ini As Object
        Dim tipo_operacao As TSituacaoRep
        Dim salvar_bat_tab_temp As Boolean
        Dim idx_end As Integer

        funcionario_id = 0
        n_identificador = DBNull.Value
        n_pis = DBNull.Value
        Nome = ""
        data_ultimo_envio = DBNull.Value
        tipo_operacao = 0
        nao_digital = False
        master = False
        n_provisorio = DBNull.Value
        provisorio_data_ini = DBNull.Value
        provisorio_data_fim = DBNull.Value

        'evita que gere uma mensagem
        equip.NaoExibirMensagem = True

        Do

            Try

                If aguardaThreadsTerminaremUmPasso(NUMEROTHREAD_AGENDACOMUNICACAO).WaitOne(0) = False Then
                    aguardaThreadsTerminaremUmPasso(NUMEROTHREAD_AGENDACOMUNICACAO).Set()
                    fazendoBackup.WaitOne()
                End If

                If Me.fechando Then Exit Do

                ' Collects the ids of the rows that ran in this pass; they are stamped together
                ' after the loop.
                ids_agenda_comu_a_executar.Clear()

                tbl = objDADOS.RetornaTabela("select * from agenda_comunicacao where agenda_comunicacao.data <= " & _
                                                objDADOS.DataSQL(Now.Date))

                ' Reset on every pass, so the combined receive below runs only for passes that
                ' needed it.
                salvar_bat_tab_temp = False

                For Each tarefa As DataRow In tbl.Rows

                    aviso_tarefa = New stuAVISOTAREFA
                    aviso_tarefa.ID = tarefa.Item("id").ToString
                    aviso_tarefa.ResultadoExecucao = "OK"
                    aviso_tarefa.Alterou = False
                    aviso_tarefa.Tipo = TipoTarefa.Comunicacao

                    bool_inicio = False

                    ' Unlike agenda_tarefas, hora is read as a date and then formatted; the last
                    ' run is compared by date only, as there.
                    If CInt(tarefa.Item("tarefa")) = 0 Then
                        'diariamente
                        bool_inicio = (Now.ToString(FORMATO_HORA) = CDate(tarefa.Item("hora")).ToString(FORMATO_HORA))
                        If Not tarefa.Item("ultima_execucao") Is DBNull.Value Then
                            bool_inicio = (bool_inicio And (CDate(tarefa.Item("ultima_execucao")).Date <> Date.Now.Date))
                        End If
                    ElseIf CInt(tarefa.Item("tarefa")) = 1 Then
                        'semanalmente
                        If Now.DayOfWeek = CDate(tarefa.Item("data")).DayOfWeek Then
                            bool_inicio = (Now.ToString(FORMATO_HORA) = CDate(tarefa.Item("hora")).ToString(FORMATO_HORA))
                            If Not tarefa.Item("ultima_execucao") Is DBNull.Value Then
                                bool_inicio = (bool_inicio And (CDate(tarefa.Item("ultima_execucao")).Date <> Date.Now.Date))
                            End If
                        End If
                    ElseIf CInt(tarefa.Item("tarefa")) = 2 Then
                        'mensalmente
                        If Now.Day = CDate(tarefa.Item("data")).Day Then
                            bool_inicio = (Now.ToString(FORMATO_HORA) = CDate(tarefa.Item("hora")).ToString(FORMATO_HORA))
                            If Not tarefa.Item("ultima_execucao") Is DBNull.Value Then
                                bool_inicio = (bool_inicio And (CDate(tarefa.Item("ultima_execucao")).Date <> Date.Now.Date))
                            End If
                        End If
                    End If

                    If bool_inicio Then

                        Call GravaLogTarefas(tradutor.TraduzPalavra("Iniciando tarefa", False, False))

                        ' Equipment linked to the row through agenda_comunicacao_equips.
                        tblEq = objDADOS.RetornaTabela("select equipamentos.descricao as equip_desc, equipamentos.tipo, equipamentos.versao_epron, equipamentos.tipo_com, equipamentos.porta_com, equipamentos.ip, equipamentos.caminho_ip_dinamico, equipamentos.codigo, equipamentos.id as id_equip from equipamentos, agenda_comunicacao_equips where equipamentos.id = agenda_comunicacao_equips.equipamento_id and agenda_comunicacao_equips.agenda_id = " & _
                                                              tarefa.Item("id").ToString)

                        For Each tbl_equip As DataRow In tblEq.Rows

                            Call GravaLogTarefas(tradutor.TraduzPalavra("Comunicação agendada para equipamento", False, False) & ": " & tbl_equip.Item("codigo").ToString & " - " & tbl_equip.Item("equip_desc").ToString)

                            ' The same equip object serves every equipment. Properties set only
                            ' when their column is not NULL (version, port, IP, dynamic IP path)
                            ' otherwise keep the value set for an earlier equipment on this
                            ' thread.
                            equip.InformaModelo(CShort(tbl_equip.Item("tipo")))

                            If Not tbl_equip.Item("versao_epron") Is DBNull.Value Then
                                equip.InformaVersao(CShort(tbl_equip.Item("versao_epron")))
                            End If

                            equip.InformaComunicacao(CShort(tbl_equip.Item("tipo_com")))

                            equip.Id = tbl_equip.Item("id_equip")
                            equip.Numero = tbl_equip.Item("codigo").ToString

                            If Not tbl_equip.Item("porta_com") Is DBNull.Value Then
                                equip.PortaCOM = CShort(tbl_equip.Item("porta_com"))
                            End If

                            If Not tbl_equip.Item("ip") Is DBNull.Value Then
                                equip.IP = tbl_equip.Item("ip").ToString
                            End If

                            If Not tbl_equip.Item("caminho_ip_dinamico") Is DBNull.Value Then
                                equip.CaminhoIPDinamico = tbl_equip.Item("caminho_ip_dinamico").ToString
                            End If

                            ' Model 15 over communication type 2 is not handled: the message
                            ' becomes the row result if it is the first failure, and the next
                            ' equipment is processed.
                            If equip.Modelo = 15 And CShort(tbl_equip.Item("tipo_com")) = 2 Then
                                msg = tradutor.TraduzPalavra("Função não suportada em comunicação USB", False, False)
                                If Not aviso_tarefa.Alterou Then
                                    aviso_tarefa.Alterou = True
                                    aviso_tarefa.ResultadoExecucao = msg
                                End If
                                GravaLogTarefas("- " & msg)
                            Else
                                If CBool(tarefa.Item("enviar_data")) Then
                                    GravaLogTarefas("- " & tradutor.TraduzPalavra("Enviar data e hora", False, False))
                                End If

                                If CBool(tarefa.Item("enviar_funcionarios")) Then

                                    GravaLogTarefas("- " & tradutor.TraduzPalavra("Enviar lista de funcionários", False, False))

                                    ' The employee list is built only for models that EhRep
                                    ' accepts, other than 16 and 17.
                                    If equip.EhRep(equip.Modelo) And equip.Modelo <> 16 And equip.Modelo <> 17 Then

                                        equip.LimpaListaPreparadaEnvioRep()

                                        equip.AbreListaFuncionariosEnvioRep(equip.Id)

                                        ' Reads entries until
                                        ' RetornaDadosListaFuncionariosEnvioRep returns False.
                                        ' Each entry is prepared and logged, and an exclusiva
                                        ' result also logs that another employee already has the
                                        ' same PIS.
                                        Do While equip.RetornaDadosListaFuncionariosEnvioRep(funcionario_id, n_identificador, n_pis, Nome, data_ultimo_envio, tipo_operacao, nao_digital, _
                                                                                               master, n_provisorio, provisorio_data_ini, provisorio_data_fim)

                                            ret = equip.PreparaFuncionarioEnvioRep(funcionario_id, n_identificador, n_pis, Nome, tipo_operacao, nao_digital, master, n_provisorio, provisorio_data_ini, provisorio_data_fim)

                                            If ret = TRetAdicionaFuncionarioEnvioRep.exclusiva Then
                                                GravaLogTarefas(tradutor.TraduzPalavra("Não é possível adicionar o funcionário", False, False) & " '" & Nome & "' " & tradutor.TraduzPalavra("na lista de envio pois já existe outro com o mesmo Nº PIS que ele", False, False))
                                            End If

                                            GravaLogTarefas(String.Format("{0} - N.PIS: {1} - Nome: {2}", RetornaNomeSituacao(tipo_operacao), n_pis, Nome))

                                        Loop

                                        equip.FechaListaFuncionariosEnvioRep()

                                    End If
                                End If

                                If CBool(tarefa.Item("enviar_horarios")) Then
                                    GravaLogTarefas("- " & tradutor.TraduzPalavra("Enviar lista de horários", False, False))
                                End If

                                If CBool(tarefa.Item("enviar_acionamentos")) Then
                                    GravaLogTarefas("- " & tradutor.TraduzPalavra("Enviar lista de acionamentos", False, False))
                                End If

                                If CBool(tarefa.Item("receber_registros")) Then
                                    GravaLogTarefas("- " & tradutor.TraduzPalavra("Receber registros", False, False))
                                End If

                                ' Marks the pass so that the combined receive after the loop runs,
                                ' and has this equipment keep its punches in the temporary table.
                                If CBool(tarefa.Item("receber_registros")) Then
                                    salvar_bat_tab_temp = True
                                    equip.SalvarBatidasTabelaTemporaria = True
                                End If

                                equip.IniciarComunicacaoAgendada(CBool(tarefa.Item("enviar_data")), _
                                                                 CBool(tarefa.Item("enviar_funcionarios")), _
                                                                 CBool(tarefa.Item("enviar_horarios")), _
                                                                 CBool(tarefa.Item("enviar_acionamentos")), _
                                                                 CBool(tarefa.Item("receber_registros")))
                            End If

                        Next

                        ' Recorded only after every equipment of the row was handled. If an
                        ' exception ends the pass first, the stamps in this list are not written,
                        ' and the catch below only writes a result.
                        ids_agenda_comu_a_executar.Add(CInt(tarefa.Item("id")))

                        Call GravaLogTarefas(tradutor.TraduzPalavra("Fim da tarefa", False, False))

                        Call GravarResultadoTarefa(aviso_tarefa)

                    End If

                Next

                ' Runs once per pass when any row received punches: the temporary-table mode is
                ' turned off and Receber is called with model -1.
                If salvar_bat_tab_temp Then
                    equip.SalvarBatidasTabelaTemporaria = False
                    equip.InformaModelo(-1)
                    equip.Receber("")
                End If

                For Each id As Integer In ids_agenda_comu_a_executar
                    objDADOS.AtualizarUltimaExecucaoAgendaComunicacao(id)
                Next

                ' A 30-second pause in one-second steps, so a stop is noticed within about a
                ' second.
                For idx_end = 1 To 30
                    System.Threading.Thread.Sleep(1000)
                    If Me.fechando Then Exit Do
                Next

            Catch ex As Exception
                ' Same as in GerenciadorTarefas: before any row is read, this writes to ID 0 of
                ' the communication results. When the database itself failed, this write fails too
                ' and is left to the reconnect.
                aviso_tarefa.ResultadoExecucao = tradutor.TraduzPalavra("Houve um erro inesperado", False, False) & ": " & ex.Message
                Try
                    Call GravarResultadoTarefa(aviso_tarefa)
                Catch
                End Try

                Call GravaErro(ex)

                ' Starts at most one reconnect; the pause below then sees fechando and leaves the
                ' loop.
                Call AguardaRetornoBancoDeDados()

                For idx_end = 1 To 30
                    System.Threading.Thread.Sleep(1000)
                    If Me.fechando Then Exit Do
                Next
            End Try

        Loop

        ' Reached only when fechando ends the loop.
        equip = Nothing

    End Sub

    ''' <summary>
    ''' Appends "time - text" lines to Log-tarefas.txt, under the same type lock as the other log
    ''' writers.
    ''' </summary>
    Private Sub GravaLogTarefas(ByVal texto As String)

        SyncLock GetType(GerTarefas)

            Dim writer As System.IO.StreamWriter = New System.IO.StreamWriter(My.Application.Info.DirectoryPath & "\Log-tarefas.txt", True, System.Text.Encoding.Default)
            writer.Write(Now.ToString)
            writer.Write(" - ")
            writer.WriteLine(texto)
            writer.Close()

            writer.Dispose()

        End SyncLock
    End Sub

    ''' <summary>
    ''' Sends the result to the agenda_comunicacao table or the agenda_tarefas table according to
    ''' Tipo; the ID selects the row.
    ''' </summary>
    Public Sub GravarResultadoTarefa(ByVal aviso As stuAVISOTAREFA)
        Select Case aviso.Tipo
            Case TipoTarefa.Comunicacao
                objDADOS.GravarResultadoAgendaComunicacao(aviso.ID, aviso.ResultadoExecucao)
            Case TipoTarefa.TarefaAgenda
                objDADOS.GravarResultadoAgendaTarefa(aviso.ID, aviso.ResultadoExecucao)
        End Select

    End Sub

    ''' <summary>
    ''' Repeated calls return at once while a reconnect is running. The first caller only starts the
    ''' reconnect thread and returns, because the reconnect calls PararServico, which joins the
    ''' worker threads; done on the calling worker, that join would include the worker itself.
    ''' </summary>
    Public Sub AguardaRetornoBancoDeDados()
        SyncLock Me
            If aguardando_banco_de_dados Then Exit Sub
            aguardando_banco_de_dados = True
        End SyncLock
        thrAGUARDA_BANCO = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf ThreadAguardaRetornoBancoDeDados))
        thrAGUARDA_BANCO.Start()
    End Sub

    ''' <summary>
    ''' Stops everything, then tests a new Dados object with a configs query, with about 90 seconds
    ''' between attempts. A query with no rows counts as not connected, and the attempt is repeated.
    ''' When the database answers, it clears the guard and calls IniciaServico; if that start fails,
    ''' the service is stopped.
    ''' </summary>
    Private Sub ThreadAguardaRetornoBancoDeDados()

        aguardando_banco_de_dados = True

        GravaLogTarefas("Reconexão com o banco de dados")

        ' Raises fechando and joins the workers, so none of them touch the database while it is
        ' being tested.
        Call PararServico()

        Dim tentativa As Integer
        Dim objTestaDADOS As Dados

        Do

            objTestaDADOS = Nothing

            Try

                GravaLogTarefas(tradutor.TraduzPalavra("Testando", False, False) & "...")
                objTestaDADOS = New Dados(My.Application.Info.DirectoryPath & "\")
                If objTestaDADOS.TemRegistros("select nome from configs") Then
                    GravaLogTarefas("..." & tradutor.TraduzPalavra("conectado ao banco de dados", False, False))
                    Exit Do
                End If

            Catch ex As System.Exception
                GravaLogTarefas("..." & tradutor.TraduzPalavra("falha de conexão, nova tentativa.", False, False))
                Call GravaErro(ex)
            End Try

            'A melhor seria verificar um flag de término do programa, mas como ele não para imediatamente
            '"responde" a solicitação de término, o programa acaba demorando demais para terminar quando chamado pelo "stop"
            'Entao,
            'Esta rotina não atrapalha o término imediato
            For tentativa = 1 To 90

                ' OnStop joins this thread, so testing servico_parando every second keeps that
                ' wait short instead of up to 90 seconds.
                If Me.servico_parando Then
                    Exit Sub
                Else
                    System.Threading.Thread.Sleep(1000)
                End If

            Next

        Loop

        'Reconecta

        aguardando_banco_de_dados = False

        Try
            IniciaServico()
        Catch ex As Exception
            Call GravaErro(ex)
            Me.Stop()
        End Try

    End Sub

    ''' <summary>
    ''' Maps the download outcome to a history text. OK also saves the version and the installer
    ''' path to the configs. ErroJaExiste, and any outcome not listed, leaves the text empty, which
    ''' skips the remote log and writes "already downloaded" only to the local log.
    ''' </summary>
    Private Sub downloader_TerminouTodoDownload(ByVal e As Download.RespostaDownloadArquivo) Handles downloader.TerminouTodoDownload
        Dim texto_historico As String = String.Empty
        Select Case e
            Case Download.RespostaDownloadArquivo.OK
                objDADOS.SalvarConfig("UltVersaoBaixada", versao_download)
                objDADOS.SalvarConfig("UltCaminhoVersaoBaixada", caminho_download)
                texto_historico = tradutor.TraduzPalavra("Atualização automática", False, False) & " - " & tradutor.TraduzPalavra("Download concluído OK", False, False)
            Case Download.RespostaDownloadArquivo.CanceladoPorUsuario
                texto_historico = tradutor.TraduzPalavra("Atualização automática", False, False) & " - " & tradutor.TraduzPalavra("Cancelada pelo usuário", False, False)
            Case Download.RespostaDownloadArquivo.ErroJaExiste
                texto_historico = String.Empty 'Não salva log
            Case Download.RespostaDownloadArquivo.ErroConectar
                texto_historico = tradutor.TraduzPalavra("Atualização automática", False, False) & " - " & tradutor.TraduzPalavra("Falha ao conectar servidor", False, False)
            Case Download.RespostaDownloadArquivo.ErroArquivoLocalInvalido
                texto_historico = tradutor.TraduzPalavra("Atualização automática", False, False) & " - " & tradutor.TraduzPalavra("Caminho do arquivo local inválido", False, False)
            Case Download.RespostaDownloadArquivo.OutroErro
                texto_historico = tradutor.TraduzPalavra("Atualização automática", False, False) & " - " & tradutor.TraduzPalavra("Erro ao executar", False, False)
                GravaErro(downloader.UltimoErro)
        End Select

        If Not String.IsNullOrEmpty(texto_historico) Then
            ' The remote log carries the id returned by the update check and the start time
            ' recorded when the download began. Only authentication and connection failures of
            ' SalvarLog are logged as errors.
            Select Case servicos_online.SalvarLog(servico_id_download, inicio_download, _
                                                  Now, texto_historico, TipoServicoOnline.AtualizacaoAutomatica)
                Case ResultadoSalvarLogRemoto.ErroAutenticacao
                    GravaErro(New Exception(tradutor.TraduzPalavra("Não foi possível salvar o log remoto da utilização do serviço devido à um erro na autenticação com o servidor", False, False) & "."))
                Case ResultadoSalvarLogRemoto.ErroConexao
                    GravaErro(New Exception(tradutor.TraduzPalavra("Não foi possível conectar ao servidor para salvar o log remoto da utilização do serviço. Verifique sua conexão com a internet", False, False) & "."))
            End Select
        Else
            texto_historico = tradutor.TraduzPalavra("Atualização automática", False, False) & " - " & tradutor.TraduzPalavra("Atualização já baixada", False, False)
        End If
        GravaLogTarefas(texto_historico)
        GravaLogTarefas(tradutor.TraduzPalavra("Fim atualização automática", False, False))
    End Sub

    ''' <summary>
    ''' ok starts True, and only a successful upload sets it to False, so every other outcome,
    ''' including one not listed, sets BackupErro to True at the end. The remote log is always
    ''' saved, even with empty text.
    ''' </summary>
    Private Sub downloader_TerminouTodoUpload(ByVal e As Download.RespostaUploadArquivo) Handles downloader.TerminouTodoUpload
        Dim texto_historico As String = String.Empty, ok As Boolean = True
        Select Case e
            Case Download.RespostaUploadArquivo.OK
                texto_historico = tradutor.TraduzPalavra("Backup Remoto", False, False) & " - " & tradutor.TraduzPalavra("Upload concluído OK", False, False)
                ok = False
            Case Download.RespostaUploadArquivo.CanceladoPorUsuario
                texto_historico = tradutor.TraduzPalavra("Backup Remoto", False, False) & " - " & tradutor.TraduzPalavra("Cancelado pelo usuário", False, False)
            Case Download.RespostaUploadArquivo.ErroArquivoLocalInvalido
                texto_historico = tradutor.TraduzPalavra("Backup Remoto", False, False) & " - " & tradutor.TraduzPalavra("Arquivo Local Inválido", False, False)
            Case Download.RespostaUploadArquivo.ErroArquivoRemotoCheio
                texto_historico = tradutor.TraduzPalavra("Backup Remoto", False, False) & " - " & tradutor.TraduzPalavra("Limite Esgotado", False, False)
            Case Download.RespostaUploadArquivo.ErroExcluirArquivosAntigos
                texto_historico = tradutor.TraduzPalavra("Backup Remoto", False, False) & " - " & tradutor.TraduzPalavra("Falha Apagar Arquivos Antigos", False, False)
            Case Download.RespostaUploadArquivo.ErroConectar
                texto_historico = tradutor.TraduzPalavra("Backup Remoto", False, False) & " - " & tradutor.TraduzPalavra("Falha Conectar Servidor", False, False)
            Case Download.RespostaUploadArquivo.OutroErro
                texto_historico = tradutor.TraduzPalavra("Backup Remoto", False, False) & " - " & tradutor.TraduzPalavra("Erro ao executar", False, False)
                GravaErro(downloader.UltimoErro)
        End Select

        Select Case servicos_online.SalvarLog(servico_id_upload, inicio_upload, Now, texto_historico, TipoServicoOnline.BackupRemoto)
            Case ResultadoSalvarLogRemoto.ErroAutenticacao
                GravaErro(New Exception(tradutor.TraduzPalavra("Não foi possível salvar o log remoto da utilização do serviço devido à um erro na autenticação com o servidor", False, False) & "."))
            Case ResultadoSalvarLogRemoto.ErroConexao
                GravaErro(New Exception(tradutor.TraduzPalavra("Não foi possível conectar ao servidor para salvar o log remoto da utilização do serviço. Verifique sua conexão com a internet", False, False) & "."))
        End Select

        GravaLogTarefas(texto_historico)
        GravaLogTarefas(tradutor.TraduzPalavra("Fim backup remoto", False, False))
        If ok Then objDADOS.SalvarConfig("BackupErro", "True")
    End Sub

    ''' <summary>
    ''' Any value other than srInclusao or srAlteracao is named "Exclusao".
    ''' </summary>
    Private Function RetornaNomeSituacao(ByVal t As TSituacaoRep) As String
        If t = TSituacaoRep.srInclusao Then
            Return "Inclusao"
        ElseIf t = TSituacaoRep.srAlteracao Then
            Return "Alteracao"
        Else
            Return "Exclusao"
        End If
    End Function

End Class
