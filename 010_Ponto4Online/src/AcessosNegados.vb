''' <summary>
''' Accesses that the server denied, one row each in acessos_negados (kept when configs OnlineGravarNegados is TRUE).
''' </summary>
Class AcessosNegados

    ''' <summary>
    ''' Gets its connection from a new Dados on each call and writes one row at once. The statement
    ''' is built inside the connection, so Inicia_Insert, then the fields, then Atualiza must stay
    ''' in this order. Motivo must not be Nothing, because it is trimmed.
    ''' </summary>
    Public Sub InserirAcesso(ByVal Matricula As String, ByVal Data As Date, ByVal Hora As String, _
                             ByVal Motivo As String, ByVal EquipamentoID As Integer, ByVal Saida As Boolean)
        Dim oCONN = New Dados().RetornaConexao(Online.CaminhoAplicacao)
        oCONN.Inicia_Insert("acessos_negados")
        oCONN.Insere_Campo("n_identificador", Matricula, Secullum.DBA.TiposCampos.xSTRING)
        oCONN.Insere_Campo("data", Data, Secullum.DBA.TiposCampos.Data)
        oCONN.Insere_Campo("hora", Hora, Secullum.DBA.TiposCampos.xSTRING)
        oCONN.Insere_Campo("motivo", Motivo.Trim, Secullum.DBA.TiposCampos.xSTRING)
        oCONN.Insere_Campo("equipamento_id", EquipamentoID, Secullum.DBA.TiposCampos.Int)
        oCONN.Insere_Campo("saida", Saida, Secullum.DBA.TiposCampos.Boolean)
        oCONN.Atualiza()
    End Sub

End Class
