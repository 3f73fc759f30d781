' Listens on a TCP port bound to the host's first IPv4 address, using a background thread that
' polls for waiting connections every 200 ms. Each accepted connection is read once, its bytes up
' to the first zero become a string raised through ChegouDados, and the socket is closed.
' IniciarEscutarPorta must run first because it creates the listener. PararEscutarPorta sets the
' stop flag and waits for the thread, which stops the listener as it exits. ChegouDados handlers
' run on that listener thread.
Imports System.Net.Sockets
Imports System.Net
Imports System.Text
Imports Ponto4Online.Log

Class TCP

    Dim server As TcpListener
    Dim parar As Boolean
    Dim rodando_thread As Boolean
    Dim t As System.Threading.Thread

    Public Sub New()
        parar = False
    End Sub

    Public Event ChegouDados(Dados As String)

    Public Sub IniciarEscutarPorta(Porta As Integer)
        ' IPAddress.Parse throws if RetornaIPLocal returns an empty string, so no listener starts.
        server = New TcpListener(IPAddress.Parse(RetornaIPLocal()), Porta)
        server.Start()

        ' Cleared before the thread starts, so a PararEscutarPorta that comes before the thread
        ' runs still stops it.
        parar = False
        t = New Threading.Thread(AddressOf TestaDados)
        t.Start()
    End Sub


    Public Sub PararEscutarPorta()
        parar = True
        If Not IsNothing(t) Then
            ' After five seconds t is cleared anyway; the thread keeps going until its loop next
            ' checks parar.
            t.Join(5000)
        End If
        t = Nothing
    End Sub


    Private Sub TestaDados()
        rodando_thread = True
        Try
            Dim receivedBytes As Byte()
            Dim s As Socket
            Dim sb As StringBuilder
            Try
                sb = New StringBuilder
                Do Until parar
                    ' Polling Pending instead of blocking in AcceptSocket lets the loop notice
                    ' parar between connections.
                    If server.Pending Then
                        s = server.AcceptSocket()
                        Try
                            ReDim receivedBytes(s.ReceiveBufferSize - 1)
                            ' Takes only what a single Receive call returns, up to the buffer
                            ' size.
                            s.Receive(receivedBytes, s.ReceiveBufferSize, 0)

                            sb.Length = 0
                            For i As Integer = 0 To receivedBytes.GetUpperBound(0)
                                ' Each byte maps to one character, so the bytes 65, 66, 0, 67
                                ' yield "AB".
                                If receivedBytes(i) = 0 Then Exit For

                                sb.Append(Chr(receivedBytes(i)))
                            Next

                            RaiseEvent ChegouDados(sb.ToString)

                            s.Close()

                        Finally
                            If Not s Is Nothing Then
                                s.Dispose()
                            End If
                        End Try
                    End If

                    Threading.Thread.Sleep(200)
                Loop
            Catch ex As Exception
                GravaLog(ex)
            End Try
        Finally
            server.Stop()
        End Try
        rodando_thread = False
    End Sub


    Public Shared Function RetornaIPLocal() As String
        Dim ip As String = ""
        Dim HostName As String
        Dim MyIP As IPAddress()
        Dim x As Integer

        Try

            ' inicializando o hostname
            HostName = Dns.GetHostName()
            ' adicionando cada endereço IP 
            MyIP = Dns.GetHostAddresses(HostName)

            ' pegar o primeiro IPV4 para pegar o endereço
            For x = 0 To MyIP.Length - 1
                ' Only the dotted four-number form matches, so IPv6 addresses are skipped. A
                ' nonzero match length counts as True.
                If System.Text.RegularExpressions.Regex.Match(MyIP(x).ToString(), _
                                                              "\b\d{1,3}\.\d{1,3}\.\d{1,3}\.\d{1,3}\b").Length Then
                    ip = MyIP(x).ToString()
                    Exit For
                End If
            Next

            ' Empty when no IPv4 address is found, the same value the Catch returns on a DNS
            ' failure.
            Return ip
        Catch
            Return ""
        End Try
    End Function


End Class
