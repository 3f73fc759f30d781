' Appends error reports and plain text lines to two text files under the application path. Both
' methods lock on the Log type, so concurrent calls write whole records one after another.
Imports System.IO

Friend Class Log
    Public Shared Sub GravaLog(ByVal Erro As Exception)
        SyncLock GetType(Log)
            Using w As New StreamWriter(Online.CaminhoAplicacao & "Log-Erros.txt", True)
                w.WriteLine(StrDup(30, "-"c))
                w.WriteLine(Now.ToString)
                w.WriteLine(Erro.Message)
                ' The full ToString, which includes inner exceptions, is written only when one
                ' exists; otherwise a blank line keeps every record the same number of lines.
                If Erro.InnerException IsNot Nothing Then
                    w.WriteLine(Erro.ToString)
                Else
                    w.WriteLine()
                End If
                w.WriteLine(Erro.Source)
                w.WriteLine(Erro.StackTrace)
                w.Close()
            End Using
        End SyncLock
    End Sub

    Public Shared Sub GravaLogSimples(ByVal texto As String)
        SyncLock GetType(Log)
            Using w As New StreamWriter(Online.CaminhoAplicacao & "Log.txt", True)
                w.WriteLine(Now.ToString & " - " & texto)
                w.Close()
            End Using
        End SyncLock
    End Sub
End Class
