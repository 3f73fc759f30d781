' Wraps one database connection, picked from bc_config.ini in the given folder, and offers table
' reads, config lookups by name and single-field updates by row id. The constructor opens the
' connection once, and every later call uses that same oCONN. A write is built up in the
' connection in steps (start, where, fields, then Atualiza), so each write runs under SyncLock on
' oCONN. This keeps threads that share the object from mixing their statements. Reads take no
' lock.
Imports System.IO

''' <summary>
''' Database access of the task service, on the database of the folder it is given. The path must
''' end with a separator, because file names are appended to it directly. Without "bc_config.ini",
''' Access (psec.dat) is used.
''' </summary>
Public Class Dados

    ''' <summary>
    ''' Set once in the constructor; it is also the lock object for every write.
    ''' </summary>
    Private oCONN As Secullum.DBA.IDBConnection

    Public Sub New(sCaminhoAplicacao As String)

        Me.oCONN = Me.RetornaConexao(sCaminhoAplicacao)

    End Sub

    Private Function RetornaConexao(sCaminhoAplicacao As String) As Secullum.DBA.IDBConnection

        ' These defaults stand when the file is missing or lacks a key: Access, and the catalog
        ' name PontoSecullum4.
        Dim sTIPO_BANCO As String = "ACCESS", sSERVIDOR As String = "", sCONEXAO As String = ""
        Dim sNOME_BANCOS As String = "PontoSecullum4", sLINHA As String, sVALOR As String

        If File.Exists(sCaminhoAplicacao & "bc_config.ini") Then

            Using oREADER As New StreamReader(sCaminhoAplicacao & "bc_config.ini")

                Do While Not oREADER.EndOfStream

                    sLINHA = oREADER.ReadLine()
                    ' The value is the text after the first colon, trimmed, so "SERVIDOR: db01"
                    ' gives "db01". A line with no colon gives IndexOf -1, so the whole line
                    ' becomes the value.
                    sVALOR = sLINHA.Substring(sLINHA.IndexOf(":"c) + 1).Trim

                    ' Keys match case-insensitively, and a later line overrides an earlier one.
                    ' TIPO_BANCO and NOME_BANCOS are checked without a colon, so any line starting
                    ' with those letters counts.
                    If sLINHA.ToUpper.StartsWith("TIPO_BANCO") Then
                        sTIPO_BANCO = sVALOR.ToUpper
                    ElseIf sLINHA.ToUpper.StartsWith("SERVIDOR:") Then
                        sSERVIDOR = sVALOR
                    ElseIf sLINHA.ToUpper.StartsWith("CONEXAO:") Then
                        sCONEXAO = sVALOR
                    ElseIf sLINHA.ToUpper.StartsWith("NOME_BANCOS") Then
                        sNOME_BANCOS = sVALOR
                    End If

                Loop

            End Using

        End If

        Dim oBANCO As Secullum.DBA.IDBConnection

        ' The type was upper-cased, so "sql server" matches here too. Any other value, including
        ' one with a typo, falls through to Access.
        If sTIPO_BANCO = "SQL SERVER" Then
            ' CONEXAO is appended unchanged as extra connection-string options after the server
            ' and catalog.
            oBANCO = New Secullum.DBA.clsSQLSERVER("Data Source=" & sSERVIDOR & ";Initial Catalog=" & sNOME_BANCOS & ";" & sCONEXAO)
        ElseIf sTIPO_BANCO = "ORACLE" Then
            oBANCO = New Secullum.DBA.clsMS_ORACLE("Data Source=" & sSERVIDOR & ";" & sCONEXAO)
        Else
            oBANCO = New Secullum.DBA.clsACCESS("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sCaminhoAplicacao & "psec.dat;")
        End If

        oBANCO.TimeOutResposta = 3

        Return oBANCO

    End Function

    Public Function RetornaTabela(sql As String) As DataTable

        Return oCONN.RetornaTabela(sql, 0)

    End Function

    Public Function TemRegistros(SQL As String) As Boolean

        Return oCONN.TemRegistros(SQL, 0)

    End Function

    Public Function DataSQL(data As Date) As String

        Return oCONN.DataSQL(data)

    End Function

    ''' <summary>
    ''' Loads every configs row and compares names exactly and case-sensitively; the first match
    ''' wins. A missing name returns "", which looks the same as a stored empty value.
    ''' </summary>
    Public Function LerConfig(Config As String) As String

        Using oTAB As DataTable = Me.RetornaTabela("select nome, valor from configs")

            For Each oLINHA As DataRow In oTAB.Rows
                If oLINHA("nome").ToString = Config Then Return oLINHA("valor").ToString
            Next

        End Using

        Return ""

    End Function

    ''' <summary>
    ''' Updates the row when the name already exists and inserts it otherwise.
    ''' </summary>
    Public Sub SalvarConfig(Config As String, Valor As String)

        Dim bEXISTE As Boolean

        ' This lookup uses the same exact name match as LerConfig; it decides between an update
        ' and an insert.
        Using oTAB As DataTable = Me.RetornaTabela("select nome from configs")
            For Each oLINHA As DataRow In oTAB.Rows
                If oLINHA("nome").ToString = Config Then bEXISTE = True
            Next
        End Using

        SyncLock oCONN

            If bEXISTE Then
                oCONN.Inicia_Update("configs")
                oCONN.Insere_Where("nome", Config, Secullum.DBA.TiposCampos.xSTRING, "=")
            Else
                oCONN.Inicia_Insert("configs")
                oCONN.Insere_Campo("nome", Config, Secullum.DBA.TiposCampos.xSTRING)
            End If

            ' Added after either branch, so an update and an insert both set valor.
            oCONN.Insere_Campo("valor", Valor, Secullum.DBA.TiposCampos.xSTRING)
            oCONN.Atualiza()

        End SyncLock

    End Sub

    ''' <summary>
    ''' Stamps the date and time of the run, which the punch export reads back as its starting point.
    ''' </summary>
    Public Sub AtualizarUltimaExecucaoAgendaTarefa(id As Integer)

        Me.Atualizar("agenda_tarefas", id, "ultima_execucao", Now, Secullum.DBA.TiposCampos.DataHora)

    End Sub

    Public Sub AtualizarUltimaExecucaoAgendaComunicacao(id As Integer)

        Me.Atualizar("agenda_comunicacao", id, "ultima_execucao", Now, Secullum.DBA.TiposCampos.DataHora)

    End Sub

    Public Sub GravarResultadoAgendaTarefa(id As Integer, texto As String)

        Me.Atualizar("agenda_tarefas", id, "resultado", texto, Secullum.DBA.TiposCampos.xSTRING)

    End Sub

    Public Sub GravarResultadoAgendaComunicacao(id As Integer, texto As String)

        Me.Atualizar("agenda_comunicacao", id, "resultado", texto, Secullum.DBA.TiposCampos.xSTRING)

    End Sub

    ''' <summary>
    ''' Serves the four public wrappers: it sets one column of the row whose integer id matches.
    ''' When no row has that id, nothing is written. The wrappers pass Now, which is local machine
    ''' time.
    ''' </summary>
    Private Sub Atualizar(tabela As String, id As Integer, campo As String, valor As Object, tipo As Secullum.DBA.TiposCampos)

        ' The workers share this object, and the statement is built up in the connection.
        SyncLock oCONN
            oCONN.Inicia_Update(tabela)
            oCONN.Insere_Where("id", id, Secullum.DBA.TiposCampos.Inteiro, "=")
            oCONN.Insere_Campo(campo, valor, tipo)
            oCONN.Atualiza()
        End SyncLock

    End Sub

End Class
