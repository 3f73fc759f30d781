// Stands in for the Henry 7x SDK (Kernel7x): a plain simulated time clock per card, with the members and events that
// the online service uses. A test (or any caller) drives it with the Simula* methods: readings, offline records, status.
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Threading;

namespace Kernel7x
{
    public enum SFlagRegistro { RegNORMAL = 0, RegERROGIRO = 1 }
    public enum SFonteEntrada { FonteCartao = 0, FonteBio_Teclado_Numerico = 1 }
    public enum STipoNegado { NegadoNenhum = 0 }
    public enum SAcessoOnline { AcessoOnline_NEGADO = 0, AcessoOnline_LIBERADO = 1 }
    public enum SAcessoOffline { AcessoOnline_LIMITACAO_LIVRE = 0, AcessoOnline_LIMITACAO_BLOQUEADO = 1, AcessoOnline_LIMITACAO_HORARIO = 2 }
    public enum SMsgEstilo { MsgEstilo_SUBSTITUICAO = 0 }
    public enum SIdEmpregador { SIdEmpregador_Negocio = 0, SIdEmpregador_Propriedade = 1 }
    public enum SOperacaoUsuarioEquipamento { UsuarioEquip_INCLUIR = 0, UsuarioEquip_ALTERAR = 1, UsuarioEquip_DELETE = 2 }

    public delegate void OnExistOffEventHandler(int pThreadIndex, int pCount, byte pNumRel);
    public delegate void OnRegistroEventHandler(int pThreadIndex);
    public delegate void OnStatusEventHandler(int pThreadIndex, int pDeviceID, int pStatus);
    public delegate void OnColetaEventosEventHandler(int pThreadIndex, bool pResultado, int pQtdeRegColetados, string pPathAFD);

    /// <summary>One punch held by the simulated clock.</summary>
    public class Registro
    {
        public string Matricula = "";
        public DateTime Data;
        public bool Saida;
        public byte Funcao = 255;
        public bool Master;
        public bool Negado;
        public SFlagRegistro Flag;
        public SFonteEntrada Fonte;
    }

    /// <summary>Templates and users held by the biometric module of one clock.</summary>
    public class Digital
    {
        public string Codigo, Matricula, Template;
        public byte Dedo;
        public bool Master;
    }

    /// <summary>The state of one simulated clock (one card of the kernel).</summary>
    public class Equipamento
    {
        public string Codigo, Porta;
        public bool Conectado;
        public DateTime DataHora;
        public SAcessoOnline UltimaResposta;
        public string UltimaMensagem;
        public Registro Leitura;
        public readonly List<Registro> Registros = new List<Registro>();
        public readonly List<Registro> Pacote = new List<Registro>();
        public readonly List<string> Pendentes = new List<string>();
        public readonly Dictionary<string, List<string>> Enviados = new Dictionary<string, List<string>>();
        public readonly List<Digital> Digitais = new List<Digital>();
        public readonly Dictionary<string, string[]> Usuarios = new Dictionary<string, string[]>();
        public string Empregador;
        public int UltimoErro;
        int lidos;
        internal bool Lista(out Digital d) { d = lidos < Digitais.Count ? Digitais[lidos++] : null; return d != null; }
        internal void IniciaLista() { lidos = 0; }
        internal List<string[]> ListaUsuarios;
    }

    public class Alternativo
    {
        public event OnExistOffEventHandler OnExistOff;
        public event OnRegistroEventHandler OnRegistro;
        public event OnStatusEventHandler OnStatus;
        public event OnColetaEventosEventHandler OnColetaEventos;

        readonly Dictionary<int, Equipamento> cards = new Dictionary<int, Equipamento>();
        readonly List<string> templatesCarregados = new List<string>();
        int proximo = 1;

        public Equipamento Equipamento(int thread) { lock (cards) return cards.TryGetValue(thread, out Equipamento e) ? e : null; }
        public List<string> TemplatesCarregados { get { return templatesCarregados; } }

        int Adiciona(string codigo, string porta)
        {
            lock (cards) { cards[proximo] = new Equipamento { Codigo = codigo, Porta = porta }; return proximo++; }
        }

        public int AdicionaCardSerial(object codigo, string porta, int baud, bool fullDuplex, int modo) { return Adiciona(Convert.ToString(codigo), porta); }
        public int AdicionaCardSerial485(object codigo, string porta, int baud, bool fullDuplex, int modo) { return Adiciona(Convert.ToString(codigo), porta); }
        public int AdicionaCardTcpIp(string ip, string porta, int timeout, bool fullDuplex, int modo) { return Adiciona("", ip); }
        public int AdicionaCardGPRS(bool fullDuplex, int timeout, int porta) { return Adiciona("", "GPRS"); }

