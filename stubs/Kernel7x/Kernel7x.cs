// Stands in for the Henry 7x SDK (Kernel7x): a plain simulated time clock per card, with the members and events that
// the online service uses. Each clock is driven through plain files in the folder "Kernel7x" beside this library (in the
// install folder), named h7xNNN (NNN: the code of a serial clock with three digits; the address of a TCP/IP clock):
//   h7xNNN.on    readings held to the clock, one a line: "card exit function denied master keypad turnstile type"
//   h7xNNN.off   records taken offline, one a line: "dd/MM/yyyy HH:mm card exit function denied master keypad turnstile type"
//                (after the card the fields are numbers, 0 when left out: exit, denied, master, keypad (the reading came
//                from the keypad or the fingerprint reader) and turnstile (it did not turn) are 1 for yes; function is the
//                key's number, 0 for none)
//   h7xNNN.down  while this file exists the clock does not answer
//   h7xNNN.log   what the clock was sent: replies, date and time, lists, fingerprints, employer and employees
// The lines of .on and .off are taken from the files as the clock reads them.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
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
        public byte Tipo;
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
        public string Nome;
        public bool Ligado, Conectado;
        public Registro Leitura;
        public readonly List<Registro> Registros = new List<Registro>();
        public readonly List<Registro> Pacote = new List<Registro>();
        public readonly List<string> Pendentes = new List<string>();
        public readonly List<Digital> Digitais = new List<Digital>();
        public readonly Dictionary<string, string[]> Usuarios = new Dictionary<string, string[]>();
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

        static readonly string pasta = Path.Combine(Path.GetDirectoryName(typeof(Alternativo).Assembly.Location), "Kernel7x");
        readonly Dictionary<int, Equipamento> cards = new Dictionary<int, Equipamento>();
        int proximo = 1;
        Thread vigia;

        public Equipamento Equipamento(int thread) { lock (cards) return cards.TryGetValue(thread, out Equipamento e) ? e : null; }

        int Adiciona(string nome)
        {
            Directory.CreateDirectory(pasta);
            lock (cards)
            {
                cards[proximo] = new Equipamento { Nome = "h7x" + nome };
                if (vigia == null) { vigia = new Thread(Vigia) { IsBackground = true }; vigia.Start(); }
                return proximo++;
            }
        }

        static string Codigo(object codigo) { return int.TryParse(Convert.ToString(codigo), out int n) ? n.ToString("000") : Convert.ToString(codigo); }

        /// <summary>
        /// The kernel itself talks to the clock on the port given. This stub ignores porta, baud,
        /// fullDuplex and modo and knows the clock only by its code: code 5 becomes the files
        /// h7x005.*, and a code that is not a number is used as it stands.
        /// </summary>
        public int AdicionaCardSerial(object codigo, string porta, int baud, bool fullDuplex, int modo) { return Adiciona(Codigo(codigo)); }
        public int AdicionaCardSerial485(object codigo, string porta, int baud, bool fullDuplex, int modo) { return Adiciona(Codigo(codigo)); }
        /// <summary>
        /// The kernel reaches the clock at this address and port. This stub ignores porta and
        /// timeout and uses the address only to name the clock's files.
        /// </summary>
        public int AdicionaCardTcpIp(string ip, string porta, int timeout, bool fullDuplex, int modo) { return Adiciona(ip); }
        public int AdicionaCardGPRS(bool fullDuplex, int timeout, int porta) { return Adiciona("GPRS"); }

        /// <summary>The kernel starts (or stops) talking to the clock; its status comes with the next look at its files.</summary>
        public void SetConectado(int thread, bool conectado)
        {
            Equipamento e = Equipamento(thread);
            if (e != null) e.Ligado = conectado;
        }

        string Arquivo(Equipamento e, string tipo) { return Path.Combine(pasta, e.Nome + "." + tipo); }

        bool Responde(Equipamento e) { return e.Ligado && !File.Exists(Arquivo(e, "down")); }

        void Registra(Equipamento e, string texto) { lock (e) File.AppendAllText(Arquivo(e, "log"), texto + Environment.NewLine); }

        /// <summary>Takes the lines that are not blank out of the file.</summary>
        string[] TiraLinhas(Equipamento e, string tipo)
        {
            string f = Arquivo(e, tipo);
            if (!File.Exists(f)) return new string[0];
            string[] linhas = File.ReadAllLines(f).Where(l => l.Trim() != "").ToArray();
            if (linhas.Length > 0) File.WriteAllText(f, "");
            return linhas;
        }

        /// <summary>A line of .on (inicio 0, taken now) or of .off (inicio 2, after its date and time).</summary>
        static Registro Le(string linha, int inicio)
        {
            string[] c = linha.Split((char[])null, StringSplitOptions.RemoveEmptyEntries);
            Func<int, int> n = i => c.Length > inicio + i ? int.Parse(c[inicio + i]) : 0;
            return new Registro
            {
                Data = inicio == 0 ? DateTime.Now : DateTime.ParseExact(c[0] + " " + c[1], "dd/MM/yyyy HH:mm", CultureInfo.InvariantCulture),
                Matricula = c[inicio], Saida = n(1) == 1, Funcao = (byte)(n(2) == 0 ? 255 : n(2) - 1), Negado = n(3) == 1, Master = n(4) == 1,
                Fonte = (SFonteEntrada)n(5), Flag = (SFlagRegistro)n(6), Tipo = (byte)n(7)
            };
        }

        /// <summary>Looks at each clock's files a few times a second: status changes, readings and offline records.</summary>
        void Vigia()
        {
            while (true)
            {
                Thread.Sleep(300);
                List<KeyValuePair<int, Equipamento>> lista;
                lock (cards)
                {
                    if (cards.Count == 0) { vigia = null; return; }
                    lista = cards.ToList();
                }
                foreach (var c in lista)
                {
                    Equipamento e = c.Value;
                    if (Equipamento(c.Key) != e) continue;
                    bool responde = Responde(e);
                    if (responde != e.Conectado) { e.Conectado = responde; OnStatus?.Invoke(c.Key, 0, responde ? 0 : 1); }
                    if (!responde) continue;
                    foreach (string linha in TiraLinhas(e, "on"))
                    {
                        e.Leitura = Le(linha, 0);
                        OnRegistro?.Invoke(c.Key);
                    }
                    string[] offline = TiraLinhas(e, "off");
                    if (offline.Length == 0) continue;
                    e.Registros.AddRange(offline.Select(l => Le(l, 2)));
                    OnExistOff?.Invoke(c.Key, e.Registros.Count, 0);
                }
            }
        }

        public bool RemoveCard(int thread) { lock (cards) return cards.Remove(thread); }

        public int ThreadLastError(int thread) { Equipamento e = Equipamento(thread); return e == null ? 304 : e.UltimoErro; }

        Equipamento Ok(int thread)
        {
            Equipamento e = Equipamento(thread);
            bool responde = e != null && Responde(e);
            if (e != null) e.UltimoErro = responde ? 0 : 6;
            return responde ? e : null;
        }

        // Readings ------------------------------------------------------------------------------------------------------
        public void RegistroOn(int thread, ref byte tipo, ref byte funcao, ref string matricula, ref DateTime data, ref SFlagRegistro flag,
                               ref bool saida, ref bool master, ref bool batimento, ref bool negado, ref SFonteEntrada fonte, ref STipoNegado tipoNegado)
        {
            Registro r = Equipamento(thread).Leitura;
            tipo = r.Tipo; funcao = r.Funcao; matricula = r.Matricula; data = r.Data; flag = r.Flag; saida = r.Saida;
            master = r.Master; batimento = false; negado = r.Negado; fonte = r.Fonte; tipoNegado = STipoNegado.NegadoNenhum;
        }

        /// <summary>
        /// In the kernel the reply goes to the clock, which shows the message and allows or denies
        /// the passage. This stub only writes the reply and the message to the clock's .log and
        /// ignores tempo.
        /// </summary>
        public void RespostaOn(int thread, SAcessoOnline resposta, string mensagem, int tempo)
        {
            Registra(Equipamento(thread), "RespostaOn " + resposta + " " + mensagem);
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
            tipo = r.Tipo; funcao = r.Funcao; matricula = r.Matricula; data = r.Data; flag = r.Flag; saida = r.Saida;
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

        // Lists sent to the clock: each Add_* queues a line, each Envia* sends the queued lines of its list ----------------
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
                foreach (string l in e.Pendentes.FindAll(l => l.StartsWith(lista + ":"))) Registra(e, l);
                e.Pendentes.RemoveAll(l => l.StartsWith(lista + ":"));
            }
            return true;
        }

        /// <summary>
        /// The kernel sets the clock's date and time. This stub only appends the date and time to
        /// the .log when the clock answers, and nothing it keeps changes.
        /// </summary>
        public bool EnviaDataHora(int thread, DateTime data)
        {
            Equipamento e = Ok(thread);
            if (e != null) Registra(e, "EnviaDataHora " + data.ToString("dd/MM/yyyy HH:mm:ss"));
            return e != null;
        }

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
        // The templates that the kernel checks the clocks' readings against: each clock's log names their users.
        void RegistraTodos(string texto) { List<Equipamento> l; lock (cards) l = cards.Values.ToList(); foreach (Equipamento e in l) Registra(e, texto); }
        public void Bio_DropTemplates() { RegistraTodos("Bio_DropTemplates"); }
        public bool Bio_CarregaTemplate(string template) { RegistraTodos("Bio_CarregaTemplate " + string.Join("|", template.Split('|').Take(2))); return true; }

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
            Registra(e, "Bio_EnvTemplate " + p[0] + "|" + p[1]);
            return true;
        }

        // Employer, employees and AFD of REP clocks -------------------------------------------------------------------------
        public bool EnviaDadosEmpregador(int thread, string razao, string local, string documento, string cei, SIdEmpregador tipo)
        {
            Equipamento e = Ok(thread);
            if (e != null) Registra(e, "EnviaDadosEmpregador " + string.Join(";", razao, local, documento, cei, (int)tipo));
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
            Registra(e, "EnviaUsuarioEquipamento " + operacao + " " + string.Join(";", matriculas, pis, nome, digital));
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

        /// <summary>
        /// The kernel stops a collection that is under way. This stub has an empty body, so the
        /// thread that ColetaEventosEx starts always runs to its end and raises OnColetaEventos.
        /// </summary>
        public void PararColetaEventos(int thread) { }
    }

    /// <summary>Builds the template text that the clock takes: user, master flag and template.</summary>
    public class Hamster
    {
        public string SetUser(string template, string usuario, bool master) { return usuario + "|" + (master ? "1" : "0") + "|" + template; }
    }
}
