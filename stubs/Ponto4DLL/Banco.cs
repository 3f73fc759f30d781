// Part of the stand-in of the maker's COM DLL Ponto4DLL: the psec.dat of the folder that the last
// clsP4_PRINCIPAL.Inicializar was given, reached through the database library with parameters.
namespace Ponto4DLL
{
    using System;
    using System.Data;
    using System.Data.Common;

    internal class Banco : Secullum.DBA.clsACCESS
    {
        public Banco() : base("Data Source=" + Pasta() + "psec.dat;") { }

        internal static string Pasta()
        {
            string c = P4Principal.Caminho ?? "";
            return c.EndsWith("\\") || c.EndsWith("/") ? c : c + "\\";
        }

        public DataTable Consulta(string sql, params object[] valores)
        {
            return RetornaTabela(sql, 0, valores);
        }

        public void Executa(string sql, params object[] valores)
        {
            using (DbConnection c = NovaConexao())
            {
                c.Open();
                using (DbCommand cmd = c.CreateCommand())
                {
                    cmd.CommandText = sql;
                    for (int i = 0; i < valores.Length; i++)
                    {
                        DbParameter p = cmd.CreateParameter();
                        p.ParameterName = Parametro(i);
                        object v = valores[i];
                        p.Value = v is DateTime ? Valor(v, Secullum.DBA.TiposCampos.DataHora) : v is bool ? Valor(v, Secullum.DBA.TiposCampos.Booleano) : v ?? DBNull.Value;
                        cmd.Parameters.Add(p);
                    }
                    cmd.ExecuteNonQuery();
                }
            }
        }
    }
}