        /// <summary>The clock answers at once: it reports itself connected (status 0) or disconnected (1).</summary>
        public void SetConectado(int thread, bool conectado)
        {
            Equipamento e = Equipamento(thread);
            if (e == null) return;
            e.Conectado = conectado;
            ThreadPool.QueueUserWorkItem(_ => { Thread.Sleep(200); if (Equipamento(thread) == e) OnStatus?.Invoke(thread, 0, conectado ? 0 : 1); });
        }

        public bool RemoveCard(int thread) { lock (cards) return cards.Remove(thread); }

        public int ThreadLastError(int thread) { Equipamento e = Equipamento(thread); return e == null ? 304 : e.UltimoErro; }

        Equipamento Ok(int thread)
        {
            Equipamento e = Equipamento(thread);
            if (e != null) e.UltimoErro = e.Conectado ? 0 : 6;
            return e != null && e.Conectado ? e : null;
        }

        // Simulated readings ------------------------------------------------------------------------------------------
        /// <summary>A card or fingerprint is read online: OnRegistro is raised and the clock shows the server's reply.</summary>
        public void SimulaRegistroOnline(int thread, Registro r)
        {
            Equipamento(thread).Leitura = r;
            OnRegistro?.Invoke(thread);
        }

        /// <summary>The clock holds punches taken offline and tells the kernel (OnExistOff).</summary>
        public void SimulaRegistrosOffline(int thread, params Registro[] regs)
        {
            Equipamento e = Equipamento(thread);
            e.Registros.AddRange(regs);
            OnExistOff?.Invoke(thread, e.Registros.Count, 0);
        }

        public void SimulaStatus(int thread, int status)
        {
            Equipamento e = Equipamento(thread);
            e.Conectado = status == 0;
            OnStatus?.Invoke(thread, 0, status);
        }

        public void RegistroOn(int thread, ref byte tipo, ref byte funcao, ref string matricula, ref DateTime data, ref SFlagRegistro flag,
                               ref bool saida, ref bool master, ref bool batimento, ref bool negado, ref SFonteEntrada fonte, ref STipoNegado tipoNegado)
        {
            Registro r = Equipamento(thread).Leitura;
            tipo = 0; funcao = r.Funcao; matricula = r.Matricula; data = r.Data; flag = r.Flag; saida = r.Saida;
            master = r.Master; batimento = false; negado = r.Negado; fonte = r.Fonte; tipoNegado = STipoNegado.NegadoNenhum;
        }

        public void RespostaOn(int thread, SAcessoOnline resposta, string mensagem, int tempo)
        {
            Equipamento e = Equipamento(thread);
            e.UltimaResposta = resposta;
            e.UltimaMensagem = mensagem;
        }

        // Offline records, in packets of up to 100 ---------------------------------------------------------------------
        public int RecebeQtRegistros(int thread) { Equipamento e = Ok(thread); return e == null ? -1 : e.Registros.Count; }

        public bool RecebePacote(int thread)
        {
            Equipamento e = Ok(thread);
            if (e == null) return false;
            if (e.Registros.Count == 0) { e.UltimoErro = 12; return false; }
            e.Pacote.Clear();
            e.Pacote.AddRange(e.Registros.GetRange(0, Math.Min(100, e.Registros.Count)));
            return true;
        }

        public int QuantRegsColetados(int thread) { return Equipamento(thread).Pacote.Count; }

        public void RegistroOff(int thread, ref byte tipo, ref byte funcao, ref string matricula, ref DateTime data, ref SFlagRegistro flag,
                                ref bool saida, ref bool master, ref bool batimento, ref bool negado, ref SFonteEntrada fonte, ref STipoNegado tipoNegado)
        {
            Equipamento e = Equipamento(thread);
            Registro r = e.Pacote[0];
            e.Pacote.RemoveAt(0);
            e.Pacote.Add(r);
            tipo = 0; funcao = r.Funcao; matricula = r.Matricula; data = r.Data; flag = r.Flag; saida = r.Saida;
            master = r.Master; batimento = false; negado = r.Negado; fonte = r.Fonte; tipoNegado = STipoNegado.NegadoNenhum;
        }

        public bool ApagaUltimoPacote(int thread)
        {
            Equipamento e = Ok(thread);
            if (e == null) return false;
            e.Registros.RemoveRange(0, e.Pacote.Count);
            e.Pacote.Clear();
            return true;
        }

        // Lists sent to the clock: each Add_* queues a line, each Envia* stores the queued lines under its name ----------
        public void BeginLargeTransfer(int thread) { }
        public void EndLargeTransfer(int thread) { }

