// Stands in for a Prisma/Primme time clock reached over TCP: it answers the frames that the online service's
// HenryPrismaPrimmeProtocolo builds (STX, length low/high, "66+<command>+00[+data]", XOR checksum, ETX) with a
// frame of the same layout: "66+<command>+<error>[+data]", error "00" when all went well. Its stored
// punches are the AFD lines of a text file (one line each, NSR in the first 9 characters), read again on every
// request so that lines can be added.
//   RQ with "RNC": count of records not yet collected; "R": count of records; other status: 0.
//   RR with "N]<quantity>]<nsr>": up to <quantity> records from NSR <nsr> on, as AFD lines joined by CR LF;
//   the records sent count as collected.
// Start: mono PrismaPrimme.exe <port> <AFD file>   (listens on 127.0.0.1)
namespace PrismaPrimme
{
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Linq;
    using System.Net;
    using System.Net.Sockets;
    using System.Text;
    using System.Threading;

    public class Relogio
    {
        static readonly Encoding Ansi = Encoding.GetEncoding(1252);
        readonly string arquivoAfd;
        readonly TcpListener escuta;
        readonly List<TcpClient> clientes = new List<TcpClient>();
        long ultimoColetado;

        public Relogio(int porta, string arquivoAfd)
        {
            this.arquivoAfd = arquivoAfd;
            escuta = new TcpListener(IPAddress.Loopback, porta);
        }

        public int Porta { get { return ((IPEndPoint)escuta.LocalEndpoint).Port; } }

        public static void Main(string[] args)
        {
            var relogio = new Relogio(int.Parse(args[0]), args[1]);
            relogio.Iniciar();
            Console.WriteLine("Listening on 127.0.0.1:" + relogio.Porta);
            Thread.Sleep(Timeout.Infinite);
        }

        public void Iniciar()
        {
            escuta.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, true);
            escuta.Start();
            new Thread(() =>
            {
                try
                {
                    while (true)
                    {
                        var cliente = escuta.AcceptTcpClient();
                        lock (clientes) clientes.Add(cliente);
                        new Thread(() => Atender(cliente)) { IsBackground = true }.Start();
                    }
                }
                catch (SocketException) { }
                catch (ObjectDisposedException) { }
            }) { IsBackground = true }.Start();
        }

        // Switches the clock off: no new connection, and the open ones are dropped.
        public void Parar()
        {
            escuta.Stop();
            lock (clientes) foreach (var cliente in clientes) cliente.Close();
        }

        void Atender(TcpClient cliente)
        {
            using (cliente)
            using (var rede = cliente.GetStream())
            {
                try
                {
                    byte[] pedido;
                    while ((pedido = LerQuadro(rede)) != null)
                    {
                        var resposta = Quadro(Responder(Ansi.GetString(pedido)));
                        rede.Write(resposta, 0, resposta.Length);
                    }
                }
                catch (IOException) { }
                catch (ObjectDisposedException) { }
            }
        }

        // Reads one frame and gives its message ("66+..."), or an empty message when the checksum is wrong.
        static byte[] LerQuadro(Stream rede)
        {
            int b;
            while ((b = rede.ReadByte()) != 2)
                if (b < 0) return null;
            var cabeca = Ler(rede, 2);
            if (cabeca == null) return null;
            var resto = Ler(rede, cabeca[0] + cabeca[1] * 256 + 2);
            if (resto == null) return null;
            var mensagem = resto.Take(resto.Length - 2).ToArray();
            return CheckSum(cabeca.Concat(mensagem)) == resto[resto.Length - 2] ? mensagem : new byte[0];
        }

        static byte[] Ler(Stream rede, int quantos)
        {
            var buffer = new byte[quantos];
            for (int lido = 0, n; lido < quantos; lido += n)
                if ((n = rede.Read(buffer, lido, quantos - lido)) <= 0) return null;
            return buffer;
        }

        string Responder(string mensagem)
        {
            var campos = mensagem.Split(new[] { '+' }, 4);
            if (campos.Length < 3 || campos[0] != "66") return "66+" + (campos.Length > 1 ? campos[1] : "") + "+01";
            var comando = campos[1];
            var dados = campos.Length > 3 ? campos[3] : "";
            lock (this)
            {
                var registros = File.Exists(arquivoAfd)
                    ? File.ReadAllLines(arquivoAfd, Ansi).Where(l => l.Length >= 34).ToList()
                    : new List<string>();
                if (comando == "RQ")
                {
                    var quantidade = dados == "RNC" ? registros.Count(l => Nsr(l) > ultimoColetado)
                                   : dados == "R" ? registros.Count : 0;
                    return "66+RQ+00+" + quantidade;
                }
                if (comando == "RR")
                {
                    var partes = dados.Split(']');
                    int quantidade;
                    long nsr;
                    if (partes.Length != 3 || partes[0] != "N" || !int.TryParse(partes[1], out quantidade) || !long.TryParse(partes[2], out nsr))
                        return "66+RR+02";
                    var enviados = registros.Where(l => Nsr(l) >= nsr).Take(quantidade).ToList();
                    if (enviados.Count > 0) ultimoColetado = Math.Max(ultimoColetado, Nsr(enviados.Last()));
                    return "66+RR+00+" + string.Join("\r\n", enviados);
                }
                return "66+" + comando + "+01";
            }
        }

        static long Nsr(string linhaAfd)
        {
            long nsr;
            return long.TryParse(linhaAfd.Substring(0, 9), out nsr) ? nsr : 0;
        }

        static byte[] Quadro(string mensagem)
        {
            var corpo = Ansi.GetBytes(mensagem);
            var cabeca = new[] { (byte)(corpo.Length % 256), (byte)(corpo.Length / 256) };
            return new byte[] { 2 }.Concat(cabeca).Concat(corpo)
                .Concat(new[] { CheckSum(cabeca.Concat(corpo)), (byte)3 }).ToArray();
        }

        static byte CheckSum(IEnumerable<byte> bytes)
        {
            return bytes.Aggregate((byte)0, (a, b) => (byte)(a ^ b));
        }
    }
}
