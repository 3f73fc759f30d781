// Stands in for the class clsSOLICITACOES_WEB of the maker's COM DLL Ponto4DLL (there is no COM here):
// the coclass interface clsSOLICITACOES_WEB names this class, so "New clsSOLICITACOES_WEB" creates it.
// It lists, accepts, discards and marks as seen the employees' requests (web_acoes) in the psec.dat of the
// folder that the last clsP4_PRINCIPAL.Inicializar was given.
namespace Ponto4DLL
{
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Data.Common;
    using System.Globalization;
    using System.Linq;
    using System.Text.RegularExpressions;

    public partial class SolicitacoesWeb : clsSOLICITACOES_WEB
    {
        static readonly string[] Colunas = { "id", "tipo", "nome", "visto", "data", "web_data_fechamento",
            "entrada1", "saida1", "entrada2", "saida2", "entrada3", "saida3", "entrada4", "saida4", "entrada5", "saida5",
            "ajuste", "abono2", "abono3", "abono4", "obs_tela", "data_solicitacao", "solicitante" };
        static readonly string[] Batidas = { "entrada1", "saida1", "entrada2", "saida2", "entrada3", "saida3", "entrada4", "saida4", "entrada5", "saida5" };
        // Background of a punch that the request changes, as BBGGRR (the same shade the employee's own list uses).
        const int CorAlterada = 15658751;

        short usuarioId;
        readonly List<string> estruturas = new List<string>();
        DataTable dados = new DataTable();
        readonly List<int> paraAceitar = new List<int>();
        readonly List<object> respostas = new List<object>();
        int atual;
        bool fim;
        string erro = "";

        static string Texto(object v) { return v == null || v is DBNull ? "" : v.ToString().Trim(); }
        static bool EhHora(string v) { return Regex.IsMatch(v, @"^\d{1,2}:\d{2}$"); }

        public void InformaUsuario(short Id, bool web) { usuarioId = Id; }

        public void InformaEstrutura(string cod_estrutura)
        {
            if (!estruturas.Contains(cod_estrutura)) estruturas.Add(cod_estrutura);
        }

        // The pending requests of the employees in the informed structures (the user's own left out), the latest
        // Registros of them, filtered; id 0 in a filter means all. TipoSolicitacao.Justificativas are the partial
        // leaves and the day requests that hold a justification instead of a punch.
        public void CarregaDados(DateTime DataIni, DateTime dataFim, short empresaId, short DepartamentoID, short FuncaoID, short Filtro1ID, short Filtro2ID, TipoSolicitacao tipo, short Registros)
        {
            string sql = "select w.id, w.tipo, f.nome, w.visto, w.data, f.web_data_fechamento, w." + string.Join(", w.", Batidas) +
                ", w.ajuste, w.abono2, w.abono3, w.abono4, w.obs_tela, w.data_solicitacao, s.nome as solicitante, w.funcionario_id, e.cod_estrutura" +
                " from web_acoes w inner join funcionarios f on f.id = w.funcionario_id left join estruturas e on e.id = f.estrutura_id" +
                " left join funcionarios s on s.id = w.solicitante_id where w.data_aceite is null and f.invisivel = 0 and f.id <> @p0";
            var valores = new List<object> { (int)usuarioId };
            Action<string, object> filtro = (condicao, valor) => { sql += " and " + condicao + " @p" + valores.Count; valores.Add(valor); };
            if (DataIni > DateTime.MinValue) filtro("w.data >=", DataIni.Date);
            if (dataFim > DateTime.MinValue) filtro("w.data <", dataFim.Date.AddDays(1));
            if (empresaId != 0) filtro("f.empresa_id =", (int)empresaId);
            if (DepartamentoID != 0) filtro("f.departamento_id =", (int)DepartamentoID);
            if (FuncaoID != 0) filtro("f.funcao_id =", (int)FuncaoID);
            if (Filtro1ID != 0) filtro("f.filtro1_id =", (int)Filtro1ID);
            if (Filtro2ID != 0) filtro("f.filtro2_id =", (int)Filtro2ID);
            DataTable dt = new Banco().Consulta(sql + " order by w.data_solicitacao desc, w.id desc", valores.ToArray());

            IEnumerable<DataRow> linhasLidas = dt.Rows.Cast<DataRow>().Where(r => estruturas.Any(c => Texto(r["cod_estrutura"]).StartsWith(c)));
            if (tipo != TipoSolicitacao.Todos)
                linhasLidas = linhasLidas.Where(r => EhJustificativa(r) == (tipo == TipoSolicitacao.Justificativas));
            if (Registros > 0) linhasLidas = linhasLidas.Take(Registros);
            dados = dt.Clone();
            foreach (DataRow r in linhasLidas.OrderBy(r => Texto(r["nome"])).ThenBy(r => r["data"])) dados.ImportRow(r);
        }

