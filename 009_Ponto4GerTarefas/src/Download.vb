Imports System.IO
Imports System.Net

''' <summary>
''' Transfers in the background: an HTTP download (automatic update) and an FTP upload (remote
''' backup). Each ends by raising its event with the outcome; UltimoErro holds the exception of an
''' outcome OutroErro.
''' </summary>
Public Class Download

    ''' <summary>
    ''' What Enviar does when the remote folder already has a file with the upload's name. Renomear
    ''' picks the lowest free "_n" suffix. Sobrescrever keeps the name and stops counting the old
    ''' file toward the space limit.
    ''' </summary>
    Public Enum TipoAcaoArquivoExiste
        Renomear
        Sobrescrever
    End Enum

    ''' <summary>
    ''' Used only when the upload does not fit within Tamanho. AvisarErro reports
    ''' ErroArquivoRemotoCheio without touching the server. ApagarArquivosAntigos deletes remote
    ''' files, oldest timestamp first, until the file fits.
    ''' </summary>
    Public Enum TipoAcaoLmiteEsgotado
        AvisarErro
        ApagarArquivosAntigos
    End Enum

    ''' <summary>
    ''' ErroJaExiste is returned before any connection is made. ErroArquivoLocalInvalido covers
    ''' failures writing the local file. Of the outcomes Baixar returns, only ErroConectar and
    ''' OutroErro store UltimoErro.
    ''' </summary>
    Public Enum RespostaDownloadArquivo
        OK
        CanceladoPorUsuario
        ErroJaExiste
        ErroConectar
        ErroArquivoLocalInvalido
        OutroErro
    End Enum

    ''' <summary>
    ''' ErroConectar, ErroExcluirArquivosAntigos and OutroErro store UltimoErro.
    ''' ErroArquivoLocalInvalido means the local file does not exist.
    ''' </summary>
    Public Enum RespostaUploadArquivo
        OK
        CanceladoPorUsuario
        ErroArquivoLocalInvalido
        ErroArquivoRemotoCheio
        ErroExcluirArquivosAntigos
        ErroConectar
        OutroErro
    End Enum

    ''' <summary>
    ''' Both events are raised on the worker thread, so handlers run there rather than on the thread
    ''' that started the transfer.
    ''' </summary>
    Public Event TerminouTodoDownload(ByVal e As RespostaDownloadArquivo)
    Public Event TerminouTodoUpload(ByVal e As RespostaUploadArquivo)

    ''' <summary>
    ''' The same credentials go to the WebClient and to every FTP request built by Pedido.
    ''' </summary>
    Private credenciais As NetworkCredential
    ''' <summary>
    ''' Written by the worker threads and never cleared on success, so it keeps the last stored
    ''' error until another outcome overwrites it.
    ''' </summary>
    Private m_UltimoErro As Exception

    Public WriteOnly Property InformaCredenciais() As NetworkCredential
        Set(ByVal value As NetworkCredential)
            credenciais = value
        End Set
    End Property

    Public ReadOnly Property UltimoErro() As Exception
        Get
            Return m_UltimoErro
        End Get
    End Property

    ''' <summary>
    ''' Returns at once; the only result is the later TerminouTodoDownload event. As a background
    ''' thread it does not keep the process alive.
    ''' </summary>
    Public Sub IniciaDownload(ByVal url As String, ByVal destino As String)
        Dim t As New Threading.Thread(Sub() RaiseEvent TerminouTodoDownload(Baixar(url, destino)))
        t.IsBackground = True
        t.Start()
    End Sub

    ''' <summary>
    ''' remoto is the ftp:// address of the file. Tamanho is the space of the remote folder in MB
    ''' (0 for no limit); when the file does not fit, the oldest files are deleted or an error is
    ''' reported, as acao_limite says.
    ''' </summary>
    Public Sub IniciaUpload(ByVal remoto As String, ByVal local As String, ByVal Tamanho As Integer, ByVal acao_limite As TipoAcaoLmiteEsgotado, ByVal acao_existe As TipoAcaoArquivoExiste)
        ' Same pattern as IniciaDownload: Enviar runs on its own background thread and its result
        ' is raised through TerminouTodoUpload.
        Dim t As New Threading.Thread(Sub() RaiseEvent TerminouTodoUpload(Enviar(remoto, local, Tamanho, acao_limite, acao_existe)))
        t.IsBackground = True
        t.Start()
    End Sub

    ''' <summary>
    ''' The data is written to destino &amp; ".tmp" and moved to destino only after the whole file
    ''' has arrived, so destino never holds a partial download.
    ''' </summary>
    Private Function Baixar(ByVal url As String, ByVal destino As String) As RespostaDownloadArquivo
        Try
            If File.Exists(destino) Then Return RespostaDownloadArquivo.ErroJaExiste
            Using cliente As New WebClient
                cliente.Credentials = credenciais
                cliente.DownloadFile(url, destino & ".tmp")
            End Using
            File.Move(destino & ".tmp", destino)
            Return RespostaDownloadArquivo.OK
        Catch ex As WebException When TypeOf ex.InnerException Is IOException OrElse TypeOf ex.InnerException Is UnauthorizedAccessException
            Return RespostaDownloadArquivo.ErroArquivoLocalInvalido
        Catch ex As WebException When FalhaConexao(ex)
            m_UltimoErro = ex
            Return RespostaDownloadArquivo.ErroConectar
        Catch ex As Exception
            m_UltimoErro = ex
            Return RespostaDownloadArquivo.OutroErro
        End Try
    End Function

    Private Function Enviar(ByVal remoto As String, ByVal local As String, ByVal Tamanho As Integer, ByVal acao_limite As TipoAcaoLmiteEsgotado, ByVal acao_existe As TipoAcaoArquivoExiste) As RespostaUploadArquivo
        Try
            If Not File.Exists(local) Then Return RespostaUploadArquivo.ErroArquivoLocalInvalido

            Dim pasta As String = remoto.Substring(0, remoto.LastIndexOf("/"c) + 1)
            Dim nome As String = remoto.Substring(pasta.Length)

            ' Name, size and date of each remote file, from the listing in Unix form (permissions, links,
            ' owner, group, size, month, day, time or year, name) or DOS form (date, time, size or <DIR>, name).
            Dim arquivos As New List(Of Tuple(Of String, Long, Date))
            Using resposta As FtpWebResponse = Pedido(pasta, WebRequestMethods.Ftp.ListDirectoryDetails).GetResponse, leitor As New StreamReader(resposta.GetResponseStream)
                Do While Not leitor.EndOfStream
                    Dim campos() As String = leitor.ReadLine.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                    ' A Unix line such as "-rw-r--r-- 1 u g 2048 Jan 5 10:00 a.zip" starts with a
                    ' letter, while a DOS line starts with a date digit. The length test comes
                    ' first, so an empty line never indexes campos(0).
                    Dim unix As Boolean = campos.Length >= 9 AndAlso Not Char.IsDigit(campos(0)(0))
                    If campos.Length < 4 OrElse If(unix, campos(0).StartsWith("d"), campos(2) = "<DIR>") Then Continue Do
                    ' Fields from index 8 (Unix) or 3 (DOS) to the end form the name, rejoined
                    ' with single spaces.
                    Dim arq As String = String.Join(" ", campos, If(unix, 8, 3), campos.Length - If(unix, 8, 3))
                    Dim tam As Long = CLng(campos(If(unix, 4, 2))), data As Date
                    ' The date comes from a separate timestamp request per file, not from the
                    ' listing text.
                    Using r As FtpWebResponse = Pedido(pasta & arq, WebRequestMethods.Ftp.GetDateTimestamp).GetResponse
                        data = r.LastModified
                    End Using
                    arquivos.Add(Tuple.Create(arq, tam, data))
                Loop
            End Using

            If arquivos.Exists(Function(a) a.Item1 = nome) Then
                If acao_existe = TipoAcaoArquivoExiste.Renomear Then
                    Dim n As Integer = 1
                    ' Example: if "bk.zip" and "bk_1.zip" exist, n ends at 2 and the upload goes
                    ' as "bk_2.zip".
                    Do While arquivos.Exists(Function(a) a.Item1 = Path.GetFileNameWithoutExtension(nome) & "_" & n & Path.GetExtension(nome))
                        n += 1
                    Loop
                    nome = Path.GetFileNameWithoutExtension(nome) & "_" & n & Path.GetExtension(nome)
                Else
                    ' Removing the old entry keeps its size out of the sum and keeps it from being
                    ' deleted as an old file.
                    arquivos.RemoveAll(Function(a) a.Item1 = nome)
                End If
            End If

            If Tamanho > 0 Then
                ' The 1024L factors force Long arithmetic; Tamanho 2048 would overflow Integer.
                ' Example: Tamanho 100 gives 104857600 bytes.
                Dim limite As Long = Tamanho * 1024L * 1024L, tamanho_local As Long = New FileInfo(local).Length
                ' Sorted by date, oldest first, so index 0 is always the next file to delete.
                arquivos.Sort(Function(a, b) a.Item3.CompareTo(b.Item3))
                ' Example: limit 100 MB, remote files of 70 and 20 MB, local 30 MB: 120 exceeds
                ' 100, so the 70 MB file goes and 50 fits. If the local file alone exceeds the
                ' limit, every listed file is deleted before ErroArquivoRemotoCheio is returned.
                Do While tamanho_local + arquivos.Sum(Function(a) a.Item2) > limite
                    If acao_limite = TipoAcaoLmiteEsgotado.AvisarErro OrElse arquivos.Count = 0 Then Return RespostaUploadArquivo.ErroArquivoRemotoCheio
                    Try
                        ' A failed delete stops the upload; files deleted before it stay deleted.
                        Pedido(pasta & arquivos(0).Item1, WebRequestMethods.Ftp.DeleteFile).GetResponse.Close()
                    Catch ex As WebException
                        m_UltimoErro = ex
                        Return RespostaUploadArquivo.ErroExcluirArquivosAntigos
                    End Try
                    arquivos.RemoveAt(0)
                Loop
            End If

            Dim envio As FtpWebRequest = Pedido(pasta & nome, WebRequestMethods.Ftp.UploadFile)
            ' The request stream must be closed, by the end of Using, before GetResponse, or the
            ' upload is not finished.
            Using origem As FileStream = File.OpenRead(local), destino As Stream = envio.GetRequestStream
                origem.CopyTo(destino)
            End Using
            envio.GetResponse.Close()

            Return RespostaUploadArquivo.OK
        Catch ex As WebException When FalhaConexao(ex)
            m_UltimoErro = ex
            Return RespostaUploadArquivo.ErroConectar
        Catch ex As Exception
            m_UltimoErro = ex
            Return RespostaUploadArquivo.OutroErro
        End Try
    End Function

    ''' <summary>
    ''' FtpWebRequest objects cannot be reused, so each call builds a new one. A non-ftp address
    ''' fails the cast and ends as OutroErro.
    ''' </summary>
    Private Function Pedido(ByVal endereco As String, ByVal metodo As String) As FtpWebRequest
        Dim p As FtpWebRequest = CType(WebRequest.Create(endereco), FtpWebRequest)
        p.Method = metodo
        p.Credentials = credenciais
        Return p
    End Function

    Private Shared Function FalhaConexao(ByVal ex As WebException) As Boolean
        Return ex.Status = WebExceptionStatus.ConnectFailure OrElse ex.Status = WebExceptionStatus.NameResolutionFailure OrElse ex.Status = WebExceptionStatus.Timeout
    End Function

End Class
