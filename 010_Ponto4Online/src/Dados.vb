' Opens the application's database connection from an optional bc_config.ini beside the
' application and offers thin query and settings helpers over it. New calls RetornaConexao with
' Online.CaminhoAplicacao, which parses the ini into a database type, server, connection text and
' catalog name, then builds an Access, SQL Server or Oracle connection object. The query, settings
' and boolean helpers all go through the one shared oCONN field. LerConfig and SalvarConfig read
' and upsert name/value rows of the configs table. Descodifica_BCConfig turns the encoded -X ini
' values back into text before they join the connection string.
Imports System.IO

Class Dados

    ''' <summary>
    ''' Set once by New and shared by every helper; it is never Nothing after construction succeeds,
    ''' because New throws otherwise.
    ''' </summary>
    Private oCONN As Secullum.DBA.IDBConnection

    Public Sub New()

        Me.oCONN = Me.RetornaConexao(Online.CaminhoAplicacao)

        ' Oracle without the Microsoft provider has no connection here.
        If Me.oCONN Is Nothing Then
            Throw New InvalidOperationException("Sem o cliente da Oracle não há como conectar: bc_config.ini deve ter PROVEDOR: MICROSOFT")
        End If

    End Sub

    ''' <summary>
    ''' Paths are concatenated directly, so sCaminhoAplicacao must already end with a path
    ''' separator. With no ini file, or with an absent or unrecognised TIPO_BANCO, it falls back to
    ''' the Access file psec.dat in the same folder.
    ''' </summary>
    Public Function RetornaConexao(sCaminhoAplicacao As String) As Secullum.DBA.IDBConnection

        Dim bTemConfig As Boolean

        Dim bTemOracle As Boolean

        Dim oBANCO As Secullum.DBA.IDBConnection = Nothing

        Dim sCONEXAO As String,
            sSERVIDOR As String,
            sNOME_BANCOS As String

        Dim bTIPO_BANCO As Byte, sLINHA As String

        Dim bb As Boolean

        bTemConfig = File.Exists(sCaminhoAplicacao & "bc_config.ini")

        If bTemConfig Then

            bTIPO_BANCO = 0

            sSERVIDOR = ""
            sCONEXAO = ""
            ' These defaults hold when the ini has no SERVIDOR, CONEXAO or NOME_BANCOS line;
            ' NOME_BANCOS becomes the SQL Server Initial Catalog.
            sNOME_BANCOS = "PontoSecullum4"

            Using oREADER As New StreamReader(sCaminhoAplicacao & "bc_config.ini")

                sLINHA = ""

                Do While Not oREADER.EndOfStream

                    sLINHA = oREADER.ReadLine()

                    ' Blank lines and lines beginning with # are skipped; a later line with the
                    ' same key overwrites an earlier one.
                    If Not (sLINHA.Trim = "" OrElse sLINHA.Substring(0, 1) = "#") Then

                        bb = sLINHA.ToUpper.StartsWith("TIPO_BANCO")

                        If bb Then

                            ' The value is everything after the first colon, trimmed and compared
                            ' case-insensitively; on a line with no colon IndexOf gives -1, so the
                            ' whole line becomes the value.
                            If sLINHA.Substring(sLINHA.IndexOf(":"c) + 1).ToUpper.Trim = "ACCESS" Then
                                bTIPO_BANCO = 0
                            ElseIf sLINHA.Substring(sLINHA.IndexOf(":"c) + 1).ToUpper.Trim = "SQL SERVER" Then
                                bTIPO_BANCO = 1
                            ElseIf sLINHA.Substring(sLINHA.IndexOf(":"c) + 1).ToUpper.Trim = "ORACLE" Then
                                bTIPO_BANCO = 2
                            End If

                        ElseIf sLINHA.ToUpper.StartsWith("SERVIDOR-X") Then

                            sSERVIDOR = Me.Descodifica_BCConfig(sLINHA.Substring(sLINHA.IndexOf(":"c) + 1).Trim)

                        ElseIf sLINHA.ToUpper.StartsWith("SERVIDOR") Then

                            sSERVIDOR = sLINHA.Substring(sLINHA.IndexOf(":"c) + 1).Trim

                        ElseIf sLINHA.ToUpper.StartsWith("CONEXAO-X") Then

                            sCONEXAO = Me.Descodifica_BCConfig(sLINHA.Substring(sLINHA.IndexOf(":"c) + 1).Trim)

                        ElseIf sLINHA.ToUpper.StartsWith("CONEXAO") Then

                            sCONEXAO = sLINHA.Substring(sLINHA.IndexOf(":"c) + 1).Trim

                        ElseIf sLINHA.ToUpper.StartsWith("NOME_BANCOS") Then

                            sNOME_BANCOS = sLINHA.Substring(sLINHA.IndexOf(":"c) + 1).Trim

                        ElseIf sLINHA.ToUpper.StartsWith("PROVEDOR") Then    'NOVO (ORACLE)

                            ' Oracle is used only when a PROVEDOR line says MICROSOFT.
                            ' Otherwise this method returns Nothing, and New refuses it.
                            bb = sLINHA.Substring(sLINHA.IndexOf(":"c) + 1).ToUpper.Trim = "MICROSOFT"

                            If bb Then
                                bTemOracle = True
                            End If

                        End If

                    End If

                Loop

                oREADER.Close()

            End Using

            If bTIPO_BANCO = 0 Then

                oBANCO = New Secullum.DBA.clsACCESS("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sCaminhoAplicacao & "psec.dat;")

            ElseIf bTIPO_BANCO = 1 Then

                ' sCONEXAO is appended verbatim after the catalog, e.g. server srv1 with the
                ' default catalog gives Data Source=srv1;Initial Catalog=PontoSecullum4; followed
                ' by the CONEXAO text.
                oBANCO = New Secullum.DBA.clsSQLSERVER("Data Source=" & sSERVIDOR & ";Initial Catalog=" & sNOME_BANCOS & ";" & sCONEXAO)

            ElseIf bTIPO_BANCO = 2 And bTemOracle Then

                ' The Oracle string takes no catalog, so NOME_BANCOS is not used here.
                oBANCO = New Secullum.DBA.clsMS_ORACLE("Data Source=" & sSERVIDOR & ";" & sCONEXAO)

            ElseIf bTIPO_BANCO = 2 And bTemOracle = False Then
                'SEM O CLIENTE DA ORACLE NAO HA COMO CONECTAR
                oBANCO = Nothing

            End If

        Else

            oBANCO = New Secullum.DBA.clsACCESS("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sCaminhoAplicacao & "psec.dat;")

        End If

        If Not IsNothing(oBANCO) Then
            ' Applied to every connection this method returns; the Nothing case is skipped so that
            ' New can detect and reject it.
            oBANCO.TimeOutResposta = 3
        End If

        Return oBANCO

    End Function

    Public Function RetornaTabela(sql As String) As DataTable

        Return oCONN.RetornaTabela(sql, 0)

    End Function

    Public Function LerConfig(Config As String) As String

        ' Single quotes in the name are doubled so it stays inside the SQL literal, e.g. O'x
        ' becomes 'O''x'.
        Using oTAB As DataTable = Me.RetornaTabela("select valor from configs where nome = '" & Config.Replace("'", "''") & "'")

            ' An empty string comes back when no row matches or the stored value is empty or
            ' DBNull, so callers cannot tell a missing setting from an empty one.
            If oTAB.Rows.Count > 0 Then
                If Not String.IsNullOrEmpty(oTAB.Rows(0)(0).ToString) Then
                    Return oTAB.Rows(0)(0).ToString
                End If

            End If

        End Using

        Return ""

    End Function

    Public Sub SalvarConfig(Config As String, Valor As String)

        ' The lookup only decides between an update filtered by nome and an insert that also
        ' writes nome; the rows themselves are not read.
        Using oTAB As DataTable = Me.RetornaTabela("select valor from configs where nome = '" & Config.Replace("'", "''") & "'")

            If oTAB.Rows.Count > 0 Then
                oCONN.Inicia_Update("configs")
                oCONN.Insere_Where("nome", Config, Secullum.DBA.TiposCampos.xSTRING, "=")
            Else
                oCONN.Inicia_Insert("configs")
                Me.oCONN.Insere_Campo("nome", Config, Secullum.DBA.TiposCampos.xSTRING)
            End If

            ' Both branches share this valor field and the Atualiza call, which comes after the
            ' statement was begun by Inicia_Update or Inicia_Insert.
            Me.oCONN.Insere_Campo("valor", Valor, Secullum.DBA.TiposCampos.xSTRING)

            Me.oCONN.Atualiza()

        End Using

    End Sub

    Public Function TemRegistros(SQL As String) As Boolean

        Return oCONN.TemRegistros(SQL, 0)

    End Function

    Public Function BooleanSQL(xBOOL As Boolean) As String

        Return oCONN.BooleanSQL(xBOOL)

    End Function

    Public Function Descodifica_BCConfig(xTEXTO As String) As String

        Dim xRETORNO As String = "", xLETRAS As String

        ' Reads the text as three-digit decimal groups, subtracts 43 from each and appends the
        ' character with that code, so the group 108 gives Chr(65). A remainder shorter than three
        ' characters is dropped, and a non-numeric group makes CInt throw.
        Do While Len(xTEXTO) >= 3

            xLETRAS = Mid(xTEXTO, 1, 3)
            xLETRAS = (CInt(xLETRAS) - 43).ToString
            xRETORNO &= Chr(CInt(xLETRAS))
            xTEXTO = Mid(xTEXTO, 4)

        Loop

        Return xRETORNO

    End Function

End Class