        static bool EhJustificativa(DataRow r)
        {
            int t = Convert.ToInt32(r["tipo"]);
            return t == 1 || t == 2 || (t == 0 && Batidas.Any(b => Texto(r[b]) != "" && !EhHora(Texto(r[b]))));
        }

        public short linhas() { return (short)dados.Rows.Count; }
        public short colunas() { return (short)Colunas.Length; }
        public string NomeColuna(short Index) { return Colunas[Index]; }
        public short RetornaColuna(string nome) { return (short)Array.IndexOf(Colunas, nome); }
        public int CorLinha(short linha) { return 0; }

        public object TextoMatriz(short linha, object coluna)
        {
            object v = dados.Rows[linha][Colunas[Convert.ToInt32(coluna)]];
            if (v is DateTime) return ((DateTime)v).TimeOfDay == TimeSpan.Zero ? ((DateTime)v).ToString("d") : ((DateTime)v).ToString();
            return Texto(v);
        }

        // One colour per punch column of the row: CorAlterada where the request changes what batidas holds.
        public object RetornaCorBatidas(ref short xLINHA, ref object dtRELATORIO)
        {
            int[] cores = new int[Batidas.Length];
            DataRow r = dados.Rows[xLINHA];
            DataRow atual = LeBatidas(new Banco(), r);
            for (int i = 0; i < Batidas.Length; i++)
                if (!(r[Batidas[i]] is DBNull) && Texto(r[Batidas[i]]) != (atual == null ? "" : Texto(atual[Batidas[i]])))
                    cores[i] = CorAlterada;
            return cores;
        }

        static DataRow LeBatidas(Banco bd, DataRow solicitacao)
        {
            DataTable dt = bd.Consulta("select * from batidas where funcionario_id = @p0 and data = @p1",
                Convert.ToInt32(solicitacao["funcionario_id"]), Convert.ToDateTime(solicitacao["data"]).Date);
            return dt.Rows.Count > 0 ? dt.Rows[0] : null;
        }

        public void LimpaVariaveis()
        {
            paraAceitar.Clear();
            respostas.Clear();
            atual = 0;
            fim = false;
            erro = "";
        }

        public void AdicionaSolicitacaoParaAceitar(int Id) { paraAceitar.Add(Id); }
        public void InformaMotivo(string m) { respostas.Add(m); }
        public void InformaEquipamento(int e) { respostas.Add(e); }
        public bool FimAceite() { return fim; }
        public string MensagemErroAceite() { return erro; }

        class Pergunta
        {
            public bool Inclusao, Equipamento;
            public string Dados, Hora;
        }

        // Applies the chosen requests in turn. A punch that a day request adds asks for a motive and an equipment,
        // one that it drops for a motive: each question raises its event and ends this call (True, FimAceite
        // False); the answer comes through InformaMotivo/InformaEquipamento and the next call resumes here.
        public bool Aceitar()
        {
            Banco bd = new Banco();
            while (atual < paraAceitar.Count)
            {
                DataTable dt = bd.Consulta("select w.*, f.nome, f.web_data_fechamento from web_acoes w inner join funcionarios f on f.id = w.funcionario_id where w.id = @p0 and w.data_aceite is null", paraAceitar[atual]);
                if (dt.Rows.Count == 0) { Proxima(); continue; }
                DataRow s = dt.Rows[0];
                DateTime data = Convert.ToDateTime(s["data"]).Date;
                if (!(s["web_data_fechamento"] is DBNull) && data <= Convert.ToDateTime(s["web_data_fechamento"]).Date)
                {
                    erro += (erro == "" ? "" : " ") + "Solicitação de " + data.ToString("dd/MM/yyyy") + " está em período encerrado.";
                    Proxima();
                    continue;
                }
                DataRow batidas = null;
                List<Pergunta> perguntas = new List<Pergunta>();
                if (Convert.ToInt32(s["tipo"]) == 0)
                {
                    batidas = LeBatidas(bd, s);
                    foreach (string b in Batidas)
                    {
                        if (s[b] is DBNull) continue;
                        string novo = Texto(s[b]), antigo = batidas == null ? "" : Texto(batidas[b]);
                        if (novo == antigo) continue;
                        string dados = Texto(s["nome"]) + " - " + data.ToString("dd/MM/yyyy") + " - ";
                        if (EhHora(antigo)) perguntas.Add(new Pergunta { Dados = dados + antigo, Hora = antigo });
                        if (EhHora(novo))
                        {
                            perguntas.Add(new Pergunta { Inclusao = true, Dados = dados + novo, Hora = novo });
                            perguntas.Add(new Pergunta { Inclusao = true, Equipamento = true, Dados = dados + novo, Hora = novo });
                        }
                    }
                }
                while (respostas.Count < perguntas.Count)
                {
                    Pergunta p = perguntas[respostas.Count];
                    string motivo = Texto(s["obs_tela"]);
                    if (motivo.Length > 100) motivo = motivo.Substring(0, 100);
                    if (p.Equipamento && SolicitaEquipamento != null) { SolicitaEquipamento(p.Dados, 0, Convert.ToInt32(s["funcionario_id"])); return true; }
                    if (!p.Equipamento && p.Inclusao && SolicitaMotivoInclusao != null) { SolicitaMotivoInclusao(p.Dados, motivo); return true; }
                    if (!p.Inclusao && SolicitaMotivoDescarte != null) { SolicitaMotivoDescarte(p.Dados, motivo); return true; }
                    respostas.Add(p.Equipamento ? (object)0 : motivo);
                }
                Aplica(bd, s, data, batidas);
                for (int i = 0; i < perguntas.Count; i++)
                    if (!perguntas[i].Equipamento)
                        bd.Executa("insert into fonte_dados (funcionario_id, data, hora, equipamento_id, tipo, motivo) values (@p0, @p1, @p2, @p3, @p4, @p5)",
                            Convert.ToInt32(s["funcionario_id"]), data, perguntas[i].Hora, perguntas[i].Inclusao ? Convert.ToInt32(respostas[i + 1]) : 0,
                            (int)(perguntas[i].Inclusao ? fdTIPO_REGISTRO.fdtIncluidoManual : fdTIPO_REGISTRO.fdtDesconsiderado), Convert.ToString(respostas[i]));
                bd.Executa("update web_acoes set data_aceite = @p0 where id = @p1", DateTime.Now, paraAceitar[atual]);
                Proxima();
            }
            fim = true;
            return erro == "";
        }

