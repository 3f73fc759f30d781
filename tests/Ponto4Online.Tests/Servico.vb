Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Mono.Data.Sqlite

' The service as mono-service runs it: its host's OnStart in this process, in the folder of
' Ponto4Online.exe with a fresh psec.dat, one Henry 7x clock (codigo 1) and an SMTP listener.
Public Class Servico
    Implements IDisposable

    ''' <summary>
    ''' Ends with "/" so the file and folder names below can be appended directly.
    ''' </summary>
    Public ReadOnly Pasta As String = Path.GetDirectoryName(GetType(ServicoOnline).Assembly.Location) & "/"
    ''' <summary>
    ''' One entry per message: the text received between DATA and the lone "." line. Additions are
    ''' made under SyncLock on the list.
    ''' </summary>
    Public ReadOnly Emails As New List(Of String)
    Private host As ServicoOnline
    ''' <summary>
    ''' Port 0 lets the system pick a free port. The chosen port is stored in the EmailPortaSMTP
    ''' config so the service sends mail here.
    ''' </summary>
    Private smtp As New TcpListener(IPAddress.Loopback, 0)

    Public Sub New()
        ' The short date format is written only when absent, so an existing value is never
        ' overwritten.
        If Microsoft.Win32.Registry.GetValue("HKEY_USERS\.DEFAULT\Control Panel\International", "sShortDate", Nothing) Is Nothing Then
            Microsoft.Win32.Registry.SetValue("HKEY_USERS\.DEFAULT\Control Panel\International", "sShortDate", "dd/MM/yyyy")
        End If
        ' Removes output from earlier runs. Tests rely on this, for example Single on the Batidas
        ' folder and the log counts.
        For Each d In {"LogComunicacao", "Batidas", "h7x", "Kernel7x"}
            If Directory.Exists(Pasta & d) Then Directory.Delete(Pasta & d, True)
        Next
        ' A fresh database file each run. SQLite creates the file on the first open in Executa.
        File.Delete(Pasta & "psec.dat")
        smtp.Start()
        Dim raiz = Pasta
        ' Walks up parent folders until one holds db/schema.sql.
        While Not File.Exists(Path.Combine(raiz, "db", "schema.sql")) : raiz = Path.GetDirectoryName(raiz.TrimEnd("/"c)) : End While
        ' The schema and the seed data go in one command. One clock with codigo 1, two employees,
        ' one fingerprint template and the configs pointing mail at the local listener.
        Executa(File.ReadAllText(Path.Combine(raiz, "db", "schema.sql")) &
            "insert into equipamentos (id, codigo, tipo, tipo_com, porta_com) values (1, '1', 1, 0, 1);" &
            "insert into funcionarios (id, nome, n_identificador, invisivel) values (1, 'Maria da Silva', '123', 0), (2, 'Jose', '777', 1);" &
            "insert into funcionarios_digitais (id, funcionario_id, template, master) values (1, 1, X'414243', 0);" &
            "insert into configs values ('IPServidor', '127.0.0.1'), ('OnlineGravarNegados', 'TRUE'), ('LegislacaoSistema', '1')," &
            "('OnlineAvisoTimeout', '1'), ('OnlineAvisoVezes', '1'), ('EmailServidorSMTP', '127.0.0.1'), ('EmailDestinatarios', 'rh@exemplo.com.br')," &
            "('EmailPortaSMTP', '" & CType(smtp.LocalEndpoint, IPEndPoint).Port & "');")
        ' config001.c7x: serial clock, line 63 turns fingerprints on
        Directory.CreateDirectory(Pasta & "h7x")
        File.WriteAllLines(Pasta & "h7x/config001.c7x", Enumerable.Range(1, 63).Select(Function(l) If(l = 61, "3000", If(l = 63, "1", "0"))))
        ' Background thread, so the listener loop never keeps the test process alive.
        Dim t As New Threading.Thread(AddressOf ServidorSmtp) With {.IsBackground = True}
        t.Start()
        Iniciar()
    End Sub

    Public Sub Iniciar()
        host = New ServicoOnline
        ' OnStart is protected and reached by reflection. The outer array holds Invoke's argument
        ' list, whose single element is the empty args array. The sleep gives startup a moment to
        ' begin.
        host.GetType.GetMethod("OnStart", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(host, {New String() {}})
        Threading.Thread.Sleep(500)
    End Sub

    Public Sub Parar()
        host.GetType.GetMethod("OnStop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(host, Nothing)
    End Sub

    Public ReadOnly Property Online As Online
        Get
            ' The service's Online object, read from a non-public field of the host. Kernel and
            ' the clock lookups below build on it.
            Return CType(Campo(host, "oONLINE"), Online)
        End Get
    End Property

    Public ReadOnly Property Kernel As Kernel7x.Alternativo
        Get
            Return CType(Campo(Online, "oKernel"), Kernel7x.Alternativo)
        End Get
    End Property

    ' The kernel thread of the clock with this code.
    Public Function Relogio(codigo As String) As Kernel7x.Equipamento
        For Each eq In CType(Campo(Online, "equipamentos"), IEnumerable)
            ' Matches by Codigo as a string, then asks the kernel for the equipment at that
            ' entry's ThreadIndex. Returns Nothing when no entry matches.
            If Campo(eq, "Codigo").ToString = codigo Then Return Kernel.Equipamento(CInt(Campo(eq, "ThreadIndex")))
        Next
        Return Nothing
    End Function

    ' Appends lines to a file of the clock with code 1 (the clock takes .on and .off lines as it reads them).
    Public Sub Relogio1(tipo As String, ParamArray linhas() As String)
        ' AppendAllLines creates the file when it is missing, so repeated calls queue further
        ' lines.
        File.AppendAllLines(Pasta & "Kernel7x/h7x001." & tipo, linhas)
    End Sub

    ' What the clock with code 1 was sent.
    Public Function Log1() As String
        ' Returns "" until the clock has written its log, so callers can poll with Contains.
        Return If(File.Exists(Pasta & "Kernel7x/h7x001.log"), File.ReadAllText(Pasta & "Kernel7x/h7x001.log"), "")
    End Function

    Public Function ThreadDe(codigo As String) As Integer
        For Each eq In CType(Campo(Online, "equipamentos"), IEnumerable)
            If Campo(eq, "Codigo").ToString = codigo Then Return CInt(Campo(eq, "ThreadIndex"))
        Next
        ' -1 when no equipment has this code.
        Return -1
    End Function

    ''' <summary>
    ''' Tries the exact name among public and non-public instance fields, then the "_"-prefixed name
    ''' among non-public fields only.
    ''' </summary>
    Public Shared Function Campo(o As Object, nome As String) As Object
        ' WithEvents variables keep their value in a field named with a leading "_".
        Dim f = If(o.GetType.GetField(nome, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance),
                   o.GetType.GetField("_" & nome, BindingFlags.NonPublic Or BindingFlags.Instance))
        Return f.GetValue(o)
    End Function

    Public Sub Executa(sql As String)
        ' A new connection per call, so reads see whatever the service has committed by then.
        Using c As New SqliteConnection("Data Source=" & Pasta & "psec.dat")
            c.Open()
            Using cmd = c.CreateCommand()
                cmd.CommandText = sql
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Public Function Consulta(sql As String) As DataTable
        Using c As New SqliteConnection("Data Source=" & Pasta & "psec.dat")
            c.Open()
            Using cmd = c.CreateCommand()
                cmd.CommandText = sql
                Dim dt As New DataTable
                dt.Load(cmd.ExecuteReader())
                Return dt
            End Using
        End Using
    End Function

    ' Waits up to the given seconds for a condition.
    Public Shared Function Espera(condicao As Func(Of Boolean), segundos As Integer) As Boolean
        ' Polls every 100 ms. The condition is evaluated once more after the deadline, so a
        ' condition that turns true at the last moment still counts.
        Dim fim = Now.AddSeconds(segundos)
        While Not condicao() AndAlso Now < fim
            Threading.Thread.Sleep(100)
        End While
        Return condicao()
    End Function

    ' A tiny SMTP server that keeps each message's text.
    Private Sub ServidorSmtp()
        While True
            Dim cliente As TcpClient
            Try
                ' Stopping the listener in Dispose makes AcceptTcpClient throw SocketException,
                ' which ends this thread.
                cliente = smtp.AcceptTcpClient()
            Catch ex As SocketException
                Return
            End Try
            ' Serves one client at a time. NewLine is CRLF as SMTP replies need, and AutoFlush
            ' sends each reply at once.
            Using cli = cliente, s = cli.GetStream(), r As New StreamReader(s), w As New StreamWriter(s) With {.AutoFlush = True, .NewLine = vbCrLf}
                w.WriteLine("220 teste")
                Dim texto As New Text.StringBuilder
                Do
                    Dim l = r.ReadLine()
                    If l Is Nothing OrElse l.StartsWith("QUIT") Then Exit Do
                    If l.StartsWith("DATA") Then
                        w.WriteLine("354 ok")
                        Do
                            l = r.ReadLine()
                            If l = "." Then Exit Do
                            texto.AppendLine(l)
                        Loop
                        SyncLock Emails : Emails.Add(texto.ToString) : End SyncLock
                    End If
                    ' Every command line, including the end of DATA, gets "250 ok", so any client
                    ' sequence is accepted.
                    w.WriteLine("250 ok")
                Loop
                w.WriteLine("221 ok")
            End Using
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stops the service first and then the SMTP listener. The fixture is disposed once, after
        ' the last test of the collection.
        Parar()
        smtp.Stop()
    End Sub
End Class

''' <summary>
''' Binds the "Servico" collection name to one shared Servico for every test class marked with it.
''' xUnit runs the tests of one collection one after another.
''' </summary>
<CollectionDefinition("Servico")>
Public Class ColecaoServico
    Implements ICollectionFixture(Of Servico)
End Class
