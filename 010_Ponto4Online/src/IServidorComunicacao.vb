Imports System.ServiceModel

''' <summary>
''' The callback contract needs a session-capable duplex binding.
''' </summary>
<ServiceContract(CallbackContract:=GetType(IComunicacaoCallback), SessionMode:=SessionMode.Required)> _
      Public Interface IServidorComunicacao

    ''' <summary>
    ''' Takes no equipment code, so the signature does not say which work it targets; with sessions
    ''' required, any such link has to come from per-session state on the service.
    ''' </summary>
    <OperationContract()> _
    Sub Cancelar()

    ''' <summary>
    ''' Not marked one-way, so the client waits for this call to return. Because it returns nothing,
    ''' any data can only come back through the callback contract declared below.
    ''' </summary>
    <OperationContract()> _
    Sub IniciarEnviarDataHora(ByVal CodigoEquipamento As String)

    ''' <summary>
    ''' All three tables travel in the same request message, so their combined size counts against
    ''' the binding's message limits.
    ''' </summary>
    <OperationContract()> _
    Sub IniciarEnviarListaAcesso(ByVal CodigoEquipamento As String, ByVal Pessoas As DataTable, ByVal Horarios As DataTable, ByVal Periodos As DataTable)

    <OperationContract()> _
    Sub IniciarEnviarSirenes(ByVal CodigoEquipamento As String, ByVal Sirenes As DataTable)

    <OperationContract()> _
    Sub IniciarEnviarFeriados(ByVal CodigoEquipamento As String, ByVal Feriados As DataTable)

    <OperationContract()> _
    Sub IniciarEnviarMensagensEspecificas(ByVal CodigoEquipamento As String, ByVal Mensagens As DataTable)

    <OperationContract()> _
    Sub IniciarEnviarFuncoes(ByVal CodigoEquipamento As String, ByVal Funcoes As DataTable)

    <OperationContract()> _
    Sub IniciarReceberRegistros(ByVal CodigoEquipamento As String)

    <OperationContract()> _
    Sub IniciarListarDigitais(ByVal CodigoEquipamento As String)

    <OperationContract()> _
    Sub IniciarApagarTodasDigitais(ByVal CodigoEquipamento As String)

    <OperationContract()> _
    Sub IniciarApagarDigitais(ByVal CodigoEquipamento As String, ByVal Lista As DataTable)

    <OperationContract()> _
    Sub IniciarReceberDigitais(ByVal CodigoEquipamento As String, ByVal Lista As DataTable)

    <OperationContract()> _
    Sub IniciarEnviarDigitais(ByVal CodigoEquipamento As String, ByVal Lista As DataTable)

    <OperationContract()> _
    Sub IniciarEnviarEmpregadorOrion6(ByVal CodigoEquipamento As String, ByVal Empregador As DataTable)

    <OperationContract()> _
    Sub IniciarEnviarFuncionariosOrion6(ByVal CodigoEquipamento As String, ByVal Funcionarios As DataTable)

    ''' <summary>
    ''' Unlike IniciarReceberRegistros, this one also takes a Date, which is sent to the service
    ''' along with the equipment code.
    ''' </summary>
    <OperationContract()> _
    Sub IniciarReceberRegistrosOrion6(ByVal CodigoEquipamento As String, ByVal Data As Date)

    ''' <summary>
    ''' Unlike the other operations, this one takes a numeric id instead of the equipment code
    ''' string.
    ''' </summary>
    <OperationContract()> _
    Function RetornaStatusComunicacao(ByVal EquipamentoId As Integer) As Boolean

End Interface 'IServidorComunicacao

''' <summary>
''' One-way calls: the server does not wait for the client and gets no fault back from its
''' handlers.
''' </summary>
Public Interface IComunicacaoCallback

    ''' <summary>
    ''' Atual and Total are separate integers, so the client can compute a fraction itself; nothing
    ''' in the contract enforces that Atual stays within Total.
    ''' </summary>
    <OperationContract(IsOneWay:=True)> _
    Sub Progresso(ByVal Mensagem As String, ByVal Atual As Integer, ByVal Total As Integer)

    ''' <summary>
    ''' Each call carries one row as an array of DadosCelula.
    ''' </summary>
    <OperationContract(IsOneWay:=True)> _
    Sub LinhaDadosRetorno(ByVal Linha() As DadosCelula)

    ''' <summary>
    ''' Carries a single RespostaComunicacao.
    ''' </summary>
    <OperationContract(IsOneWay:=True)> _
    Sub FimComunicacao(ByVal Resultado As RespostaComunicacao)

End Interface 'IComunicacaoCallback