        void Proxima()
        {
            atual++;
            respostas.Clear();
        }

        // Tipo 0 writes the day's punches (a NULL field keeps what batidas holds), 1 and 2 a partial leave or
        // negative adjustment, 3/4/5 include, change or delete the on-call period the request refers to.
        static void Aplica(Banco bd, DataRow s, DateTime data, DataRow batidas)
        {
            int funcionario = Convert.ToInt32(s["funcionario_id"]);
            switch (Convert.ToInt32(s["tipo"]))
            {
                case 0:
                    if (batidas == null) bd.Executa("insert into batidas (funcionario_id, data) values (@p0, @p1)", funcionario, data);
                    foreach (string c in Batidas.Concat(new[] { "ajuste", "abono2", "abono3", "abono4" }))
                        if (!(s[c] is DBNull))
                            bd.Executa("update batidas set " + c + " = @p0 where funcionario_id = @p1 and data = @p2", Texto(s[c]), funcionario, data);
                    break;
                case 1:
                case 2:
                    DataTable j = bd.Consulta("select id from justificativas where nome = @p0", Texto(s["ajuste"]));
                    bd.Executa("insert into abonos_parciais (funcionario_id, data, hora_inicio, hora_fim, justificativa_id, tipo) values (@p0, @p1, @p2, @p3, @p4, @p5)",
                        funcionario, data, Texto(s["entrada1"]), Texto(s["saida1"]), j.Rows.Count > 0 ? Convert.ToInt32(j.Rows[0][0]) : 0, Convert.ToInt32(s["tipo"]) == 2);
                    break;
                case 3:
                    bd.Executa("insert into sobre_aviso (funcionario_id, data, inicio, fim) values (@p0, @p1, @p2, @p3)", funcionario, data, Texto(s["entrada1"]), Texto(s["saida1"]));
                    break;
                case 4:
                    bd.Executa("update sobre_aviso set data = @p0, inicio = @p1, fim = @p2 where id = @p3", data, Texto(s["entrada1"]), Texto(s["saida1"]), s["referencia_id"]);
                    break;
                case 5:
                    bd.Executa("delete from sobre_aviso where id = @p0", s["referencia_id"]);
                    break;
            }
        }

        // Closed without being applied: like an accepted one it leaves the pending list.
        public void Descartar(int Id)
        {
            new Banco().Executa("update web_acoes set data_aceite = @p0 where id = @p1 and data_aceite is null", DateTime.Now, Id);
        }

        public void MarcaVisto(int Id, bool Visto)
        {
            new Banco().Executa("update web_acoes set visto = @p0 where id = @p1", Visto, Id);
        }

        public event __clsSOLICITACOES_WEB_SolicitaEquipamentoEventHandler SolicitaEquipamento;
        public event __clsSOLICITACOES_WEB_SolicitaMotivoDescarteEventHandler SolicitaMotivoDescarte;
        public event __clsSOLICITACOES_WEB_SolicitaMotivoInclusaoEventHandler SolicitaMotivoInclusao;
    }
}