        void Add(int thread, string lista, params object[] v)
        {
            Equipamento e = Equipamento(thread);
            lock (e) e.Pendentes.Add(lista + ":" + string.Join(";", Array.ConvertAll(v, Convert.ToString)));
        }

        bool Envia(int thread, string lista)
        {
            Equipamento e = Ok(thread);
            if (e == null) return false;
            lock (e)
            {
                e.Enviados[lista] = e.Pendentes.FindAll(l => l.StartsWith(lista + ":")).ConvertAll(l => l.Substring(lista.Length + 1));
                e.Pendentes.RemoveAll(l => l.StartsWith(lista + ":"));
            }
            return true;
        }

        public bool EnviaDataHora(int thread, DateTime data) { Equipamento e = Ok(thread); if (e != null) e.DataHora = data; return e != null; }

        public void Add_ItemAcesso(int thread, string matricula, int horario, SAcessoOffline limitacao, DateTime inicio, DateTime fim, bool validade,
                                   bool a, bool b, bool c, bool digital, bool master, bool visitante)
        { Add(thread, "acesso", matricula, horario, limitacao, validade, digital, master, visitante); }
        public void Add_Periodo(int thread, DateTime horario, byte tolerancia, bool dom, bool seg, bool ter, bool qua, bool qui, bool sex, bool sab, bool fer)
        { Add(thread, "periodos", horario.ToString("HH:mm"), tolerancia, dom, seg, ter, qua, qui, sex, sab, fer); }
        public void Add_Horario(int thread, string periodos, int indice) { Add(thread, "horarios", periodos); }
        public bool EnviaListaAcesso(int thread) { return Envia(thread, "acesso"); }
        public bool EnviaPeriodos(int thread) { return Envia(thread, "periodos"); }
        public bool EnviaHorarios(int thread) { return Envia(thread, "horarios"); }

        public void Add_Acionamento(int thread, DateTime horario, byte tempo, bool dom, bool seg, bool ter, bool qua, bool qui, bool sex, bool sab, bool fer)
        { Add(thread, "sirenes", horario.ToString("HH:mm"), tempo, dom, seg, ter, qua, qui, sex, sab, fer); }
        public bool EnviaAcionamentos(int thread) { return Envia(thread, "sirenes"); }

        public void Add_Feriado(int thread, DateTime data) { Add(thread, "feriados", data.ToString("yyyy-MM-dd")); }
        public bool EnviaFeriados(int thread) { return Envia(thread, "feriados"); }

        public void Add_MsgEspec(int thread, SMsgEstilo estilo, byte tempo, string linha1, string linha2, string matriculas, DateTime data, bool todosDias)
        { Add(thread, "mensagens", tempo, linha1, linha2, matriculas, data.ToString("yyyy-MM-dd"), todosDias); }
        public bool EnviaMsgsEspecificas(int thread) { return Envia(thread, "mensagens"); }

        public void Add_Funcao(int thread, bool ativar, bool liberar, string mensagem, byte tempo) { Add(thread, "funcoes", ativar, liberar, mensagem, tempo); }
        public bool EnviaFuncoes(int thread) { return Envia(thread, "funcoes"); }

        // Biometric module ----------------------------------------------------------------------------------------------
        public void Bio_DropTemplates() { lock (templatesCarregados) templatesCarregados.Clear(); }
        public bool Bio_CarregaTemplate(string template) { lock (templatesCarregados) templatesCarregados.Add(template); return true; }

        public int Bio_UsuariosQuant(int thread) { Equipamento e = Ok(thread); return e == null ? 0 : e.Digitais.Count; }
        public int Bio_UsuariosQuantLivre(int thread) { Equipamento e = Ok(thread); return e == null ? 0 : 1000 - e.Digitais.Count; }
        public bool Bio_RecListaUsuarios(int thread) { Equipamento e = Ok(thread); e?.IniciaLista(); return e != null; }

        public void Bio_GetUsuario(int thread, ref string codigo, ref string matricula, ref byte dedo, ref bool master)
        {
            codigo = ""; matricula = ""; dedo = 0; master = false;
            if (Equipamento(thread).Lista(out Digital d)) { codigo = d.Codigo; matricula = d.Matricula; dedo = d.Dedo; master = d.Master; }
        }

        public bool Bio_DelTemplateTodas(int thread) { Equipamento e = Ok(thread); e?.Digitais.Clear(); return e != null; }

        public bool Bio_DelTemplate(int thread, string codigo, bool apagarUsuario)
        {
            Equipamento e = Ok(thread);
            if (e == null) return false;
            if (e.Digitais.RemoveAll(d => d.Codigo == codigo) == 0) { e.UltimoErro = 15; return false; }
            return true;
        }

