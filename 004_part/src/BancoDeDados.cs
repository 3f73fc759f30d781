/*
 * Builds database connections from an optional bc_config.ini in the system folder and wraps the
 * queries and SQL-formatting helpers around them. Every wrapper, such as RetornaTabela or DataSQL,
 * goes through RetornaConexao, which rereads the config file and creates a new connection object
 * on each call, so calls share no connection state. The folder comes from the constructor: it is
 * made to end in a backslash and may be moved up one level by Gerais.TestaCaminho. Config values
 * under keys ending in -X pass through Descodifica_BCConfig before they are used.
 */
using System;
using System.IO;
using System.Linq;
using Microsoft.VisualBasic;

using Secullum.DBA;
using System.Data;

public enum Tela
{
    Calculos,
    RelatorioCalculos
}

public enum TipoAcao
{
    AlterarPonto,
    AbonoParcial,
    AjusteParcialNegativo,
    SobreAvisoIncluir,
    SobreAvisoAlterar,
    SobreAvisoExcluir
}

public class BancoDeDados
{
    /// <summary>
    /// System folder, always ending in a backslash; bc_config.ini and psec.dat are looked up here.
    /// </summary>
    string AppPath;

    public BancoDeDados(string CaminhoSistema)
    {
        AppPath = CaminhoSistema;
        if (!AppPath.EndsWith("\\")) AppPath += "\\";

        Gerais.TestaCaminho(ref AppPath);
    }
    //*********************************************************************************
    public System.Data.DataTable RetornaTabela(string ComandoSQL)
    {
        return RetornaConexao().RetornaTabela(ComandoSQL, 0);
    }
    //*********************************************************************************
    public System.Data.DataTable RetornaTabela(string ComandoSQL, params object[] Valores)
    {
        return RetornaConexao().RetornaTabela(ComandoSQL, 0, Valores);
    }
    //*********************************************************************************
    public string DataSQL(DateTime Data)
    {
        return RetornaConexao().DataSQL(Data);
    }
    //*********************************************************************************
    public string BooleanSQL(bool Valor)
    {
        return RetornaConexao().BooleanSQL(Valor);
    }
    //*********************************************************************************
    public string ValorSQL(string Valor)
    {
        return RetornaConexao().ValorSQL(Valor);
    }
    //*********************************************************************************
    public bool AntiSQLIn(string Texto)
    {
        return RetornaConexao().AntiSQLIn(Texto);
    }
    //*********************************************************************************
    public Secullum.DBA.IDBConnection RetornaConexao()
    {

        // Without bc_config.ini, or when TIPO_BANCO is absent or says ACCESS, the connection falls
        // back to the Access file psec.dat in the system folder.
        bool MS_Oracle = false;

        Secullum.DBA.IDBConnection Conexao = null;
        if (File.Exists(AppPath + "bc_config.ini"))
        {
            string xSERVIDOR;
            string xCONEXAO;
            string xNOME_BANCOS;
            string xSTR_CONEXAO;
            StreamReader st = new StreamReader(AppPath + "bc_config.ini");
            // Stays 0 (Access) unless a TIPO_BANCO line says SQL SERVER or ORACLE. An unrecognized
            // value keeps the earlier setting, and a later line overrides an earlier one.
            byte tipo_banco = 0;

            //1=SQL SERVER; 2=ORACLE; 0=ACCESS
            xSERVIDOR = "";
            xCONEXAO = "";
            // Catalog used for SQL Server when the file has no NOME_BANCOS line.
            xNOME_BANCOS = "PontoSecullum4";
            // Closed as soon as it is read, also when a line cannot be read or decoded.
            try
            {
                while (!st.EndOfStream)
                {
                    string str = st.ReadLine();
                    // Blank lines and lines starting with # are skipped. The value is everything
                    // after the first colon, trimmed. A line with no colon gives IndexOf -1, so
                    // the whole line becomes the value.
                    if ((str.Trim() != "") && (str.Substring(0,1) != "#")) 
                    {
                        // Keys match by prefix, so each -X key must be tested before its plain
                        // form; otherwise a SERVIDOR-X line would also match SERVIDOR and be read
                        // without decoding.
                        if (str.ToUpper().StartsWith("TIPO_BANCO"))
                        {
                            if (str.Substring(str.IndexOf(':') + 1).ToUpper().Trim() == "ACCESS")
                                tipo_banco = 0;
                            else if (str.Substring(str.IndexOf(':') + 1).ToUpper().Trim() == "SQL SERVER")
                                tipo_banco = 1;
                            else if (str.Substring(str.IndexOf(':') + 1).ToUpper().Trim() == "ORACLE")
                                tipo_banco = 2;
                        }
                        else if (str.ToUpper().StartsWith("SERVIDOR-X"))
                            xSERVIDOR = Descodifica_BCConfig(str.Substring(str.IndexOf(':') + 1).Trim());
                        else if (str.ToUpper().StartsWith("SERVIDOR"))
                            xSERVIDOR = str.Substring(str.IndexOf(':') + 1).Trim();
                        else if (str.ToUpper().StartsWith("CONEXAO-X"))
                            xCONEXAO = Descodifica_BCConfig(str.Substring(str.IndexOf(':') + 1).Trim());
                        else if (str.ToUpper().StartsWith("CONEXAO"))
                            xCONEXAO = str.Substring(str.IndexOf(':') + 1).Trim();
                        else if (str.ToUpper().StartsWith("NOME_BANCOS"))
                            xNOME_BANCOS = str.Substring(str.IndexOf(':') + 1).Trim();
                        else if ((str.ToUpper().StartsWith("PROVEDOR")) && (str.Substring(str.IndexOf(':') + 1).ToUpper().Trim() == "MICROSOFT"))
                            MS_Oracle = true;
                    }
                }
            }
            finally
            {
                st.Close();
            }

            // Type 2 uses clsMS_ORACLE only when a PROVEDOR: MICROSOFT line was read; any other
            // Oracle setup gets clsORACLE. SQL Server adds the catalog from NOME_BANCOS, and the
            // CONEXAO text is appended as is to every non-Access connection string.
            if (tipo_banco == 0)
                Conexao = new Secullum.DBA.clsACCESS("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + AppPath + "psec.dat;");
            else if (tipo_banco == 1)
                Conexao = new Secullum.DBA.clsSQLSERVER("Data Source=" + xSERVIDOR + ";Initial Catalog=" + xNOME_BANCOS + ";" + xCONEXAO);
            else if ((tipo_banco == 2) & (MS_Oracle))
                Conexao = new Secullum.DBA.clsMS_ORACLE("Data Source=" + xSERVIDOR + ";Unicode=True;" + xCONEXAO);
            else
                Conexao = new Secullum.DBA.clsORACLE("Data Source=" + xSERVIDOR + ";" + xCONEXAO); 

        }
        else
        {
            Conexao = new Secullum.DBA.clsACCESS("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + AppPath + "psec.dat;");
           
        }
        return Conexao;


    }
    //*********************************************************************************
    public string Descodifica_BCConfig(string xTEXTO)
    {
        // Reads the input three characters at a time as a decimal number, subtracts 43 and appends
        // the character with that code. Characters left over after the last full group of three
        // are dropped, and a non-numeric group makes Convert.ToInt32 throw.
        string xRESULTADO;
        string x_PARTE;
        string x_LETRA = "";

        while (Strings.Len(xTEXTO) >= 3)
        {
            x_PARTE = Strings.Mid(xTEXTO, 1, 3);
            x_PARTE = (Convert.ToInt32(x_PARTE) - 43).ToString();
            x_LETRA += Strings.Chr(Convert.ToInt32(x_PARTE)).ToString();
            xTEXTO = Strings.Mid(xTEXTO, 4);
        }

        xRESULTADO = x_LETRA;


        return xRESULTADO;

    }
    //*********************************************************************************
    public string CarregaConfig(string nome) {
        // Returns the valor of the first configs row whose name matches without regard to case.
        // Returns an empty string when there is no such row or the value is NULL.
        System.Data.DataTable Dr = new System.Data.DataTable();

        string retorno = "";
        Dr = RetornaConexao().RetornaTabela("select valor from configs where ucase(nome) = '" + nome.ToUpper().Replace("'", "''") + "'", 0);
        if (Dr.Rows.Count > 0) {
            if (!Information.IsDBNull(Dr.Rows[0][0])) 
                retorno = Dr.Rows[0][0].ToString();
        }
        Dr.Dispose();

        return retorno;
    }
}
