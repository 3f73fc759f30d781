using System;
using System.IO;
using Mono.Data.Sqlite;

// A fresh psec.dat made from db/schema.sql in a folder of its own.
public sealed class BancoTeste : IDisposable
{
    public readonly string Pasta = Path.Combine(Path.GetTempPath(), "ponto4-" + Guid.NewGuid().ToString("N"));

    public BancoTeste(string dados = "")
    {
        Directory.CreateDirectory(Pasta);
        string raiz = AppDomain.CurrentDomain.BaseDirectory;
        while (!File.Exists(Path.Combine(raiz, "db", "schema.sql"))) raiz = Path.GetDirectoryName(raiz);
        Executa(File.ReadAllText(Path.Combine(raiz, "db", "schema.sql")) + dados);
    }

    public void Executa(string sql)
    {
        using (var c = new SqliteConnection("Data Source=" + Path.Combine(Pasta, "psec.dat")))
        {
            c.Open();
            using (var cmd = c.CreateCommand()) { cmd.CommandText = sql; cmd.ExecuteNonQuery(); }
        }
    }

    public void Dispose() { try { Directory.Delete(Pasta, true); } catch (IOException) { } }
}
