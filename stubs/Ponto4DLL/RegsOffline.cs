// Stands in for the class clsREGS_OFFLINE of the maker's COM DLL Ponto4DLL (there is no COM here):
// the coclass interface clsREGS_OFFLINE names this class, so "New clsREGS_OFFLINE" creates it.
// Punches handed to IncluirRegistro are stored in the time cards (batidas) of psec.dat by
// ImportaBatidas, or kept in batidas_temporarias by SalvarTemporariamente until the integration
// (clsP4_PRINCIPAL.ImportaBatidasIntegracao) imports them.
namespace Ponto4DLL
{
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Data;
    using System.Data.Common;
    using System.IO;

    public partial class RegsOffline : clsREGS_OFFLINE
    {
        class Registro
        {
            public DateTime Data;
            public string Hora, Cracha, Funcao, NSR;
            public short Equipamento;
            public bool Saida;
            public TipoCampoImportacao Tipo;
        }

        static readonly string[] Colunas = { "entrada1", "saida1", "entrada2", "saida2", "entrada3", "saida3", "entrada4", "saida4", "entrada5", "saida5" };
        readonly List<Registro> registros = new List<Registro>();
        readonly List<string> rejeitados = new List<string>();

        public bool get_UsaIntegracao() { return false; }
        public void set_UsaIntegracao(ref bool p0) { }
        public void CancelarProcesso() { }
        public int TotalRejeitados() { return rejeitados.Count; }
        // "cei;funcao;datahora;pis;matricula"
        public string Rejeitado(ref int Index) { return rejeitados[Index]; }
        public object ListarRejeitados() { return rejeitados.ToArray(); }
        public void LimparRegistros() { registros.Clear(); }

        public void IncluirRegistro(ref DateTime Data, ref string hora, ref string Cracha, ref short EquipamentoID, ref bool saida, ref string FuncaoCodigo, ref string NSR, ref TipoCampoImportacao cTipoCampo, short fechamento = -1)
        {
            registros.Add(new Registro { Data = Data.Date, Hora = hora, Cracha = (Cracha ?? "").Trim(), Equipamento = EquipamentoID, Saida = saida, Funcao = FuncaoCodigo ?? "", NSR = NSR ?? "", Tipo = cTipoCampo });
        }

        public void SalvarTemporariamente()
        {
            Banco b = new Banco();
            foreach (Registro r in registros)
                b.Executa("insert into batidas_temporarias (data, hora, cracha, equipamento_id, saida, funcao, nsr, tipo_campo) values (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                          r.Data, r.Hora, r.Cracha, r.Equipamento, r.Saida, r.Funcao, r.NSR, (int)r.Tipo);
            registros.Clear();
        }

        // Takes the punches kept in batidas_temporarias (and removes them there).
        public void LerArquivoBatidasTemporarias()
        {
            Banco b = new Banco();
            DataTable dt = b.Consulta("select * from batidas_temporarias order by id");
            foreach (DataRow dr in dt.Rows)
                registros.Add(new Registro { Data = Convert.ToDateTime(dr["data"]).Date, Hora = dr["hora"].ToString(), Cracha = dr["cracha"].ToString(), Equipamento = Convert.ToInt16(dr["equipamento_id"]), Saida = Convert.ToBoolean(dr["saida"]), Funcao = dr["funcao"].ToString(), NSR = dr["nsr"].ToString(), Tipo = (TipoCampoImportacao)Convert.ToInt32(dr["tipo_campo"]) });
            if (dt.Rows.Count > 0) b.Executa("delete from batidas_temporarias where id <= @p0", dt.Rows[dt.Rows.Count - 1]["id"]);
        }

        // Each punch goes to its employee's row of the day in batidas (the employee found by
        // n_identificador, or by n_pis for a PIS code; leading zeros do not count), the day's times kept
        // in order in the ten slots. A punch already there is skipped; one of an unknown employee or
        // past the tenth slot is rejected.
        public void ImportaBatidas(ref bool ImportaViaOnline)
        {
            rejeitados.Clear();
            Banco b = new Banco();
            lock (typeof(RegsOffline))
            foreach (Registro r in registros)
            {
                bool pis = r.Tipo == TipoCampoImportacao.Pis;
                DataTable f = b.Consulta(pis ? "select id from funcionarios where ltrim(n_pis, '0') = @p0" : "select id from funcionarios where ltrim(n_identificador, '0') = @p0", r.Cracha.TrimStart('0'));
                if (f.Rows.Count == 0) { Rejeita(r, pis); continue; }
                object funcionario = f.Rows[0]["id"];
                DataTable dia = b.Consulta("select * from batidas where funcionario_id = @p0 and data = @p1", funcionario, r.Data);
                List<string> horas = new List<string>();
                if (dia.Rows.Count > 0)
                    foreach (string c in Colunas)
                        if (dia.Rows[0][c].ToString() != "") horas.Add(dia.Rows[0][c].ToString());
                if (horas.Contains(r.Hora)) continue;
                if (horas.Count == Colunas.Length) { Rejeita(r, pis); continue; }
                horas.Add(r.Hora);
                horas.Sort(string.CompareOrdinal);
                object[] valores = new object[Colunas.Length + 2];
                for (int i = 0; i < Colunas.Length; i++) valores[i] = i < horas.Count ? horas[i] : null;
                valores[Colunas.Length] = funcionario;
                valores[Colunas.Length + 1] = r.Data;
                if (dia.Rows.Count == 0)
                    b.Executa("insert into batidas (" + string.Join(", ", Colunas) + ", funcionario_id, data) values (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11)", valores);
                else
                    b.Executa("update batidas set " + string.Join(", ", Array.ConvertAll(Colunas, c => c + " = @p" + Array.IndexOf(Colunas, c))) + " where funcionario_id = @p10 and data = @p11", valores);
            }
            registros.Clear();
        }

        void Rejeita(Registro r, bool pis)
        {
            rejeitados.Add(";" + r.Funcao + ";" + r.Data.ToString("dd/MM/yyyy") + " " + r.Hora + ";" + (pis ? r.Cracha : "") + ";" + (pis ? "" : r.Cracha));
        }

        public void IncluiRejeitado(ref string Data, ref string hora, ref string Cracha, ref short EquipamentoID, ref string motivo) { }
        public void EditarRejeitado(ref string Data, ref string hora, ref string Cracha, ref short EquipamentoID, ref string motivo, ref int Id) { }

        // Appends the rejects (the list given, else this object's own) to the file given, or to
        // Rejeitados.txt in the application folder.
        public void SalvarRejeitados(bool SuprimirMensagens, string arquivo, object lista)
        {
            IEnumerable linhas = lista as IEnumerable ?? rejeitados;
            string destino = string.IsNullOrEmpty(arquivo) ? Banco.Pasta() + "Rejeitados.txt" : arquivo;
            using (StreamWriter w = new StreamWriter(destino.Replace('\\', Path.DirectorySeparatorChar), true))
                foreach (object linha in linhas) w.WriteLine(linha);
        }

        public short Retorna_ciclo_escala(ref DateTime Data, ref short EscalaID) { return default(short); }
        public ADODB.Recordset OrdenaRecordset() { return default(ADODB.Recordset); }
    }
}
