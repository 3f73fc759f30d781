/*
 * Checks an employee's web login against the funcionarios table and returns the result in a
 * stUsuario struct. TestaSenha picks the login column from TipoLogin and loads the employee's web
 * flags. It also loads the first structure the employee is responsible for, then sets msg_erro
 * when the login fails.
 */
using System;
using Microsoft.VisualBasic;

using Secullum.DBA;
using System.Data;

public class Usuarios
{
    string AppPath;

    public Usuarios(string CaminhoSistema)
    {
        AppPath = CaminhoSistema;
        if (!AppPath.EndsWith("\\")) AppPath += "\\";
        Gerais.TestaCaminho(ref AppPath);
    }

    public enum TipoLogin
    {
        NFolha,
        NIdentificador
    }

    public struct stUsuario
    {
        public int id;
        /// <summary>
        /// Null when the login succeeds; otherwise holds the reason shown to the user.
        /// </summary>
        public string msg_erro;
        public string nome;
        public bool altera;
        public int estrutura_id;
        public string estrutura_codigo;
        public bool solicitacoes_web;
        public bool somente_visto;
    }
    //*********************************************************************************
    public stUsuario TestaSenha(string Usuario, string Senha, TipoLogin Tipo)
    {
        string xSQL_LOGIN;
        BancoDeDados BaseDados = new BancoDeDados(AppPath);
        stUsuario stUSULOC;
        stUSULOC = new stUsuario();

        xSQL_LOGIN = "";
        if (Tipo == TipoLogin.NFolha)
        {
            xSQL_LOGIN = "n_folha";
        }
        else if (Tipo == TipoLogin.NIdentificador)
        {
            xSQL_LOGIN = "n_identificador";
        }

        // A null Usuario is searched as an empty string. When several rows match, only the first
        // is used.
        System.Data.DataTable Dr = BaseDados.RetornaTabela("select id, nome, web_senha, web_bloqueado, web_nao_altera, web_solicitacoes, web_somente_visto from " +
            "funcionarios where " + xSQL_LOGIN + " = '" + (Usuario ?? "").Replace("'", "''") + "'");

        if (Dr.Rows.Count > 0)
        {
            stUSULOC.id = int.Parse(Dr.Rows[0]["id"].ToString());
            stUSULOC.nome = Dr.Rows[0]["nome"].ToString();
            stUSULOC.altera = !Convert.ToBoolean(Dr.Rows[0]["web_nao_altera"]);
            stUSULOC.solicitacoes_web = Convert.ToBoolean(Dr.Rows[0]["web_solicitacoes"]);
            stUSULOC.somente_visto = Convert.ToBoolean(Dr.Rows[0]["web_somente_visto"]);

            // When the employee is responsible for no structure, estrutura_id is 0 and
            // estrutura_codigo stays null.
            System.Data.DataTable Dr1 = BaseDados.RetornaTabela("select id, cod_estrutura from estruturas where pessoa_responsavel_id = " + stUSULOC.id.ToString());
            if (Dr1.Rows.Count > 0)
            {
                stUSULOC.estrutura_id = Convert.ToInt32(Dr1.Rows[0]["id"]);
                stUSULOC.estrutura_codigo = Dr1.Rows[0]["cod_estrutura"].ToString();
            }
            else stUSULOC.estrutura_id = 0;
            Dr1.Dispose();

            // The checks run in order: blocked, then password mismatch, then empty stored
            // password. An empty password typed against an empty stored one therefore still fails,
            // on the last check. The other fields are filled even when a message is set.
            if (Convert.ToBoolean(Dr.Rows[0]["web_bloqueado"]))
            {
                stUSULOC.msg_erro = "Usuário bloqueado";
            }
            else if (Dr.Rows[0]["web_senha"].ToString() != Senha)
            {
                stUSULOC.msg_erro = "Senha inválida";
            }
            else if (string.IsNullOrEmpty(Dr.Rows[0]["web_senha"].ToString()))
            {
                stUSULOC.msg_erro = "Não é possível fazer login com senha em branco";
            }
        }
        else
        {
            stUSULOC.msg_erro = "Usuário não encontrado";
        }

        Dr.Dispose();

        return stUSULOC;

    }

}
