''' <summary>
''' Tipo de dados para a comunicação do servidor com os clientes
''' </summary>
Public Structure DadosCelula
    ''' <summary>
    ''' One cell of a row returned through LinhaDadosRetorno; a value whose type the WCF
    ''' serializer does not know fails when sent.
    ''' </summary>
    Public NomeColuna As String
    Public ValorColuna As Object
End Structure

''' <summary>
''' Final result passed to FimComunicacao.
''' </summary>
Public Structure RespostaComunicacao
    Public Erro As Boolean
    Public Mensagem As String
End Structure
