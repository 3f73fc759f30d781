Imports System.IO
Imports Ponto4DLL
Imports Secullum.Traducao

''' <summary>
''' Reads a punch file by a positional layout and hands each punch to clsREGS_OFFLINE. Positions
''' are 1-based columns of the line; a field with position 0 is absent.
''' </summary>
Public Class ImportarArquivoTexto

    ''' <summary>
    ''' Fields: employee code, date, time, device number, function and NSR as (position, length);
    ''' formato_data and formato_hora are .NET patterns of the date and time fields (e.g. ddMMyy, HHmm);
    ''' only lines whose text at (pos_tipo_registro, tam_tipo_registro) equals tipo_registro are
    ''' punches when pos_tipo_registro is set; equipamento_padrao is the device of lines without a
    ''' device field. Unless nao_renomear, the file is renamed to .imp after the import. With
    ''' salvar_tabela_temporaria the punches go to the temporary table, where the integration picks
    ''' them up, instead of straight to the time cards. Lines that cannot be read and punches the
    ''' database refuses come back in extras ("cei;funcao;datahora;pis;matricula" each), or Nothing.
    ''' </summary>
    Public Sub Importar(arquivo As String, pos_codigo As Short, tam_codigo As Short, pos_data As Short, tam_data As Short, _
                        pos_hora As Short, tam_hora As Short, pos_equipamento As Short, tam_equipamento As Short, _
                        pos_funcao As Short, tam_funcao As Short, formato_data As String, formato_hora As String, _
                        pos_pis As Short, tam_pis As Short, equipamento_padrao As Byte, nao_renomear As Boolean, _
                        pos_nsr As Short, tam_nsr As Short, nsr_padrao As String, _
                        pos_tipo_registro As Short, tam_tipo_registro As Short, tipo_registro As String, _
                        tipo_codigo As TipoCampoImportacao, salvar_tabela_temporaria As Boolean, ByRef idx_tipo_codigo As Short, _
                        filtro As String, ByRef MensagemResultado As String, ByRef extras As Object)

        Dim regs As New clsREGS_OFFLINE
        Dim rejeitados As New List(Of String)
        Dim tradutor As New Traducao
        tradutor.CaminhoApp = My.Application.Info.DirectoryPath & "\"
        tradutor.LerArquivoIdioma()

        idx_tipo_codigo = CShort(tipo_codigo)

        For Each linha As String In File.ReadAllLines(arquivo, System.Text.Encoding.GetEncoding(1252))

            If linha.Trim = "" Then Continue For
            If pos_tipo_registro > 0 AndAlso Campo(linha, pos_tipo_registro, tam_tipo_registro) <> tipo_registro Then Continue For

            Dim codigo As String = Campo(linha, pos_codigo, tam_codigo)
            Dim funcao As String = Campo(linha, pos_funcao, tam_funcao)
            Dim data As Date, hora As Date
            Dim tipo As TipoCampoImportacao = tipo_codigo

            If pos_pis > 0 AndAlso Campo(linha, pos_pis, tam_pis) <> "" Then
                codigo = Campo(linha, pos_pis, tam_pis)
                tipo = TipoCampoImportacao.Pis
            End If

            If codigo = "" OrElse _
               Not Date.TryParseExact(Campo(linha, pos_data, tam_data), formato_data, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, data) OrElse _
               Not Date.TryParseExact(Campo(linha, pos_hora, tam_hora), formato_hora, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, hora) Then
                rejeitados.Add(";" & funcao & ";" & linha.Trim & ";" & If(tipo = TipoCampoImportacao.Pis, codigo, "") & ";" & If(tipo = TipoCampoImportacao.Pis, "", codigo))
                Continue For
            End If

            Dim equipamento As Short = equipamento_padrao
            If pos_equipamento > 0 Then equipamento = CShort(Val(Campo(linha, pos_equipamento, tam_equipamento)))
            Dim nsr As String = If(pos_nsr > 0, Campo(linha, pos_nsr, tam_nsr), nsr_padrao)

            regs.IncluirRegistro(data, hora.ToString("HH:mm"), codigo, equipamento, False, funcao, nsr, tipo, -1)

        Next

        If salvar_tabela_temporaria Then
            regs.SalvarTemporariamente()
        Else
            regs.ImportaBatidas(False)
            For i As Integer = 0 To regs.TotalRejeitados - 1
                rejeitados.Add(regs.Rejeitado(i))
            Next
        End If

        If Not nao_renomear Then
            Dim destino As String = Path.ChangeExtension(arquivo, ".imp")
            If File.Exists(destino) Then File.Delete(destino)
            File.Move(arquivo, destino)
        End If

        extras = If(rejeitados.Count > 0, rejeitados.ToArray, Nothing)
        MensagemResultado = tradutor.TraduzPalavra("Importação concluída", False, False)

    End Sub

    Private Shared Function Campo(linha As String, posicao As Short, tamanho As Short) As String

        If posicao <= 0 OrElse posicao > linha.Length Then Return ""
        Return linha.Substring(posicao - 1, Math.Min(tamanho, linha.Length - posicao + 1)).Trim

    End Function

End Class
