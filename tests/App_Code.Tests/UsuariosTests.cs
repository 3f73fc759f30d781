using System.IO;
using Xunit;

public class UsuariosTests
{
    const string Dados = @"
insert into funcionarios (id, nome, n_folha, n_identificador, web_senha) values (1, 'Ana', '10', '9001', 'abc');
insert into funcionarios (id, nome, n_folha, n_identificador, web_senha, web_bloqueado) values (2, 'Bia', '20', '9002', 'abc', 1);
insert into funcionarios (id, nome, n_folha, n_identificador, web_senha) values (3, 'Caio', '30', '9003', null);
insert into estruturas (id, cod_estrutura, descricao, pessoa_responsavel_id) values (7, '01', 'Matriz', 1);";

    [Fact]
    public void TestaSenhaAceitaPorFolhaEIdentificadorERecusaOsOutrosCasos()
    {
        using (var banco = new BancoTeste(Dados))
        {
            var usuarios = new Usuarios(banco.Pasta);

            Usuarios.stUsuario porFolha = usuarios.TestaSenha("10", "abc", Usuarios.TipoLogin.NFolha);
            Assert.Null(porFolha.msg_erro);
            Assert.Equal(1, porFolha.id);
            Assert.Equal("Ana", porFolha.nome);
            Assert.Equal(7, porFolha.estrutura_id);
            Assert.Equal("01", porFolha.estrutura_codigo);

            Usuarios.stUsuario porIdentificador = usuarios.TestaSenha("9001", "abc", Usuarios.TipoLogin.NIdentificador);
            Assert.Null(porIdentificador.msg_erro);
            Assert.Equal(1, porIdentificador.id);

            Assert.Equal("Usuário não encontrado", usuarios.TestaSenha("9001", "abc", Usuarios.TipoLogin.NFolha).msg_erro);
            Assert.Equal("Usuário bloqueado", usuarios.TestaSenha("20", "abc", Usuarios.TipoLogin.NFolha).msg_erro);
            Assert.Equal("Senha inválida", usuarios.TestaSenha("10", "abd", Usuarios.TipoLogin.NFolha).msg_erro);
            Assert.Equal("Não é possível fazer login com senha em branco", usuarios.TestaSenha("30", "", Usuarios.TipoLogin.NFolha).msg_erro);
        }
    }

    [Fact]
    public void BancoDeDadosEscolheAConexaoPeloBcConfigELeConfigs()
    {
        using (var banco = new BancoTeste("insert into configs (nome, valor) values ('Tipo', 'Ponto Teste');"))
        {
            var bd = new BancoDeDados(banco.Pasta);
            Assert.IsType<Secullum.DBA.clsACCESS>(bd.RetornaConexao());
            Assert.Equal("Ponto Teste", bd.CarregaConfig("tipo"));
            Assert.Equal("", bd.CarregaConfig("naoexiste"));

            File.WriteAllText(Path.Combine(banco.Pasta, "bc_config.ini"), "# comentario\nTIPO_BANCO: SQL SERVER\nSERVIDOR-X: 159160161\n");
            Assert.IsType<Secullum.DBA.clsSQLSERVER>(bd.RetornaConexao());
            Assert.Equal("tuv", bd.Descodifica_BCConfig("159160161"));

            File.WriteAllText(Path.Combine(banco.Pasta, "bc_config.ini"), "TIPO_BANCO: ORACLE\nPROVEDOR: MICROSOFT\n");
            Assert.IsType<Secullum.DBA.clsMS_ORACLE>(bd.RetornaConexao());

            File.WriteAllText(Path.Combine(banco.Pasta, "bc_config.ini"), "TIPO_BANCO: ACCESS\n");
            Assert.IsType<Secullum.DBA.clsACCESS>(bd.RetornaConexao());
        }
    }
}
