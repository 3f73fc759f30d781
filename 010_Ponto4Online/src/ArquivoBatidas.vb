Imports System.IO
Imports System.Text

''' <summary>
''' The punch file: every punch collected from a device is also appended, one line each, to
''' Batidas\yyyy-MM-dd.txt in the application folder.
''' </summary>
Class ArquivoBatidas

    Private linhas As New StringBuilder

    Public Sub InsereRegistro(ByVal Cracha As String, ByVal Data As Date, ByVal Hora As String, _
                              ByVal CodigoEquipamento As Integer, ByVal Saida As Boolean, ByVal Funcao As Integer)
        linhas.Append(Cracha.PadLeft(20, "0"c)).Append(" "c)
        linhas.Append(Data.ToString("dd/MM/yyyy")).Append(" "c).Append(Hora).Append(" "c)
        linhas.Append(If(Saida, "S", "E")).Append(" "c)
        linhas.Append(CodigoEquipamento.ToString("000")).Append(" "c)
        linhas.AppendLine(Funcao.ToString("000"))
    End Sub

    Public Sub Salvar()
        If linhas.Length = 0 Then Return
        SyncLock GetType(ArquivoBatidas)
            Directory.CreateDirectory(Online.CaminhoAplicacao & "Batidas\")
            File.AppendAllText(Online.CaminhoAplicacao & "Batidas\" & Now.ToString("yyyy-MM-dd") & ".txt", linhas.ToString, Encoding.GetEncoding(1252))
        End SyncLock
        linhas.Length = 0
    End Sub

End Class
