/*
 * Shared helpers for the web pages. Sessoes holds the key names that pages use to read and write
 * the session. Gerais groups database, logging, path, formatting and UI helpers. Its instance
 * methods resolve the system folder the same way BancoDeDados does and open a new BancoDeDados on
 * each call, while its static helpers work only on their arguments. TestaCaminho is also called by
 * the BancoDeDados and Usuarios constructors, so all of these classes find bc_config.ini and
 * psec.dat by the same rule.
 */
using System;
using System.Web.UI;
using System.Data;
using System.Text;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;
using System.IO;
using Microsoft.VisualBasic;
using Secullum.DBA;


public class Sessoes
{
    public Sessoes()
    {
    }

    /// <summary>
    /// Keys into the ASP.NET session. In several entries the stored key differs from the constant's
    /// name, so reads and writes must go through the constant.
    /// </summary>
    public const string UsuarioID = "UsuarioID";
    public const string UsuarioNome = "UsuarioNome";

    public const string UsuarioAlteraPonto = "UsuarioAltera";
    public const string UsuarioEstruturaID = "UsuarioEstruturaID";
    public const string UsuarioEstruturaCodigo = "UsuarioEstruturaCodigo";
    public const string EspecialPonto10Batidas = "EspecialPontoDezBatidas";
    public const string PermissaoIncluirJustificativas = "PermissaoNovasJust";
    public const string ObservacoesObrigatorias = "ObsObrigatorio";
    public const string UsuarioSolicitacoesWeb = "SolicitacoesWeb";
    public const string PermicaoAlteracaoBatidas = "ModWeb_BloqEditMarcacoes";
    public const string PermicaoDataFechamento = "ModWeb_BloqDataFechamento";
    public const string UsuarioGerente = "UsuarioEhGerente";
    public const string TipoSistema = "TipoSistema";
    public const string ESPECIAL_DALDAREN_SJC = "DALDAREN_SJC";
    public const string UsuarioSomenteVisto = "SomenteVisto";
    public const string FiltroEstruturaId = "FiltroEstruturaId";
    public const string ESPECIAL_SELTEVIO_FMM = "SELTEVIO_FMM";
    public const string ESPECIAL_SELTEVIO_PR = "SELTEVIO_PR";
}



public class Gerais
{
    /// <summary>
    /// System folder ending in a backslash and adjusted by TestaCaminho; it locates the database
    /// and the error log.
    /// </summary>
    string AppPath;

    public Gerais(string CaminhoSistema)
    {
        AppPath = CaminhoSistema;
        if (!AppPath.EndsWith("\\")) AppPath += "\\";
        Gerais.TestaCaminho(ref AppPath);
    }

