' Declares a transport contract: open, close and test a connection, check for waiting data, send
' or receive byte buffers, and report records per packet.
Namespace Comunicacao
    Public Interface InterfaceComunicacao
        Function Conectar() As Boolean

        Sub Desconectar()

        Function TestarConexao() As Boolean

        Function TemDados() As Boolean

        Function EnviarDados(ByVal dados() As Byte) As Boolean

        Function ReceberDados(ByRef dados() As Byte, ByVal tamanho As Int32) As Boolean

        ReadOnly Property QuantidadeRegistrosPorPacote As Integer

    End Interface
End Namespace
