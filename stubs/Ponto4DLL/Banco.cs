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
                    foreach (object v in valores) Adiciona(cmd, Valor(v, TipoDe(v)));
                    cmd.CommandText = sql;
                    cmd.ExecuteNonQuery();
                }
            }
        }
    }
}
