Imports System.Net.Sockets

Namespace Comunicacao
    ''' <summary>
    ''' TCP/IP channel to one device. With usarICMP the device must answer a ping before the
    ''' connection is opened. ReceberDados waits up to the time limit for the whole count of bytes.
    ''' </summary>
    Public Class ComunicacaoTCP
        Implements InterfaceComunicacao

        ''' <summary>
        ''' In milliseconds, applied separately to the ping, the connect wait and each send or
        ''' receive, so Conectar with ICMP can take about twice this long.
        ''' </summary>
        Private Const TEMPO_LIMITE As Integer = 5000
        ''' <summary>
        ''' Only reported through QuantidadeRegistrosPorPacote.
        ''' </summary>
        Private Const REGISTROS_POR_PACOTE As Integer = 20

        Private ip As String
        Private porta As Integer
        Private usarICMP As Boolean
        ''' <summary>
        ''' Nothing whenever disconnected. EnviarDados and ReceberDados then fail inside their Try
        ''' and return False.
        ''' </summary>
        Private cliente As TcpClient

        Public Sub New(ByVal ip As String, ByVal porta As Integer, ByVal usarICMP As Boolean)
            Me.ip = ip
            Me.porta = porta
            Me.usarICMP = usarICMP
        End Sub

        Public Function Conectar() As Boolean Implements InterfaceComunicacao.Conectar
            ' Any earlier connection is closed first, so calling Conectar again reconnects. After
            ' any failure cliente is left Nothing.
            Desconectar()
            Try
                If usarICMP Then
                    Using ping As New Net.NetworkInformation.Ping
                        If ping.Send(ip, TEMPO_LIMITE).Status <> Net.NetworkInformation.IPStatus.Success Then Return False
                    End Using
                End If
                cliente = New TcpClient
                ' Waiting on ConnectAsync gives the connect a time limit. On timeout the client is
                ' closed, which ends the pending attempt.
                If Not cliente.ConnectAsync(ip, porta).Wait(TEMPO_LIMITE) Then
                    Desconectar()
                    Return False
                End If
                ' These limits apply to each Read and Write on the stream. A timed-out Read throws
                ' and ReceberDados returns False.
                cliente.ReceiveTimeout = TEMPO_LIMITE
                cliente.SendTimeout = TEMPO_LIMITE
                Return True
            Catch ex As Exception
                Desconectar()
                Return False
            End Try
        End Function

        Public Sub Desconectar() Implements InterfaceComunicacao.Desconectar
            If cliente IsNot Nothing Then cliente.Close()
            cliente = Nothing
        End Sub

        ''' <summary>
        ''' A connection closed by the device reads as readable with no data.
        ''' </summary>
        Public Function TestarConexao() As Boolean Implements InterfaceComunicacao.TestarConexao
            Try
                If cliente Is Nothing OrElse Not cliente.Connected Then Return False
                ' Poll with 0 microseconds returns at once, so this test never blocks.
                Return Not (cliente.Client.Poll(0, SelectMode.SelectRead) AndAlso cliente.Client.Available = 0)
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function TemDados() As Boolean Implements InterfaceComunicacao.TemDados
            ' Non-blocking: it only checks bytes already buffered by the socket.
            Return cliente IsNot Nothing AndAlso cliente.Available > 0
        End Function

        Public Function EnviarDados(ByVal dados() As Byte) As Boolean Implements InterfaceComunicacao.EnviarDados
            Try
                cliente.GetStream.Write(dados, 0, dados.Length)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function ReceberDados(ByRef dados() As Byte, ByVal tamanho As Integer) As Boolean Implements InterfaceComunicacao.ReceberDados
            Try
                ' With tamanho 0 the array is empty, the loop is skipped and the call returns
                ' True.
                Dim recebidos(tamanho - 1) As Byte
                Dim lidos As Integer = 0
                ' A Read may return fewer bytes than asked; for example, 16 bytes may arrive as 10
                ' then 6. A Read of 0 means the device closed the connection. dados is set only
                ' when every byte has arrived.
                While lidos < tamanho
                    Dim n = cliente.GetStream.Read(recebidos, lidos, tamanho - lidos)
                    If n <= 0 Then Return False
                    lidos += n
                End While
                dados = recebidos
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public ReadOnly Property QuantidadeRegistrosPorPacote As Integer Implements InterfaceComunicacao.QuantidadeRegistrosPorPacote
            Get
                Return REGISTROS_POR_PACOTE
            End Get
        End Property
    End Class
End Namespace