    public void TestaJustificativa(string Nome)
    {
        BancoDeDados BaseDados = new BancoDeDados(AppPath);
        // Names that are blank or parse as a date are ignored. The lookup compares in upper case,
        // so an existing name in any casing prevents a duplicate insert.
        if (Nome.Trim() != "" && !Information.IsDate(Nome))
        {
            using (System.Data.DataTable tabela = BaseDados.RetornaTabela("select id from justificativas where ucase(nome) = '" + Nome.ToUpper().Replace("'", "''") + "'"))
            {
                if (tabela.Rows.Count == 0)
                {
                    Secullum.DBA.IDBConnection operador = BaseDados.RetornaConexao();
                    operador.Inicia_Insert("justificativas");
                    operador.Insere_Campo("nome", Nome);
                    operador.Atualiza();
                }
            }
        }
    }
    //*********************************************************************************
    public int idJustificativa(string Nome, Page Pagina)
    {
        BancoDeDados BaseDados = new BancoDeDados(AppPath);
        int idJustificativa = 0;
        // Unlike TestaJustificativa, this lookup compares the name directly, without ucase. A
        // missing name is inserted only when the session flag PermissaoIncluirJustificativas is
        // true, and the table is then queried again to read the new id. Returns 0 for a blank or
        // date-like name, or when the name is absent and is not inserted.
        if (Nome.Trim() != "" && !Information.IsDate(Nome))
        {
            System.Data.DataTable tabela = new System.Data.DataTable();
            tabela = BaseDados.RetornaTabela("select id from justificativas where nome = '" + Nome.Replace("'", "''") + "'");
            if ((tabela.Rows.Count == 0) & Convert.ToBoolean(Pagina.Session[Sessoes.PermissaoIncluirJustificativas]))
            {
                Secullum.DBA.IDBConnection ope = BaseDados.RetornaConexao();
                ope.Inicia_Insert("justificativas");
                ope.Insere_Campo("nome", Nome);
                ope.Atualiza();
                tabela = BaseDados.RetornaTabela("select id from justificativas where nome = '" + Nome.Replace("'", "''") + "'");
            }
            if (tabela.Rows.Count == 0)
            {
                idJustificativa = 0;
            }
            else
            {
                idJustificativa = Convert.ToInt32(tabela.Rows[0]["id"]);
            }
            tabela.Dispose();
            tabela = null;
        }

        BaseDados = null;

        return idJustificativa;
    }
    //********************************************************************************* 
    public void GravaErro(Exception e)
    {
        // Each entry holds a 30-dash separator, the current time, the message, the inner exception
        // or an empty line, the source and the stack trace. Entries are appended to Log-Erros.txt
        // in the system folder.
        StringBuilder texto = new StringBuilder();
        texto.AppendLine(Strings.StrDup(30, '-'));
        texto.AppendLine(DateAndTime.Now.ToString());
        texto.AppendLine(e.Message);
        if (Information.IsNothing(e.InnerException))
        {
            texto.AppendLine("");
        }
        else
        {
            texto.AppendLine(e.InnerException.ToString());
        }
        texto.AppendLine(e.Source);
        texto.AppendLine(e.StackTrace);

        StreamWriter st = new StreamWriter(AppPath + "Log-Erros.txt", true);
        st.WriteLine(texto.ToString());
        st.Close();
        st.Dispose();
    }
    //********************************************************************************* 
    public static void CorrigeData(ref TextBox txt)
    {
        // Handles a date typed with a four-digit year that starts with 00, such as 15/03/0024. The
        // first six characters plus the last two are parsed as a date with a two-digit year, and
        // the result is written back as dd/MM/yyyy. Shorter or non-matching text is left as it is.
        if (txt.Text.Length >= 10 && txt.Text.Substring(6, 2) == "00" & Information.IsNumeric(txt.Text.Substring(8, 2)) && Information.IsDate(txt.Text.Substring(0, 6) + txt.Text.Substring(8, 2)))
        {
            DateTime data = Convert.ToDateTime(txt.Text.Substring(0, 6) + txt.Text.Substring(8, 2));
            txt.Text = data.ToString("dd/MM/yyyy");
        }
    }
    //********************************************************************************* 
    public static void TestaCaminho(ref string caminho)
    {
        // Appends ..\ to move up one folder when the path holds neither bc_config.ini nor
        // psec.dat. A path that already ends in ..\ is left alone, so repeated calls climb at most
        // one level.
        if (!(caminho.EndsWith(@"..\") || File.Exists(caminho + "bc_config.ini") || File.Exists(caminho + "psec.dat")))
        {
            caminho = caminho + @"..\";
        }

    }
    //*********************************************************************************   
    public static void DesabilitaLink(ref LinkButton Link, bool Habilitar)
    {
        // Color.Empty returns the link to its default color when it is enabled again.
        System.Drawing.Color cor = System.Drawing.Color.Empty;

        if (Habilitar)
        {
            Link.Enabled = true;
            Link.ForeColor = cor;
        }
        else
        {
            Link.Enabled = false;
            Link.ForeColor = System.Drawing.Color.Gray;
        }
    }
    //**********************************************************************************
    public static string Hora_Soma(double minutos)
    {
        // Formats minutes as hh:mm. For 125, the remainder is 5 and 120/60 = 2, giving 02:05. For
        // -125 the sign is removed first and put back as a prefix, giving -02:05. Hours above 99
        // print with more than two digits.
        const double chour = 60;
        bool negativo = minutos < 0;
        double resto = Math.Abs(minutos % chour);
        minutos = Math.Abs(minutos) - resto;

        string retorno = Strings.Format(Math.Round(minutos / chour), "00") + ":" + Strings.Format(resto, "00");
        if (negativo)
        {
            retorno = "-" + retorno;
        }

        return retorno;
    }

    //**********************************************************************************
    public static string RetTermosMTB(string xDATAINI, string xDATAFIM, Boolean xSEM_ENTER)
    {
        string xTERMOS = "Reconheço a exatidão das horas constantes de acordo com minha freqüência  neste\r\n";
        xTERMOS += "intervalo";

        // The date range is added only when both dates are non-empty; otherwise the sentence just
        // says intervalo.
        if (!(string.IsNullOrEmpty(xDATAINI) | string.IsNullOrEmpty(xDATAFIM)))
        {
            xTERMOS += " " + xDATAINI + " a " + xDATAFIM;
        }

        xTERMOS += ". Nos termos da Portaria MTB No. 3626 de 13/11/91\r\n";
        xTERMOS += "artigo 13, o presente Cartão Ponto substitui o quadro de horário de Trabalho. \r\nInclusive Ficha de Horário de Trabalho Externo.";

        // When set, each CRLF becomes a space so the text fits on one line.
        if (xSEM_ENTER)
        {
            xTERMOS = xTERMOS.Replace("\r\n", " ");
        }

        return xTERMOS;
    }
}
