Namespace HenryPrismaPrimme
    Public Class HenryPrismaPrimmeProtocolo

#Region "   Constantes"
        Private Const PC_STARTER_BYTE As Byte = 2           'Inicio da Trama STX
        Private Const PC_ENDER_BYTE As Byte = 3             'Fim da Trama ETX
        Private Const PC_INDICE_MSG_GALNELIA As String = "66"       'Índice fixo da mensagem enviado no início do buffer
        Private Const PC_SEPARADOR_BYTE As Byte = 43        '43 = Byte de separação +
        'Comandos Ponto4 Conhecidos
        Public Const PC_CMD_RECEBER_STATUS As String = "RQ"    'Comando que será enviado para o Rep Principal receber o status do equipamento
        Public Const PC_CMD_RECEBER_REGISTROS As String = "RR"    'Comando que será enviado para o Rep Principal receber os dados das Batidas
        'Status Possivéis
        Private Const PC_STATUS_QUANTIDADE_DIGITAIS As String = "D"
        Private Const PC_STATUS_QUANTIDADE_USUARIOS As String = "U"
        Private Const PC_STATUS_QUANTIDADE_REGISTROS As String = "R"
        Private Const PC_STATUS_QUANTIDADE_REGISTROS_NAO_COLETADOS As String = "RNC"
        Private Const PC_STATUS_QUANTIDADE_CARTOES As String = "C"
        Private Const PC_STATUS_EQUIPAMENTO_BLOQUEADO As String = "TP"
        Private Const PC_ERRO_VAZIO As String = "00"

#End Region

#Region "Métodos publicos e Comandos"

        Public Enum TiposStatus As Byte
            QuantidadeDigitais = 0 'Quantidade total de digitais cadastradas no equipamento
            QuantidadeUsuarios = 1 'Quantidade total de usuários cadastrados no equipamento
            QuantidadeRegistrosTotais = 2 'Quantidade total de registros (batidas) no equipamento
            QuantidadeRegistrosNaoColetados = 3 'Quantidade de registros (batidas) que ainda não foram coletados pelo PC de coleta
            QuantidadeCartoesCadastrados = 4 'Quantidade total de cartões cadastrados no equipamento
            EquipamentoBloqueado = 5 'Se o equipamento está bloqueado (não permite novas digitais ou acessos na catraca ou relógio de ponto)
        End Enum

        Public Function RetornarDadosBufferReceberRegistros(nsr As Integer, quantidadeRegistros As Integer) As String
            Dim buffer As New System.Text.StringBuilder

            ' Quantity goes before NSR, the reverse of the parameter order. Example: nsr 150,
            ' quantity 10 gives "N]10]150".
            buffer.Append("N]")
            buffer.Append(quantidadeRegistros)
            buffer.Append("]")
            buffer.Append(nsr)

            Return buffer.ToString
        End Function

        Public Function RetornarDadosBufferReceberStatus(status As TiposStatus) As String

            Select Case status
                Case TiposStatus.QuantidadeDigitais
                    Return PC_STATUS_QUANTIDADE_DIGITAIS
                Case TiposStatus.QuantidadeUsuarios
                    Return PC_STATUS_QUANTIDADE_USUARIOS
                Case TiposStatus.QuantidadeRegistrosTotais
                    Return PC_STATUS_QUANTIDADE_REGISTROS
                Case TiposStatus.QuantidadeRegistrosNaoColetados
                    Return PC_STATUS_QUANTIDADE_REGISTROS_NAO_COLETADOS
                Case TiposStatus.QuantidadeCartoesCadastrados
                    Return PC_STATUS_QUANTIDADE_CARTOES
                Case TiposStatus.EquipamentoBloqueado
                    Return PC_STATUS_EQUIPAMENTO_BLOQUEADO
                ' An empty result makes MontaBufferPadrao send the command with no data field.
                Case Else
                    Return ""
            End Select

        End Function

        ''' <summary>
        ''' Frame: STX, length, index, +, command, +, "00", then + and data if any, checksum, ETX.
        ''' Example: "RQ" with "U" has 10 message bytes, so the frame is 15 bytes.
        ''' </summary>
        Public Function MontaBufferPadrao(comandoEnviar As String, dadosEnviar As String) As Byte()
            Dim bufferEnviar As New List(Of Byte)


            'Adiciona o início do buffer
            MontarInicioBuffer(bufferEnviar, comandoEnviar)


            'Adiciona a mensagem a ser enviada com as possíveis conversões
            If dadosEnviar.Length <> 0 Then
                'Coloca o byte de separação
                bufferEnviar.Add(PC_SEPARADOR_BYTE)

                For i As Integer = 0 To dadosEnviar.Length - 1
                    'Adiciona os outros dados do buffer a ser enviado
                    bufferEnviar.Add(Asc(dadosEnviar(i)))
                Next
            End If

            'Adiciona o fim do buffer, com checksum
            MontarFimBuffer(bufferEnviar)


            'Retorna o buffer Prontinho :)
            Return bufferEnviar.ToArray
        End Function

        Public Function ConferirRetornoComunicacao(bufferRecebido As Byte()) As Boolean
            Dim inicio, fim As Integer
            Dim i As Integer
            Dim retorno As String
            Dim separadores As Integer

            'Verifica se o buffer é grande o suficiente para ser processado
            If bufferRecebido.Length < 9 Then Return False

            'Tira os 3 primeiro bytes, 0x02, 0x9E e 0X42)
            'O código de retorno vem depois do índice e do comando, após o segundo separador
            For i = 3 To bufferRecebido.Length - 1
                If bufferRecebido(i) = PC_SEPARADOR_BYTE Then
                    separadores += 1
                    If separadores = 2 Then
                        'Incrementa para pular o separador
                        inicio = i + 1
                        Exit For
                    End If
                End If
            Next

            'Como o PC recebe o protocolo do byte 0x02 ate o checksum, deve-se desconsiderar o CHECKSUM também.
            'pegar todos os bytes, desconsiderando o checksum e o 0x03
            retorno = ""
            ' Stops at Length - 3, leaving out the checksum and ETX at the last two positions.
            For fim = inicio To bufferRecebido.Length - 3
                'O separador indica o fim do código de retorno
                If bufferRecebido(fim) = PC_SEPARADOR_BYTE Then Exit For
                retorno &= Chr(bufferRecebido(fim))
            Next

            ' "00" becomes "", which is the only value that returns True. Any non-zero character
            ' counts as an error.
            retorno = TiraZerosEsquerda(retorno)


            'Retorno diferente de 00 indica erro
            If retorno <> "" Then
                Return False
            End If

            Return True
        End Function

        Public Function LimparBufferResposta(bufferComu As Byte()) As Byte()
            Dim novoBuffer(0) As Byte

            'Inicializa Variáveis
            Dim posicao As Integer
            Dim indice As Integer = 0

            'Passa por todas as informações retornadas, depois do 0x02 e dos 2 bytes de tamanho
            For posicao = 3 To bufferComu.Length - 3
                If bufferComu(posicao) = PC_SEPARADOR_BYTE Then
                    indice += 1

                    'Valida se é o terceiro separador, aí encontrou o inicio da mensagem
                    If indice = 3 Then Exit For
                End If
            Next

            'Significa que não achou o separador 3 vezes, ou seja, não tem nada a retornar
            If indice <> 3 Then
                'Significa que todo o buffer de retorno é de separador
                Array.Resize(novoBuffer, 0)
            Else
                'Incrementa para pular o separador 0x2B
                posicao += 1

                'Passa a variável indice a ter o tamanho do novo Array, sem o checksum e o byte final
                indice = bufferComu.Length - posicao - 2

                'Redefine o tamanho do novo array
                Array.Resize(novoBuffer, indice)

                'Copia para o novo buffer
                Array.Copy(bufferComu, posicao, novoBuffer, 0, indice)
            End If

            Return novoBuffer
        End Function

