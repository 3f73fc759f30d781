Imports System.IO

Public Enum TipoOrdenacaoBatidas
    Funcionario = 0
End Enum

''' <summary>
''' Writes the punches of a period to a text file, one punch a line: the employee code right-aligned
''' with zeros, the date and the time (HHmm), with an optional separator between the fields.
''' </summary>
Public Class ExportarBatidas

    Public Const RETORNO_OK As Integer = 0
    Public Const RETORNO_CANCELADO As Integer = 1
    Public Const RETORNO_SEM_LAYOUT As Integer = 2
    Public Const RETORNO_CAMINHO_INVALIDO As Integer = 3

    Private Shared ReadOnly COLUNAS() As String = {"entrada1", "saida1", "entrada2", "saida2", "entrada3", "saida3", "entrada4", "saida4", "entrada5", "saida5"}

    ''' <summary>
    ''' codigo_funcionario: 0 n_identificador, 1 n_folha, 2 n_pis. tamanho_codigo: width of the code
    ''' field; 0 means no layout. formato_data: 0 ddMMyy, otherwise ddMMyyyy. separador: character code
    ''' written between the fields, 0 for none. exp_jornada_atraso: a time earlier than the one before
    ''' it in the same day belongs to a shift that passed midnight and is written with the next date.
    ''' hora_minuto_inicial: on the first day only punches from that minute of the day on (-1 for all).
    ''' The service runs unattended, so no progress or messages are shown, and an empty filter takes
    ''' every employee.
    ''' </summary>
    Public Function GerarBatidas(arquivo As String, data_inicial As DateTime, data_final As DateTime, _
                                 codigo_funcionario As Short, tamanho_codigo As Short, formato_data As Short, separador As Short, _
                                 exp_jornada_atraso As Boolean, hora_minuto_inicial As Short, ordenacao As TipoOrdenacaoBatidas, _
                                 exibir_progresso As Boolean, exibir_mensagens As Boolean, filtro_funcionarios As String) As Integer

        If tamanho_codigo <= 0 Then Return RETORNO_SEM_LAYOUT
        If String.IsNullOrEmpty(arquivo) Then Return RETORNO_CAMINHO_INVALIDO

        Dim campo_codigo As String = If(codigo_funcionario = 1, "n_folha", If(codigo_funcionario = 2, "n_pis", "n_identificador"))
        Dim sep As String = If(separador > 0, ChrW(separador).ToString, "")
        Dim linhas As New List(Of KeyValuePair(Of String, DateTime))

        Dim banco As New Dados(My.Application.Info.DirectoryPath & "\")
        Using tbl As DataTable = banco.RetornaTabela("select batidas.*, funcionarios." & campo_codigo & " as codigo from batidas, funcionarios where funcionarios.id = batidas.funcionario_id")

            For Each dr As DataRow In tbl.Rows

                Dim dia As Date = CDate(dr("data")).Date
                If dia < data_inicial.Date OrElse dia > data_final.Date Then Continue For

                Dim codigo As String = dr("codigo").ToString.Trim.PadLeft(tamanho_codigo, "0"c)
                Dim anterior As Integer = -1, data_batida As Date = dia

                For Each coluna As String In COLUNAS

                    Dim hora As String = dr(coluna).ToString.Trim
                    If hora = "" Then Continue For

                    Dim minutos As Integer = CInt(hora.Substring(0, 2)) * 60 + CInt(hora.Substring(3, 2))
                    If exp_jornada_atraso AndAlso minutos < anterior Then data_batida = dia.AddDays(1)
                    anterior = minutos

                    If data_batida = data_inicial.Date AndAlso minutos < hora_minuto_inicial Then Continue For

                    linhas.Add(New KeyValuePair(Of String, DateTime)(codigo, data_batida.AddMinutes(minutos)))

                Next

            Next

        End Using

        linhas.Sort(Function(a, b) If(a.Key = b.Key, a.Value.CompareTo(b.Value), String.CompareOrdinal(a.Key, b.Key)))

        Dim writer As StreamWriter
        Try
            writer = New StreamWriter(arquivo, False, System.Text.Encoding.GetEncoding(1252))
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is NotSupportedException
            Return RETORNO_CAMINHO_INVALIDO
        End Try

        Using writer
            For Each linha As KeyValuePair(Of String, DateTime) In linhas
                writer.WriteLine(linha.Key & sep & linha.Value.ToString(If(formato_data = 0, "ddMMyy", "ddMMyyyy")) & sep & linha.Value.ToString("HHmm"))
            Next
        End Using

        Return RETORNO_OK

    End Function

End Class
