// Stand-in for the maker's database library Secullum.DBA (not served): a small working
// replacement with only the members that the programs call. clsACCESS opens the file
// database psec.dat with SQLite (Mono.Data.Sqlite), the others use the framework providers.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Globalization;
using System.IO;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace Secullum.DBA
{
    public enum TiposCampos
    {
        Int, Inteiro, Numero, Texto, StrSQL, xSTRING, Data, DataHora, Boolean, Booleano, Bit, ExpressaoSimples
    }

    public interface IDBConnection
    {
        DataTable RetornaTabela(string sql, int timeout);
        DataTable RetornaTabela(string sql, int timeout, params object[] valores);
        bool TemRegistros(string sql, int timeout);
        string DataSQL(DateTime data);
        string BooleanSQL(bool valor);
        string ValorSQL(string valor);
        bool AntiSQLIn(string texto);
        void Inicia_Insert(string tabela);
        void Inicia_Update(string tabela);
        void Insere_Campo(string campo, string valor);
        void Insere_Campo(string campo, object valor, TiposCampos tipo);
        void Insere_Where(string campo, object valor, TiposCampos tipo, string operador);
        void Atualiza();
        int TimeOutResposta { get; set; }
    }

    public abstract class clsDBA : IDBConnection
    {
        protected readonly string StringConexao;
        string tabela;
        bool insert;
        readonly List<KeyValuePair<string, object>> campos = new List<KeyValuePair<string, object>>();
        readonly List<string[]> condicoes = new List<string[]>();
        readonly List<object> valoresWhere = new List<object>();

        protected clsDBA(string conexao) { StringConexao = conexao; }

        public int TimeOutResposta { get; set; }

        protected abstract DbConnection NovaConexao();
        protected abstract string Parametro(int n);

        DbConnection Abre()
        {
            DbConnection c = NovaConexao();
            c.Open();
            return c;
        }

        DbCommand Comando(DbConnection c, string sql)
        {
            DbCommand cmd = c.CreateCommand();
            cmd.CommandText = sql;
            if (TimeOutResposta > 0) cmd.CommandTimeout = TimeOutResposta;
            return cmd;
        }

        public DataTable RetornaTabela(string sql, int timeout)
        {
            return RetornaTabela(sql, timeout, new object[0]);
        }

        /// <summary>A query whose values @p0, @p1... are given as parameters.</summary>
        public DataTable RetornaTabela(string sql, int timeout, params object[] valores)
        {
            using (DbConnection c = Abre())
            using (DbCommand cmd = Comando(c, ""))
            {
                foreach (object v in valores) Adiciona(cmd, Valor(v, TipoDe(v)));
                cmd.CommandText = Sql(sql).Replace("@p", Parametro(0).Substring(0, 2));
                using (DbDataReader r = cmd.ExecuteReader())
                {
                    DataTable dt = new DataTable();
                    dt.Load(r);
                    return dt;
                }
            }
        }

        /// <summary>The program's SQL as this database reads it.</summary>
        protected virtual string Sql(string sql) { return sql; }

        protected static TiposCampos TipoDe(object v)
        {
            if (v is DateTime) return TiposCampos.DataHora;
            if (v is bool) return TiposCampos.Booleano;
            if (v is int || v is short || v is long || v is byte) return TiposCampos.Inteiro;
            if (v is double || v is decimal || v is float) return TiposCampos.Numero;
            return TiposCampos.Texto;
        }

        public bool TemRegistros(string sql, int timeout)
        {
            using (DataTable dt = RetornaTabela(sql, timeout)) return dt.Rows.Count > 0;
        }

        public virtual string DataSQL(DateTime data)
        {
            return "'" + data.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) + "'";
        }

        public virtual string BooleanSQL(bool valor) { return valor ? "1" : "0"; }

        public string ValorSQL(string valor) { return "'" + (valor ?? "").Replace("'", "''") + "'"; }

        public bool AntiSQLIn(string texto)
        {
            string t = (texto ?? "").ToLowerInvariant();
            foreach (string s in new[] { "'", "--", ";", "/*", "*/" })
                if (t.Contains(s)) return true;
            return false;
        }

        public void Inicia_Insert(string tabela) { Inicia(tabela, true); }
        public void Inicia_Update(string tabela) { Inicia(tabela, false); }

        void Inicia(string nome, bool ehInsert)
        {
            tabela = nome;
            insert = ehInsert;
            campos.Clear();
            condicoes.Clear();
            valoresWhere.Clear();
        }

        public void Insere_Campo(string campo, string valor) { Insere_Campo(campo, valor, TiposCampos.Texto); }

        public void Insere_Campo(string campo, object valor, TiposCampos tipo)
        {
            campos.Add(new KeyValuePair<string, object>(campo, Valor(valor, tipo)));
        }

        public void Insere_Where(string campo, object valor, TiposCampos tipo, string operador)
        {
            condicoes.Add(new[] { campo, operador });
            valoresWhere.Add(Valor(valor, tipo));
        }

        protected virtual object Valor(object valor, TiposCampos tipo)
        {
            if (valor == null || valor is DBNull) return DBNull.Value;
            switch (tipo)
            {
                case TiposCampos.Data:
                    return Convert.ToDateTime(valor).Date;
                case TiposCampos.DataHora:
                    return Convert.ToDateTime(valor);
                case TiposCampos.Boolean:
                case TiposCampos.Booleano:
                case TiposCampos.Bit:
                    return Convert.ToBoolean(valor);
                case TiposCampos.Int:
                case TiposCampos.Inteiro:
                    return Convert.ToInt32(valor);
                case TiposCampos.Numero:
                    return Convert.ToDouble(valor);
                default:
                    return valor.ToString();
            }
        }

        public void Atualiza()
        {
            using (DbConnection c = Abre())
            using (DbCommand cmd = Comando(c, ""))
            {
                List<string> nomes = new List<string>(), marcas = new List<string>();
                foreach (KeyValuePair<string, object> campo in campos)
                {
                    nomes.Add(campo.Key);
                    marcas.Add(Adiciona(cmd, campo.Value));
                }
                string sql;
                if (insert)
                    sql = "insert into " + tabela + " (" + string.Join(", ", nomes) + ") values (" + string.Join(", ", marcas) + ")";
                else
                {
                    List<string> sets = new List<string>();
                    for (int i = 0; i < nomes.Count; i++) sets.Add(nomes[i] + " = " + marcas[i]);
                    sql = "update " + tabela + " set " + string.Join(", ", sets);
                }
                List<string> where = new List<string>();
                for (int i = 0; i < condicoes.Count; i++)
                    where.Add(condicoes[i][0] + " " + condicoes[i][1] + " " + Adiciona(cmd, valoresWhere[i]));
                if (where.Count > 0) sql += " where " + string.Join(" and ", where);
                cmd.CommandText = sql;
                cmd.ExecuteNonQuery();
            }
            Inicia(tabela, insert);
        }

        protected string Adiciona(DbCommand cmd, object valor)
        {
            DbParameter p = cmd.CreateParameter();
            p.ParameterName = Parametro(cmd.Parameters.Count);
            p.Value = valor;
            cmd.Parameters.Add(p);
            return p.ParameterName;
        }
    }

    /// <summary>The file database psec.dat, served by SQLite.</summary>
    public class clsACCESS : clsDBA
    {
        public clsACCESS(string conexao) : base(conexao) { }

        [SqliteFunction(Name = "ucase", Arguments = 1, FuncType = FunctionType.Scalar)]
        public class UCase : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                return args[0] == null || args[0] is DBNull ? args[0] : args[0].ToString().ToUpperInvariant();
            }
        }

        static clsACCESS() { SqliteFunction.RegisterFunction(typeof(UCase)); }

        /// <summary>The file that "Data Source=" names, with the path made native.</summary>
        public string Arquivo
        {
            get
            {
                foreach (string parte in StringConexao.Split(';'))
                {
                    int i = parte.IndexOf('=');
                    if (i > 0 && parte.Substring(0, i).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase))
                        return Path.GetFullPath(parte.Substring(i + 1).Trim().Replace('\\', Path.DirectorySeparatorChar));
                }
                return "";
            }
        }

        protected override DbConnection NovaConexao()
        {
            if (!File.Exists(Arquivo)) throw new FileNotFoundException("Banco de dados não encontrado", Arquivo);
            return new SqliteConnection("Data Source=" + Arquivo + ";Version=3;Default Timeout=30;DateTimeFormat=ISO8601;FailIfMissing=True");
        }

        protected override string Parametro(int n) { return "@p" + n; }

        /// <summary>Access joins text with + beside a text literal, SQLite with ||; other literals are left whole.</summary>
        static readonly Regex Texto = new Regex(@"(\+\s*)?('(?:[^']|'')*')(\s*\+)?");

        protected override string Sql(string sql)
        {
            return Texto.Replace(sql, m => (m.Groups[1].Success ? "|| " : "") + m.Groups[2].Value + (m.Groups[3].Success ? " ||" : ""));
        }

        protected override object Valor(object valor, TiposCampos tipo)
        {
            object v = base.Valor(valor, tipo);
            if (v is DateTime) return ((DateTime)v).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture);
            if (v is bool) return (bool)v ? 1 : 0;
            return v;
        }
    }

    public class clsSQLSERVER : clsDBA
    {
        public clsSQLSERVER(string conexao) : base(conexao) { }
        protected override DbConnection NovaConexao() { return new System.Data.SqlClient.SqlConnection(StringConexao); }
        protected override string Parametro(int n) { return "@p" + n; }
    }

#pragma warning disable 618
    public class clsORACLE : clsDBA
    {
        public clsORACLE(string conexao) : base(conexao) { }
        protected override DbConnection NovaConexao() { return new System.Data.OracleClient.OracleConnection(StringConexao); }
        protected override string Parametro(int n) { return ":p" + n; }
        public override string DataSQL(DateTime data)
        {
            return "to_date('" + data.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) + "', 'YYYY-MM-DD HH24:MI:SS')";
        }
    }

    public class clsMS_ORACLE : clsORACLE
    {
        public clsMS_ORACLE(string conexao) : base(conexao) { }
    }
#pragma warning restore 618
}
