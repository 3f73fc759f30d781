Imports System.Globalization
Imports System.Threading
Imports Mono.Data.Sqlite
Imports Ponto4Online

''' <summary>
''' The service started on a fresh install folder with an Inner terminal (codigo 1, driven through the
''' EasyInner stand-in's files) and a Prisma time clock (codigo 2, the stand-in on TCP), as the host runs it.
''' </summary>
Public Class Servico
    Implements IDisposable

    ''' <summary>
    ''' A new GUID per fixture gives each run its own empty install folder, ending with "/".
    ''' </summary>
    Public ReadOnly Pasta As String = Path.Combine(Path.GetTempPath(), "ponto4-" & Guid.NewGuid.ToString("N")) & "/"
    Public ReadOnly Online As Online
    ''' <summary>
    ''' This field is writable because PrismaConexaoChegaAoOnline replaces the clock, and Dispose
    ''' must stop the current one.
    ''' </summary>
    Public Relogio As PrismaPrimme.Relogio
    ''' <summary>
    ''' The port is kept so a replacement clock listens where the cfg file points.
    ''' </summary>
    Public ReadOnly PortaRelogio As Integer

    Public Sub New()
        ' New threads, including the service's workers, use pt-BR for parsing and formatting
        ' dates.
        CultureInfo.DefaultThreadCurrentCulture = New CultureInfo("pt-BR")
        Microsoft.Win32.Registry.SetValue("HKEY_USERS\.DEFAULT\Control Panel\International", "sShortDate", "dd/MM/yyyy")
        Dim raiz = AppDomain.CurrentDomain.BaseDirectory
        ' This climbs from the test's base folder to the one holding db/schema.sql.
        While Not File.Exists(Path.Combine(raiz, "db", "schema.sql"))
            raiz = Path.GetDirectoryName(raiz)
        End While
        For Each p In {"InnerCom", "Prisma", "EasyInner"}
            Directory.CreateDirectory(Pasta & p)
        Next
        ' Online.Iniciar drives equipment code 1 as Inner because InnerCom/config001.ini exists.
        File.Copy(Path.Combine(raiz, "010_Ponto4Online", "src", "InnerCom", "config001.ini"), Pasta & "InnerCom/config001.ini")
        Environment.SetEnvironmentVariable("EASYINNER_DIR", Pasta & "EasyInner")
        ' Stored on the terminal while the service was off: an entry on 14/12/26 at 07:55.
        File.WriteAllText(Pasta & "EasyInner/inner001.off", "10 14 12 26 07 55 1234567890123456" & vbLf)
        ' The time clock holds one punch of the PIS 012345678901 on 13/12/2026 at 08:00.
        File.WriteAllText(Pasta & "afd.txt", "0000000013131220260800012345678901" & vbCrLf)
        Relogio = New PrismaPrimme.Relogio(0, Pasta & "afd.txt")
        Relogio.Iniciar()
        ' The port is read back after Iniciar and written into the device's cfg below.
        PortaRelogio = Relogio.Porta
        ' These are the keys HenryPrismaPrimmeOnline reads. DesativarICMP=1 turns off the ICMP
        ' check, and UltimoNSR=0 makes the first read start at NSR 1.
        File.WriteAllText(Pasta & "Prisma/00002.cfg", "IPEquipamento=127.0.0.1" & vbCrLf & "PortaTCP=" & PortaRelogio & vbCrLf & _
                          "DesativarICMP=1" & vbCrLf & "UltimoNSR=0" & vbCrLf & "TipoComunicacao=2" & vbCrLf & "EventosON=1" & vbCrLf)
        ' IPServidorManual makes Iniciar open the service endpoint on the loopback address. Ana's
        ' badge and PIS match the Inner and AFD records.
        Executa(File.ReadAllText(Path.Combine(raiz, "db", "schema.sql")) & _
                "insert into configs values ('IPServidorManual', '127.0.0.1'), ('OnlineUsarDataEquip', 'TRUE');" & _
                "insert into funcionarios (id, nome, n_identificador, n_pis) values (1, 'Ana', '1234567890123456', '012345678901');" & _
                "insert into equipamentos (id, codigo, tipo, tipo_com, porta_com) values (1, '1', 0, 2, 0), (2, '2', 20, 2, 0);")
        Online = New Online(Pasta)
        Online.Iniciar()
    End Sub

    Public Function Executa(ByVal sql As String) As DataTable
        Using c As New SqliteConnection("Data Source=" & Pasta & "psec.dat")
            c.Open()
            Using cmd = c.CreateCommand()
                cmd.CommandText = sql
                Dim dt As New DataTable
                ' The whole result is loaded. Statements with no result set give an empty table.
                dt.Load(cmd.ExecuteReader())
                Return dt
            End Using
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The service stops before the clock so its worker does not log failures against a missing
        ' device.
        Online.Finalizar()
        Relogio.Parar()
        Try
            Directory.Delete(Pasta, True)
        Catch ex As IOException
        End Try
    End Sub
End Class

Public Class DispositivosTests
    Implements IClassFixture(Of Servico)

    Private ReadOnly s As Servico

    Public Sub New(ByVal s As Servico)
        Me.s = s
    End Sub

    Private Shared Sub Espera(ByVal condicao As Func(Of Boolean), ByVal oque As String)
        ' This polls every 200 ms for up to 30 s, then fails with the label of what was awaited.
        Dim limite = Now.AddSeconds(30)
        While Not condicao()
            If Now > limite Then Assert.True(False, "Esperou: " & oque)
            Thread.Sleep(200)
        End While
    End Sub

    Private Function Terminal() As String
        Dim arquivo = s.Pasta & "EasyInner/inner001.log"
        ' This returns "" until the terminal has written its log.
        Return If(File.Exists(arquivo), File.ReadAllText(arquivo), "")
    End Function

    ''' <summary>A punch of Ana (funcionario 1) on that day at that time, in any column of batidas.</summary>
    Private Function Batida(ByVal data As Date, ByVal hora As String) As Boolean
        ' LIKE on the yyyy-MM-dd prefix matches a date stored with a time part. A row counts if
        ' any column equals hora.
        Return s.Executa("select * from batidas where funcionario_id = 1 and data like '" & data.ToString("yyyy-MM-dd") & "%'").Rows _
               .Cast(Of DataRow).Any(Function(r) r.ItemArray.Contains(hora))
    End Function

    <Fact>
    Public Sub InnerConectaEConfiguraPeloIni()
        Espera(Function() s.Online.RetornaStatusComunicacao(1), "Inner conectado")
        Espera(Function() Text.RegularExpressions.Regex.IsMatch(Terminal, "EnviarConfiguracoes online=1 padrao=\d+ teclado=1 rele1=1/5 rele2=0/5 tipo_leitor=0 leitor1=1 leitor2=0 lista=0 digitos=16"), "configuração online")
        Espera(Function() Terminal.Contains("EnviarFormasEntradasOnLine digitos=16 eco=1 forma=4"), "formas de entrada")
    End Sub

    <Fact>
    Public Sub InnerLeituraOnlineRecebeRespostaEViraBatida()
        Espera(Function() Terminal.Contains("EnviarFormasEntradasOnLine"), "Inner online")
        ' Function 7 keyed, then the badge.
        File.AppendAllText(s.Pasta & "EasyInner/inner001.on", "1 65 7" & vbLf)
        Espera(Function() Terminal.Contains("[   Funcao  07    Identifique-se ]"), "função pedida")
        ' The time is taken before the badge is sent. The check below also accepts the next minute
        ' in case the punch lands after a minute boundary.
        Dim agora = Now
        File.AppendAllText(s.Pasta & "EasyInner/inner001.on", "1 1 1234567890123456" & vbLf)
        Espera(Function() Terminal.Contains("LiberarCatracaEntrada" & vbLf & "EnviarMensagemTemporariaOnLine 0 [Ana             Entrada "), "resposta no terminal")
        Espera(Function() Batida(agora, agora.ToString("HH:mm")) OrElse Batida(agora, agora.AddMinutes(1).ToString("HH:mm")), "batida online")
    End Sub

    <Fact>
    Public Sub InnerRegistrosOfflineViramBatidas()
        Espera(Function() Batida(New Date(2026, 12, 14), "07:55"), "batida offline")
    End Sub

    <Fact>
    Public Sub InnerQuedaChegaAoOnline()
        Espera(Function() s.Online.RetornaStatusComunicacao(1), "Inner conectado")
        File.WriteAllText(s.Pasta & "EasyInner/inner001.down", "")
        ' The .down file makes the terminal fail until it is deleted. Both changes must reach
        ' Online's status.
        Espera(Function() Not s.Online.RetornaStatusComunicacao(1), "queda informada")
        File.Delete(s.Pasta & "EasyInner/inner001.down")
        Espera(Function() s.Online.RetornaStatusComunicacao(1), "Inner reconectado")
    End Sub

    <Fact>
    Public Sub PrismaRegistrosChegamComoAfdEViramBatidasPorPis()
        ' The file name follows the yyyy-MM-dd name Online.Iniciar gives the day's file of
        ' received lines.
        Dim recebidos = s.Pasta & "Recebidos/" & Now.ToString("yyyy-MM-dd") & ".txt"
        Espera(Function() File.Exists(recebidos) AndAlso File.ReadAllText(recebidos).Contains("0000000013131220260800012345678901"), "AFD recebido")
        Espera(Function() Batida(New Date(2026, 12, 13), "08:00"), "batida por PIS")
        ' A line that cannot be written to Recebidos is still stored; the failure is only logged.
        Directory.Delete(s.Pasta & "Recebidos", True)
        ' NSR 2 is appended. Because UltimoNSR is now 1, the next pass reads only this line.
        File.AppendAllText(s.Pasta & "afd.txt", "0000000023131220260900012345678901" & vbCrLf)
        Espera(Function() Batida(New Date(2026, 12, 13), "09:00"), "batida sem a pasta Recebidos")
        ' The folder is recreated so later writes to Recebidos have somewhere to go.
        Directory.CreateDirectory(s.Pasta & "Recebidos")
    End Sub

    <Fact>
    Public Sub PrismaConexaoChegaAoOnline()
        Espera(Function() s.Online.RetornaStatusComunicacao(2), "Prisma conectado")
        ' With the clock stopped, the next exchange fails and the worker reports the drop.
        s.Relogio.Parar()
        Espera(Function() Not s.Online.RetornaStatusComunicacao(2), "queda informada")
        ' The new clock listens on the same port, so the next pass of the worker reconnects with
        ' the unchanged cfg.
        s.Relogio = New PrismaPrimme.Relogio(s.PortaRelogio, s.Pasta & "afd.txt")
        s.Relogio.Iniciar()
        Espera(Function() s.Online.RetornaStatusComunicacao(2), "Prisma reconectado")
    End Sub
End Class
