Imports System.Reflection
Imports System.Threading
Imports Mono.Data.Sqlite
Imports Ponto4GerTarefas

''' <summary>
''' Runs the task service in its own folder (the folder of its exe, as the program finds psec.dat),
''' with rows of agenda_tarefas and agenda_comunicacao due at the current minute.
''' </summary>
Public Class Servico
    ''' <summary>
    ''' This is the folder of the service assembly, with a trailing "/" so file names can be
    ''' appended directly. The service looks for psec.dat here.
    ''' </summary>
    Public Shared ReadOnly Pasta As String = Path.GetDirectoryName(GetType(GerTarefas).Assembly.Location) & "/"
    ''' <summary>
    ''' This is today at midnight as text, in the form the date columns of the rows use.
    ''' </summary>
    Public Shared ReadOnly Hoje As String = Date.Today.ToString("yyyy-MM-dd") & " 00:00:00"
    ''' <summary>
    ''' NovoBanco sets this to the minute at which every scheduled row is due.
    ''' </summary>
    Public Shared Hora As String
    ''' <summary>
    ''' Inicia fills this so a test can check that Para ended every worker thread.
    ''' </summary>
    Public Threads As Thread()

    ''' <summary>
    ''' A new connection is opened on each call. sql may hold several statements joined by ";", such
    ''' as the whole schema.
    ''' </summary>
    Public Shared Sub Executa(sql As String)
        Using c As New SqliteConnection("Data Source=" & Pasta & "psec.dat")
            c.Open()
            Using cmd As New SqliteCommand(sql, c) : cmd.ExecuteNonQuery() : End Using
        End Using
    End Sub

    ''' <summary>
    ''' This returns the first column of the first row. Convert.ToString gives "" for no row or a
    ''' null value, which the tests compare against.
    ''' </summary>
    Public Shared Function Valor(sql As String) As String
        Using c As New SqliteConnection("Data Source=" & Pasta & "psec.dat")
            c.Open()
            Using cmd As New SqliteCommand(sql, c) : Return Convert.ToString(cmd.ExecuteScalar) : End Using
        End Using
    End Function

    Public Shared Function Log() As String
        If Not File.Exists(Pasta & "Log-tarefas.txt") Then Return ""
        ' FileShare.ReadWrite lets the log be read while the service still has it open for
        ' writing.
        Using r As New StreamReader(New FileStream(Pasta & "Log-tarefas.txt", FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return r.ReadToEnd
        End Using
    End Function

    Public Shared Sub Espera(condicao As Func(Of Boolean), segundos As Integer)
        Dim fim As Date = Now.AddSeconds(segundos)
        ' The condition is polled every 200 ms. On timeout the method just returns, and the
        ' caller's assertions then fail.
        Do Until condicao() OrElse Now > fim : Thread.Sleep(200) : Loop
    End Sub

    ''' <summary>A new psec.dat from db/schema.sql and a fresh host profile; the minute of the rows is
    ''' the current one, taken early enough in it.</summary>
    Public Shared Sub NovoBanco(ultimo_segundo As Integer)
        ' This waits until the second is at most ultimo_segundo, so enough of the minute remains.
        ' With 45 at 12:30:50 it sleeps until 12:31:00.
        Do While Now.Second > ultimo_segundo : Thread.Sleep(500) : Loop
        Hora = Now.ToString("HH:mm")
        ' File.Delete does not throw for a missing file. This clears leftovers of any earlier run,
        ' including the psec.off of the reconnection test.
        For Each f In {"psec.dat", "Log-tarefas.txt", "Log-Erros.txt", "Rejeitados.txt", "exp.txt", "copia.dat", "bat.txt", "bat.imp", "psec.off"}
            File.Delete(Pasta & f)
        Next
        Dim dir As String = Pasta
        ' This walks up from the exe folder until db/schema.sql is found. TrimEnd drops the
        ' trailing "/" so GetDirectoryName yields the parent.
        Do Until File.Exists(dir & "db/schema.sql") : dir = Path.GetDirectoryName(dir.TrimEnd("/"c)) & "/" : Loop
        Executa(File.ReadAllText(dir & "db/schema.sql"))
        ' Mono's registry is pointed at a folder under Pasta, so the short date format set next
        ' goes to a fresh profile.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Pasta & "registro")
        Microsoft.Win32.Registry.SetValue("HKEY_USERS\.DEFAULT\Control Panel\International", "sShortDate", "dd/MM/yyyy")
        ' Two employees, and employee 1's 08:00 and 12:00 punches today, are the data the tasks
        ' below work on.
        Executa("insert into funcionarios (id, nome, n_identificador, n_folha, n_pis) values (1, 'Ana', '123', '10', '11111111111'), (2, 'Bia', '124', '11', '22222222222');" &
                "insert into configs values ('LegislacaoSistema', '1');" &
                "insert into batidas (funcionario_id, data, entrada1, saida1) values (1, '" & Hoje & "', '08:00', '12:00')")
    End Sub

    Public Function Inicia() As GerTarefas
        Dim s As New GerTarefas
        ' OnStart is not public, so it is called through reflection with an empty argument array,
        ' as the service host would.
        GetType(GerTarefas).GetMethod("OnStart", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(s, {New String() {}})
        ' The worker threads are private fields read after OnStart. They are kept so their end can
        ' be checked after OnStop.
        Threads = (From n In {"thrINTEGRACAO", "thrGER_TAREFA", "thrAGENDA_COMU", "thrINTEGRACAO_EXTERNA"}
                   Select CType(GetType(GerTarefas).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(s), Thread)).ToArray
        Return s
    End Function

    Public Shared Sub Para(s As GerTarefas)
        GetType(GerTarefas).GetMethod("OnStop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(s, Nothing)
    End Sub

    Public Sub New()
        ' xUnit builds the fixture with this constructor, which runs the full scenario once for
        ' every test in GerTarefasTests.
        Me.New(True)
    End Sub

    Friend Sub New(executa_tarefas As Boolean)
        ' With False nothing runs. ReconexaoTests uses this only to reach Inicia.
        If Not executa_tarefas Then Return
        ' A limit of 45 leaves at least 15 seconds of the minute for the tasks due at Hora.
        NovoBanco(45)
        ' Badge 000123 at 08:05 is imported. Badge 999999 matches no employee and is expected in
        ' Rejeitados.txt.
        File.WriteAllLines(Pasta & "bat.txt", {"000123" & Now.ToString("ddMMyy") & "0805", "999999" & Now.ToString("ddMMyy") & "0900"})
        ' Tasks 1 to 5 are all due now and are checked one by one below. The two communication
        ' rows point at equipment 2 and equipment 1.
        Executa("insert into configs values ('HabilitaBacRemoto', 'True'), ('HabilitaAtAuto', 'True'), ('ImpArquivoLayout', '1|6|7|6|13|4|0|0|0|0|ddMMyy|HHmm|0|0||1');" &
                "insert into empresas values (1, 'A', '1'), (2, 'B', '12345678000199');" &
                "insert into batidas_temporarias (data, hora, cracha, equipamento_id, saida, funcao, nsr, tipo_campo) values ('" & Hoje & "', '13:00', '124', 1, 0, '', '', 0);" &
                "insert into equipamentos (id, codigo, descricao, tipo, tipo_com) values (1, '01', 'Portaria', 15, 2), (2, '02', 'Fabrica', 3, 0);" &
                "insert into agenda_tarefas (id, data, hora, tipo_momento, tipo_tarefa, obs, backup_remoto, configs) values" &
                " (1, '" & Hoje & "', '" & Hora & "', 0, 0, null, 0, null), (2, '" & Hoje & "', '" & Hora & "', 0, 3, '" & Pasta & "exp.txt', 0, '6|0|1|0|0|0|0')," &
                " (3, '" & Hoje & "', '" & Hora & "', 0, 4, null, 0, null), (4, '" & Hoje & "', '" & Hora & "', 0, 5, '" & Pasta & "bat.txt', 0, null)," &
                " (5, '" & Hoje & "', '" & Hora & "', 0, 2, '" & Pasta & "copia.dat', 1, null);" &
                "insert into agenda_comunicacao (id, tarefa, data, hora, enviar_data) values (1, 0, '" & Hoje & "', '" & Date.Today.ToString("yyyy-MM-dd ") & Hora & ":00', 1), (2, 0, '" & Hoje & "', '" & Date.Today.ToString("yyyy-MM-dd ") & Hora & ":00', 1);" &
                "insert into agenda_comunicacao_equips (agenda_id, equipamento_id) values (1, 2), (2, 1)")
        Dim s As GerTarefas = Inicia()
        ' The backup waits for the workers to pause; the communication passes again after it.
        Espera(Function() Log().Contains("Fim backup" & vbCrLf) OrElse Log().Contains("Fim backup" & vbLf), 90)
        ' The extra 3 s lets the pass after the backup write its results before the service stops.
        Thread.Sleep(3000)
        ' Every fact then reads only the state left by this stopped run.
        Para(s)
    End Sub
End Class

''' <summary>
''' Sharing a collection with ReconexaoTests makes xUnit run them one after the other. Both rebuild
''' psec.dat in the same folder.
''' </summary>
<Collection("Servico")>
Public Class GerTarefasTests
    Implements IClassFixture(Of Servico)

    Private ReadOnly servico As Servico
    ''' <summary>
    ''' The same refusal text is expected for the automatic update (task 3) and the remote backup
    ''' (task 5).
    ''' </summary>
    Private Const RECUSA As String = "O sistema não conseguiu localizar o contrato do serviço para a empresa. Entre em contato com seu revendedor para maiores informações."

    Public Sub New(s As Servico)
        servico = s
    End Sub

    Private Shared Function Resultado(id As Integer) As String
        Return Servico.Valor("select resultado from agenda_tarefas where id = " & id)
    End Function

    <Fact> Sub PararEncerraAsThreadsDeTrabalho()
        Assert.All(servico.Threads, Sub(t) Assert.False(t.IsAlive))
    End Sub

    <Fact> Sub ImportacaoDeFuncionariosGravaSeuResultado()
        Assert.Equal("OK", Resultado(1))
        Assert.Equal(Date.Today, CDate(Servico.Valor("select ultima_execucao from agenda_tarefas where id = 1")).Date)
    End Sub

    <Fact> Sub ExportacaoEscreveAsBatidasDoPeriodo()
        Assert.Equal("OK", Resultado(2))
        Dim d As String = Date.Today.ToString("ddMMyyyy")
        ' Ordered by employee; the kept punch of the second employee may or may not be in yet.
        Assert.Equal({"000123" & d & "0800", "000123" & d & "1200"}, File.ReadAllLines(Servico.Pasta & "exp.txt").Take(2))
    End Sub

    <Fact> Sub AtualizacaoAutomaticaRegistraARecusa()
        Assert.Equal(RECUSA, Resultado(3))
        ' The update's log line has a space after "Retorno:". The backup's, checked below, has
        ' none.
        Assert.Contains("Retorno: " & RECUSA, Servico.Log())
    End Sub

    <Fact> Sub ImportacaoDeArquivoGravaBatidasERejeitados()
        Assert.Equal("OK", Resultado(4))
        Assert.Equal("08:05", Servico.Valor("select saida1 from batidas where funcionario_id = 1"))
        Assert.Contains("999999", File.ReadAllText(Servico.Pasta & "Rejeitados.txt"))
        Assert.True(File.Exists(Servico.Pasta & "bat.imp"))
    End Sub

    <Fact> Sub BackupCopiaOBancoERegistraARecusaRemota()
        ' A SQLite database file starts with the 15 ASCII bytes "SQLite format 3", so this proves
        ' copia.dat is a real copy.
        Assert.Equal("SQLite format 3", System.Text.Encoding.ASCII.GetString(File.ReadAllBytes(Servico.Pasta & "copia.dat"), 0, 15))
        Assert.Equal(RECUSA, Resultado(5))
        Assert.Contains("Retorno:" & RECUSA, Servico.Log())
        Assert.Equal("True", Servico.Valor("select valor from configs where nome = 'BackupErro'"))
    End Sub

    <Fact> Sub ComunicacaoAgendadaGravaCadaResultado()
        Assert.Equal("OK", Servico.Valor("select resultado from agenda_comunicacao where id = 1"))
        Assert.Equal("Função não suportada em comunicação USB", Servico.Valor("select resultado from agenda_comunicacao where id = 2"))
        Assert.Contains("Comunicação agendada para equipamento: 02 - Fabrica", Servico.Log())
        ' ultima_execucao is set even for the row whose result is an error.
        Assert.NotEqual("", Servico.Valor("select ultima_execucao from agenda_comunicacao where id = 2"))
    End Sub

    <Fact> Sub IntegracaoImportaAsBatidasGuardadas()
        ' The temporary punch with badge 124 at 13:00 becomes employee 2's entrada1, and the
        ' temporary table is emptied.
        Assert.Equal("13:00", Servico.Valor("select entrada1 from batidas where funcionario_id = 2"))
        Assert.Equal("0", Servico.Valor("select count(*) from batidas_temporarias"))
    End Sub

End Class

<Collection("Servico")>
Public Class ReconexaoTests
    <Fact> Sub ReconectaQuandoOBancoDeDadosVolta()
        ' Without the integration the task and communication passes meet the missing database together.
        Servico.NovoBanco(10)
        Servico.Executa("delete from configs where nome = 'LegislacaoSistema'")
        Dim s As GerTarefas = New Servico(False).Inicia()
        ' Moving psec.dat away leaves the service without its database. The file is kept as
        ' psec.off to restore it.
        File.Move(Servico.Pasta & "psec.dat", Servico.Pasta & "psec.off")
        Servico.Espera(Function() Servico.Log().Contains("Reconexão com o banco de dados"), 40)
        File.Copy(Servico.Pasta & "psec.off", Servico.Pasta & "psec.dat", True)
        ' A task due at the current minute is added after the restore to prove the service works
        ' again.
        Servico.Executa("insert into agenda_tarefas (id, data, hora, tipo_momento, tipo_tarefa) values (1, '" & Servico.Hoje & "', '" & Now.ToString("HH:mm") & "', 0, 0)")
        Servico.Espera(Function() Servico.Valor("select resultado from agenda_tarefas where id = 1") <> "", 30)
        Servico.Para(s)
        Assert.Contains("conectado ao banco de dados", Servico.Log())
        ' Exactly one reconnection is logged, so the passes that hit the missing database share
        ' one reconnect.
        Assert.Single(Text.RegularExpressions.Regex.Matches(Servico.Log(), "Reconexão"))
        Assert.Equal("OK", Servico.Valor("select resultado from agenda_tarefas where id = 1"))
    End Sub
End Class
