// Stand-in for the maker's online services (remote backup and automatic update), which check the
// company's service contract on the maker's server before any transfer. That server is a
// licence-like check that cannot be had here, so this stand-in always refuses: no contract is
// found, nothing is handed out, and no log is accepted.
using System;

public enum ResultadoVerificacaoBackupRemoto
{
    ErroDeAutenticacao, ContratoNaoLocalizado, FalhaConectarServidor, FalhaConfiguracaoFTP, ValidadeExpirada, Sucesso
}

public enum ResultadoVerificacaoAtualizacaoAutomatica
{
    ErroDeAutenticacao, FalhaConectarServidor, ContratoNaoLocalizado, ValidadeExpirada, VersaoNaoEncontrada, Sucesso
}

public enum ResultadoSalvarLogRemoto
{
    Sucesso, ErroAutenticacao, ErroConexao
}

public enum TipoServicoOnline
{
    AtualizacaoAutomatica, BackupRemoto
}

public class ServicosOnline
{
    public ResultadoVerificacaoBackupRemoto VerificaBackupRemoto(string cnpj, ref int servico_id, ref int Tamanho, ref string NomeArq, ref string Usuario, ref string Senha)
    {
        return ResultadoVerificacaoBackupRemoto.ContratoNaoLocalizado;
    }

    public void InformaVersao(string major, string minor, string build)
    {
    }

    public ResultadoVerificacaoAtualizacaoAutomatica VerificaAtualizacaoAutomatica(string cnpj, ref int servico_id, ref string versao_download, ref string url)
    {
        return ResultadoVerificacaoAtualizacaoAutomatica.ContratoNaoLocalizado;
    }

    public ResultadoSalvarLogRemoto SalvarLog(int servico_id, DateTime inicio, DateTime fim, string texto, TipoServicoOnline tipo)
    {
        return ResultadoSalvarLogRemoto.ErroAutenticacao;
    }
}