        public bool Bio_UsuarioExiste(int thread, string codigo) { Equipamento e = Ok(thread); return e != null && e.Digitais.Exists(d => d.Codigo == codigo); }

        public string Bio_RecTemplate(int thread, string codigo)
        {
            Equipamento e = Ok(thread);
            Digital d = e?.Digitais.Find(x => x.Codigo == codigo);
            return d == null ? "" : d.Dedo.ToString("0000") + d.Template;
        }

        /// <summary>Stores a template built by Hamster.SetUser.</summary>
        public bool Bio_EnvTemplate(int thread, string template)
        {
            Equipamento e = Ok(thread);
            if (e == null) return false;
            string[] p = template.Split(new[] { '|' }, 3);
            if (p.Length < 3) { e.UltimoErro = 305; return false; }
            e.Digitais.Add(new Digital { Codigo = p[0], Matricula = p[0], Master = p[1] == "1", Template = p[2], Dedo = (byte)e.Digitais.FindAll(d => d.Codigo == p[0]).Count });
            return true;
        }

        // Employer, employees and AFD of REP clocks -------------------------------------------------------------------------
        public bool EnviaDadosEmpregador(int thread, string razao, string local, string documento, string cei, SIdEmpregador tipo)
        {
            Equipamento e = Ok(thread);
            if (e != null) e.Empregador = string.Join(";", razao, local, documento, cei, (int)tipo);
            return e != null;
        }

        public bool EnviaUsuarioEquipamento(int thread, string matriculas, string pis, string nome, bool digital, SOperacaoUsuarioEquipamento operacao)
        {
            Equipamento e = Ok(thread);
            if (e == null) return false;
            bool existe = e.Usuarios.ContainsKey(pis);
            if (operacao == SOperacaoUsuarioEquipamento.UsuarioEquip_DELETE)
            {
                if (!existe) { e.UltimoErro = 19; return false; }
                e.Usuarios.Remove(pis);
            }
            else
            {
                if (operacao == SOperacaoUsuarioEquipamento.UsuarioEquip_INCLUIR && existe) { e.UltimoErro = 20; return false; }
                e.Usuarios[pis] = new[] { matriculas, pis, nome, digital ? "1" : "0" };
            }
            return true;
        }

        public bool RecebeListaUsuarioEquipamento(int thread)
        {
            Equipamento e = Ok(thread);
            if (e != null) e.ListaUsuarios = new List<string[]>(e.Usuarios.Values);
            return e != null;
        }

        public void Rec_UsuarioEquipamento(int thread, ref string matriculas, ref string pis, ref string nome, ref bool digital,
                                           ref SOperacaoUsuarioEquipamento operacao, ref bool ok)
        {
            List<string[]> l = Equipamento(thread).ListaUsuarios;
            matriculas = ""; pis = ""; nome = ""; digital = false; ok = false;
            if (l == null || l.Count == 0) return;
            string[] u = l[0];
            l.RemoveAt(0);
            matriculas = u[0]; pis = u[1]; nome = u[2]; digital = u[3] == "1"; ok = true;
        }

        /// <summary>Writes the clock's records as AFD lines (type 3) to the file and raises OnColetaEventos when done.</summary>
        public bool ColetaEventos(int thread, string arquivo) { return ColetaEventosEx(thread, arquivo, DateTime.MinValue, "", "", "", "", SIdEmpregador.SIdEmpregador_Negocio); }

        public bool ColetaEventosEx(int thread, string arquivo, DateTime desde, string a, string b, string c, string d, SIdEmpregador tipo)
        {
            Equipamento e = Ok(thread);
            if (e == null) return false;
            List<string> linhas = new List<string>();
            foreach (Registro r in e.Registros)
                if (r.Data >= desde)
                    linhas.Add((linhas.Count + 1).ToString("000000000") + "3" + r.Data.ToString("ddMMyyyyHHmm") + r.Matricula.PadLeft(12, '0'));
            new Thread(() =>
            {
                File.WriteAllLines(arquivo.Replace('\\', Path.DirectorySeparatorChar), linhas.ToArray(), Encoding.GetEncoding(1252));
                OnColetaEventos?.Invoke(thread, true, linhas.Count, arquivo);
            }).Start();
            return true;
        }

        public void PararColetaEventos(int thread) { }
    }

    /// <summary>Builds the template text that the clock takes: user, master flag and template.</summary>
    public class Hamster
    {
        public string SetUser(string template, string usuario, bool master) { return usuario + "|" + (master ? "1" : "0") + "|" + template; }
    }
}
