Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>pgCalculadora with pgCalculoJornadas (their scripts run by node) and ImageHandler.ashx, on the site of Web.Tests.</summary>
Public Class CalculadoraTests
    Implements IClassFixture(Of Site)

    ' The calculator's page shows pgCalculoJornadas in frmJornadas; node runs each page's script in its own window.
    Private Const Janelas As String = "
const vm = require('vm'), fs = require('fs');
function janela(valores) {
  const el = {};
  return vm.createContext({ document: { getElementById: id => el[id] || (el[id] = { value: valores[id] || '', innerHTML: '' }) } });
}
const jornadas = janela(VALORES), calc = janela({});
vm.runInContext(fs.readFileSync(__dirname + '/jornadas.js', 'utf8'), jornadas);
calc.document.getElementById('frmJornadas').contentWindow = jornadas;
vm.runInContext(fs.readFileSync(__dirname + '/calc.js', 'utf8'), calc);
vm.runInContext('calcular()', calc);
console.log(['tdTrabalhadas', 'tdNoturnas'].map(id => calc.document.getElementById(id).innerHTML).join(' '));"

    ''' <summary>
    ''' The same bytes as the hex literal the constructor writes into employee 1's photo. The
    ''' handler must return them unchanged.
    ''' </summary>
    Private Shared ReadOnly Foto As Byte() = {&HFF, &HD8, &HFF, &HE0, 0, &H10, &H4A, &H46, &H49, &H46}
    Private ReadOnly site As Site

    Public Sub New(s As Site)
        site = s
        ' Only employee 1 gets a photo, so id 2 exercises the fallback image.
        Dim p = Process.Start(New ProcessStartInfo("sqlite3", Path.Combine(site.Pasta, "psec.dat")) With {.UseShellExecute = False, .RedirectStandardInput = True})
        p.StandardInput.Write("update funcionarios set foto = X'FFD8FFE000104A464946' where id = 1;")
        p.StandardInput.Close()
        p.WaitForExit()
    End Sub

    Private Shared Function Script(html As String, trecho As String) As String
        ' Singleline lets the script bodies span lines, and the lazy match stops at the first
        ' closing tag. First throws when no script contains trecho.
        Return Regex.Matches(html, "<script type=""text/javascript"">(.*?)</script>", RegexOptions.Singleline).Cast(Of Match)().
            Select(Function(m) m.Groups(1).Value).First(Function(s) s.Contains(trecho))
    End Function

    <Fact>
    Public Sub Calculadora_HorasTrabalhadasENoturnas()
        Dim n As New Navegador()
        n.Abre(site.Url & "pgLogin.aspx")
        n.Envia("lnkLogin", "txtUsuario", "10", "txtSenha", "s1", "cboModoLogin", "Nº Folha")
        n.Abre(site.Url & "pgCalculadora.aspx")
        Assert.Equal(200, n.Status)
        Assert.Contains("src=""pgCalculoJornadas.aspx""", n.Html)
        ' The calculator's own script, picked out because it contains "function calcular".
        Dim calc = Script(n.Html, "function calcular")
        n.Abre(site.Url & "pgCalculoJornadas.aspx")

        ' The boxes as the page serves them (night window 22:00 to 05:00), then a day typed in: a pair across
        ' midnight, separators that normalizarString turns into ':', and an entry without its exit.
        Dim valores As New Dictionary(Of String, String)
        ' value is optional, so boxes served without it map to "". Relies on the attribute order
        ' type, value, name.
        For Each m As Match In Regex.Matches(n.Html, "<input type=""text""(?: value=""([^""]*)"")? name=""(\w+)""")
            valores(m.Groups(2).Value) = m.Groups(1).Value
        Next
        ' The page serves 12 text boxes. The night-window boxes keep their served values.
        Assert.Equal(12, valores.Count)
        ' Expected result: 4:00 + 4:30 + 4:00 (22:00 to 02:00) + 2:00 = 14:30 worked, with 07:00
        ' lacking an exit. Night: 22:00 to 02:00 is 4:00 and 04:00 to 05:00 is 1:00, giving 05:00.
        For Each c In {"txtEntrada1=08:00", "txtSaida1=12:00", "txtEntrada2=13.00", "txtSaida2=17,30", "txtEntrada3=22:00",
                       "txtSaida3=0200", "txtEntrada4=04:00", "txtSaida4=06:00", "txtEntrada5=07:00"}
            valores(c.Split("="c)(0)) = c.Split("="c)(1)
        Next

        ' Both scripts go beside janelas.js, which loads them through __dirname.
        Dim pasta = Path.Combine(site.Pasta, "node")
        Directory.CreateDirectory(pasta)
        File.WriteAllText(Path.Combine(pasta, "calc.js"), calc)
        File.WriteAllText(Path.Combine(pasta, "jornadas.js"), Script(n.Html, "normalizarString"))
        ' VALORES becomes a JavaScript object literal of the boxes. Each window's getElementById
        ' creates elements on first use, taking their value from it or ''.
        File.WriteAllText(Path.Combine(pasta, "janelas.js"), Janelas.Replace("VALORES", "{" & String.Join(", ", valores.Select(Function(v) "'" & v.Key & "': '" & v.Value & "'")) & "}"))
        Dim p = Process.Start(New ProcessStartInfo("node", Path.Combine(pasta, "janelas.js")) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' janelas.js prints the worked and night totals, separated by a space, in one console.log
        ' line.
        Dim saida = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Assert.Equal("14:30 05:00", saida.Trim())
    End Sub

    <Fact>
    Public Sub ImageHandler_FotoGravadaOuEmBranco()
        Dim c As New WebClient()
        ' Each check of ResponseHeaders follows its own download, because the WebClient only keeps
        ' the last response's headers.
        Assert.Equal(Foto, c.DownloadData(site.Url & "ImageHandler.ashx?id=1"))
        Assert.Equal("image/jpeg", c.ResponseHeaders("Content-Type"))
        ' Without a stored photo the handler returns the site's sem_foto.gif as served from disk.
        Assert.Equal(File.ReadAllBytes(Path.Combine(site.Pasta, "web", "Imagens", "sem_foto.gif")), c.DownloadData(site.Url & "ImageHandler.ashx?id=2"))
        Assert.Equal("image/gif", c.ResponseHeaders("Content-Type"))
    End Sub
End Class
