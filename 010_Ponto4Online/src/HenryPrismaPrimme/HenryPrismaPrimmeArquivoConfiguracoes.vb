' Reads and rewrites single settings in a per-device key=value text file stored as
' Prisma\NNNNN.cfg under the application folder, with the device code zero-padded to five digits.
' The constructor fixes the root path and file path once. LerConfiguracao returns the value of the
' first line whose key matches case-insensitively. SalvarConfiguracao rebuilds the whole file in
' memory with that key's value replaced, then writes it back in the system default encoding; it
' only replaces existing keys and never adds one.
Namespace HenryPrismaPrimme

    Public Class HenryPrismaPrimmeArquivoConfiguracoes

        Private codigoEquipamento As String
        Private caminhoRaizAplicacao As String
        Private caminhoArquivoConfiguracoes As String

        Public Const CFG_IP_EQUIPAMENTO As String = "IPEquipamento"
        Public Const CFG_PORTA_TCP As String = "PortaTCP"
        Public Const CFG_DESATIVAR_ICMP As String = "DesativarICMP"
        Public Const CFG_ULTIMO_NSR As String = "UltimoNSR"
        Public Const CFG_TIPO_COMUNICACAO As String = "TipoComunicacao"
        Public Const CFG_REPORTAR_EVENTOS_ON As String = "EventosON"

        Enum TipoComunicacao As Byte
            Serial = 0
            Serial485 = 1
            TCPIP = 2
            WiFi = 3
            GPRS = 4
        End Enum

        Public Sub New(caminhoRaizAplicacao As String, codigoEquipamento As String)

            Me.codigoEquipamento = codigoEquipamento
            Me.caminhoRaizAplicacao = CorrigeCaminhoRaizAplicacao(caminhoRaizAplicacao)
            Me.caminhoArquivoConfiguracoes = RetornaCaminhoArquivoConfiguracoes()

        End Sub

        ''' <summary>
        ''' The file must already exist, or the reader throws.
        ''' </summary>
        Public Function LerConfiguracao(nomeConfiguracao As String) As String

            Using streamReader As New IO.StreamReader(caminhoArquivoConfiguracoes, System.Text.Encoding.Default)

                Dim linha As String
                Dim dadosConfiguracao() As String

                While Not streamReader.EndOfStream

                    linha = streamReader.ReadLine()

                    If Not String.IsNullOrEmpty(linha) Then

                        dadosConfiguracao = linha.Split("="c)

                        ' Keys are compared whole and case-insensitively with no trimming, so a
                        ' line starting with a space before UltimoNSR would not match.
                        If String.Compare(dadosConfiguracao(0), nomeConfiguracao, True) = 0 Then

                            ' Only the text between the first and second = is returned, e.g.
                            ' reading a from the line a=b=c gives b.
                            Return dadosConfiguracao(1)

                        End If

                    End If

                End While

            End Using

            Return ""

        End Function

        Public Sub SalvarConfiguracao(nomeConfiguracao As String, valorConfiguracao As String)

            Dim arquivo As New System.Text.StringBuilder()

            Using streamReader As New IO.StreamReader(caminhoArquivoConfiguracoes, System.Text.Encoding.Default)

                Dim linha As String
                Dim dadosConfiguracao() As String

                While Not streamReader.EndOfStream

                    linha = streamReader.ReadLine()

                    ' Empty lines are not copied, so saving also removes blank lines from the
                    ' file.
                    If Not String.IsNullOrEmpty(linha) Then

                        dadosConfiguracao = linha.Split("="c)

                        If String.Compare(dadosConfiguracao(0), nomeConfiguracao, True) = 0 Then

                            ' The key keeps its original spelling and case from the file, and
                            ' every matching line is rewritten, not only the first.
                            arquivo.AppendLine(String.Format("{0}={1}", dadosConfiguracao(0), valorConfiguracao))

                        Else

                            arquivo.AppendLine(linha)

                        End If

                    End If

                End While

            End Using

            ' False overwrites the file; the content was read fully into the builder first,
            ' because the reader had to be closed before the same path could be opened for
            ' writing.
            Using streamWriter As New IO.StreamWriter(caminhoArquivoConfiguracoes, False, System.Text.Encoding.Default)

                streamWriter.Write(arquivo.ToString())

            End Using

        End Sub

        Private Function CorrigeCaminhoRaizAplicacao(caminho As String) As String

            If caminho.EndsWith("\") = False Then
                caminho = caminho & "\"
            End If

            Return caminho

        End Function

        Private Function RetornaCaminhoArquivoConfiguracoes() As String

            Dim numeroEquipamento As Integer

            ' A non-numeric code leaves numeroEquipamento at 0, giving 00000.cfg; code 12 gives
            ' Prisma\00012.cfg.
            Integer.TryParse(codigoEquipamento, numeroEquipamento)

            Return caminhoRaizAplicacao & "Prisma\" & numeroEquipamento.ToString("00000") & ".cfg"

        End Function

    End Class

End Namespace
