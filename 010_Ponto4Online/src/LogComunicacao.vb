' Writes communication traffic as timestamped lines to a file in a LogComunicacao folder under the
' application path, creating the folder when an instance is built. The file name comes from the
' minute of construction, so instances created in the same minute append to one file. The detailed
' SalvarLinha builds a fixed-width access record and passes it to the simpler one, tagged as
' received.
Imports System.IO
Imports System.Text

Public Class LogComunicacao
    Enum TipoRegistro
        Recebidos = 0
        Enviados = 1
        Evento = 2
    End Enum

    Private nome_arquivo As String

    Sub New()
        SyncLock GetType(LogComunicacao)
            If Not Directory.Exists(Online.CaminhoAplicacao + "LogComunicacao\") Then
                Directory.CreateDirectory(Online.CaminhoAplicacao + "LogComunicacao\")
            End If
        End SyncLock

        ' The name is taken once, so one instance keeps writing to the same file however long it
        ' lives.
        nome_arquivo = "log-comu " + Now.ToString("dd-MM-yyyy HH-mm") + ".txt"
    End Sub

    Sub SalvarLinha(ByVal tipo As TipoRegistro, ByVal dados As String)
        Dim str As New StringBuilder
        str.Append(Now.ToString("dd/MM/yyyy HH:mm:ss"))
        Select Case tipo
            Case TipoRegistro.Recebidos
                str.Append(" - IN  > ")
            Case TipoRegistro.Enviados
                str.Append(" - OUT > ")
            Case TipoRegistro.Evento
                str.Append(" - EVT > ")
        End Select
        str.Append(dados)

        ' This is the same lock as the constructor's, so folder creation and appends from
        ' different instances never overlap.
        SyncLock GetType(LogComunicacao)
            Using w As New StreamWriter(Online.CaminhoAplicacao + "LogComunicacao\" + nome_arquivo, True)
                w.WriteLine(str)
                w.Close()
            End Using
        End SyncLock
    End Sub

    Sub SalvarLinha(ByVal n_identificador As String, ByVal data As DateTime, ByVal hora As String, ByVal equipamento As Byte, ByVal master As Boolean, ByVal funcao As Byte, ByVal negado As Boolean, ByVal saida As Boolean, ByVal confirmado As Boolean)
        'Número do identificador
        Dim str As New StringBuilder
        ' The identifier is right-aligned in 20 characters, padded with zeros when numeric and
        ' with spaces otherwise; "123" becomes seventeen zeros then "123". Identifiers longer than
        ' 20 give StrDup a negative count.
        str.Append(StrDup(20 - n_identificador.Length, If(IsNumeric(n_identificador), "0"c, " "c)))
        str.Append(n_identificador)

        'Data
        str.Append(" "c)
        str.Append(data.ToString("dd/MM/yyyy"))

        'Hora 
        str.Append(" "c)
        str.Append(hora)

        'Entrada/Saida
        str.Append(" "c)
        If saida Then
            str.Append("S ")
        Else
            str.Append("E ")
        End If

        'Equ
        str.Append(equipamento.ToString("000"))
        str.Append(" "c)

        'Fun
        If funcao = 255 Then
            str.Append(StrDup(4, " "c))
        Else
            str.Append(funcao.ToString("000"))
            str.Append(" "c)
        End If

        'Master
        If master Then
            str.Append("1 ")
        Else
            str.Append("0 ")
        End If

        'Acesso Negado
        If negado Then
            str.Append("N ")
        Else
            str.Append("L ")
        End If

        'Confirmado
        If confirmado Then
            str.Append("1")
        Else
            str.Append("0")
        End If

        ' Every access record is logged with the IN marker.
        SalvarLinha(LogComunicacao.TipoRegistro.Recebidos, str.ToString)
    End Sub
End Class
