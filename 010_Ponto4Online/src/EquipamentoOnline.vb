Public Interface EquipamentoOnline

    Sub IniciarOnline()

    Sub PararOnline()
    ''' <summary>
    ''' evento disparado ao chegar registro, passar estrutura de dados
    ''' </summary>
    Event RecebeuEvento(ByVal codigoEquipamento As String, ByVal linhaAfd As String)

    Event MudouEstadoConexao(ByVal codigoEquipamento As String, ByVal conectado As Boolean)

    Event GerouException(ByVal codigoEquipamento As String, ByVal excecao As Exception)

End Interface
