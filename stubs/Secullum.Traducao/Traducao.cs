// Stand-in for the maker's translation library Secullum.Traducao (not served by any registry).
// The programs' texts are Portuguese; a text comes back as it is unless the language file
// "idioma.txt" in CaminhoApp holds a line "texto=tradução" for it.
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Windows.Forms;

namespace Secullum.Traducao
{
    public class Traducao
    {
        private readonly Dictionary<string, string> palavras = new Dictionary<string, string>();

        public string CaminhoApp { get; set; } = AppDomain.CurrentDomain.BaseDirectory;

        public void LerArquivoIdioma()
        {
            palavras.Clear();
            string arquivo = Path.Combine(CaminhoApp.Replace('\\', Path.DirectorySeparatorChar), "idioma.txt");
            if (!File.Exists(arquivo)) return;
            foreach (string linha in File.ReadAllLines(arquivo, Encoding.UTF8))
            {
                int i = linha.IndexOf('=');
                if (i > 0) palavras[linha.Substring(0, i)] = linha.Substring(i + 1);
            }
        }

        public string TraduzPalavra(string texto, bool a, bool b)
        {
            string traduzido;
            return texto != null && palavras.TryGetValue(texto, out traduzido) ? traduzido : texto;
        }

        public void TraduzTela(Control tela, object outros, bool a, bool b)
        {
            tela.Text = TraduzPalavra(tela.Text, a, b);
            foreach (Control c in tela.Controls) TraduzTela(c, null, a, b);
            if (outros is Control) TraduzTela((Control)outros, null, a, b);
        }
    }
}