#End Region

#Region "   Montar Buffers a Enviar"
        Private Sub MontarInicioBuffer(arrayDestino As List(Of Byte), Comando As String, Optional MensagemFixa As String = "")
            ' Only the first two characters of MensagemFixa are used. It needs at least two.
            If MensagemFixa = "" Then
                'Usa o índice de mensagem padrão
                arrayDestino.Add(Asc(PC_INDICE_MSG_GALNELIA(0)))
                arrayDestino.Add(Asc(PC_INDICE_MSG_GALNELIA(1)))
            Else
                'Acrescenta o valor padrão recebido
                arrayDestino.Add(Asc(MensagemFixa(0)))
                arrayDestino.Add(Asc(MensagemFixa(1)))
            End If

            'Coloca o byte de separação
            arrayDestino.Add(PC_SEPARADOR_BYTE)

            'Adiciona o comando
            For i As Integer = 0 To Comando.Length - 1
                arrayDestino.Add(Asc(Comando(i)))
            Next

            'Coloca o byte de separação
            arrayDestino.Add(PC_SEPARADOR_BYTE)

            'Coloca o byte de vazio
            arrayDestino.Add(Asc(PC_ERRO_VAZIO(0)))
            arrayDestino.Add(Asc(PC_ERRO_VAZIO(1)))
        End Sub

        ''' <summary>
        ''' Length goes in as two bytes, low byte first, ahead of the message. The checksum is taken
        ''' before STX is added, so it covers the length and the message only. Then ETX is appended
        ''' after it. Example: 300 message bytes give 0x2C, 0x01.
        ''' </summary>
        Private Sub MontarFimBuffer(ByRef arrayDestino As List(Of Byte))
            Dim valorCheckSum As Byte
            Dim tamanhoMensagem As Integer = arrayDestino.Count

            'Coloca o tamanho do array no início
            arrayDestino.Insert(0, tamanhoMensagem \ 256)
            arrayDestino.Insert(0, tamanhoMensagem Mod 256)


            'O Checksum é calculado sobre o tamanho e a mensagem, sem o byte inicial
            'recebe o buffer com checksum
            valorCheckSum = CheckSum(arrayDestino.ToArray)
            'Adiciona o CheckSum
            arrayDestino.Add(valorCheckSum)


            'Coloca o byte inicial Stx = 2
            arrayDestino.Insert(0, PC_STARTER_BYTE)
            'Coloca o byte final Ext = 3
            arrayDestino.Add(PC_ENDER_BYTE)

        End Sub

        ''' <summary>
        ''' XOR of all bytes. The result stays within 0..255, so CByte never overflows. The array
        ''' must hold at least one byte.
        ''' </summary>
        Private Function CheckSum(bytes As Byte()) As Byte
            Dim valor As Integer = bytes(0)

            For i As Integer = 1 To bytes.Length - 1
                valor = valor Xor bytes(i)
            Next

            Return CByte(valor)
        End Function
#End Region

        ''' <summary>
        ''' Returns "" for empty or all-zero text. Example: "012" gives "12".
        ''' </summary>
        Public Function TiraZerosEsquerda(texto As String) As String
            Dim i As Integer

            For i = 0 To texto.Length - 1
                If texto.Substring(i, 1) <> "0" Then
                    Return texto.Substring(i)
                End If
            Next

            Return ""
        End Function
    End Class
End Namespace
