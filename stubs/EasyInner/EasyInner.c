/*
 * Stands in for EasyInner.dll, the native library of the Topdata Inner terminals, with only the calls that
 * 010_Ponto4Online/src/Inner.vb makes. It behaves as terminals that answer on an open port; the terminal
 * numbered N is driven through plain files in the folder $EASYINNER_DIR (default: the folder "EasyInner" beside
 * this library, i.e. in the install folder), NNN being N with three digits:
 *   innerNNN.on    readings waiting on the terminal, one a line: "origem complemento cartao"
 *                  (ReceberDadosOnLine takes the first line)
 *   innerNNN.off   records stored offline, one a line: "tipo dd mm yy HH MM cartao" (ColetarBilhete takes the first)
 *   innerNNN.down  while this file exists the terminal does not answer (Ping, PingOnLine and commands fail)
 *   innerNNN.log   what the terminal received: settings sent, messages shown, beeps, relays, turnstile releases
 * Every call returns 0 on success, as the callers expect.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdarg.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <time.h>
#include <sys/stat.h>
#include <unistd.h>

#define OK 0
#define ERRO 1
#define PORTA_NAOABERTA 2
#define TIPO_CONEXAO_INVALIDA 9

static int tipo_conexao = -1;
static int porta_aberta = 0;

/* Settings prepared by the setter calls and sent to one terminal by EnviarConfiguracoes. */
static struct {
    int padrao_cartao, online, teclado, eco, rele1, tempo1, rele2, tempo2, tipo_leitor, leitor1, leitor2;
    int tipo_lista, digitos, master_libera, codigo_empresa, funcao_proximidade, dois_wiegand, msg_leitor2;
    char cartao_master[64];
} cfg;

/* Settings of the automatic online/offline change, sent by EnviarConfiguracoesMudancaAutomaticaOnLineOffLine. */
static struct {
    int habilita, tempo, teclado, leitor1, leitor2, catraca, verificacao, identificacao, entradas_on;
    int digitos_on, eco_on, tempo_on, cursor_on;
} mud;

static void arquivo(char *dest, size_t n, int inner, const char *ext)
{
    static char junto[1024];
    const char *dir = getenv("EASYINNER_DIR");
    Dl_info info;
    char *barra;
    if (!(dir && *dir)) {
        if (!*junto && dladdr((void *)arquivo, &info) && info.dli_fname) {
            snprintf(junto, sizeof junto - 10, "%s", info.dli_fname);
            barra = strrchr(junto, '/');
            strcpy(barra ? barra + 1 : junto, "EasyInner");
        }
        dir = junto;
    }
    mkdir(dir, 0777);
    snprintf(dest, n, "%s/inner%03d.%s", dir, inner, ext);
}

static void registra(int inner, const char *fmt, ...)
{
    char nome[1024];
    FILE *f;
    va_list ap;
    arquivo(nome, sizeof nome, inner, "log");
    f = fopen(nome, "a");
    if (!f) return;
    va_start(ap, fmt);
    vfprintf(f, fmt, ap);
    va_end(ap);
    fputc('\n', f);
    fclose(f);
}

/* The terminal answers when the port is open and it is not switched off; each exchange takes a few milliseconds. */
static int responde(int inner)
{
    char nome[1024];
    if (!porta_aberta) return PORTA_NAOABERTA;
    usleep(5000);
    arquivo(nome, sizeof nome, inner, "down");
    return access(nome, F_OK) == 0 ? ERRO : OK;
}

/* Takes the first line that is not blank away from innerNNN.<ext>; returns 0 when there is none. */
static int proxima_linha(int inner, const char *ext, char *linha, size_t n)
{
    char nome[1024], *texto, *p, *fim;
    FILE *f;
    size_t lido;
    long tam;
    int achou = 0;
    arquivo(nome, sizeof nome, inner, ext);
    f = fopen(nome, "r");
    if (!f) return 0;
    fseek(f, 0, SEEK_END);
    tam = ftell(f);
    fseek(f, 0, SEEK_SET);
    texto = malloc(tam + 1);
    lido = fread(texto, 1, tam, f);
    texto[lido] = 0;
    fclose(f);
    for (p = texto; *p && !achou; p = *fim ? fim + 1 : fim) {
        fim = p + strcspn(p, "\n");
        snprintf(linha, n, "%.*s", (int)(fim - p), p);
        linha[strcspn(linha, "\r")] = 0;
        achou = strspn(linha, " \t") < strlen(linha);
    }
    if (achou && (f = fopen(nome, "w"))) {
        fputs(p, f);
        fclose(f);
    }
    free(texto);
    return achou;
}

unsigned char DefinirTipoConexao(unsigned char tipo)
{
    if (tipo > 1) return TIPO_CONEXAO_INVALIDA;
    tipo_conexao = tipo;
    return OK;
}

unsigned char AbrirPortaComunicacao(int porta)
{
    if (tipo_conexao < 0) return TIPO_CONEXAO_INVALIDA;
    porta_aberta = 1;
    return OK;
}

void FecharPortaComunicacao(void) { porta_aberta = 0; }

unsigned char Ping(int inner) { return responde(inner); }
unsigned char PingOnLine(int inner) { return responde(inner); }

unsigned char DefinirPadraoCartao(unsigned char p) { cfg.padrao_cartao = p; return OK; }
unsigned char ConfigurarInnerOnLine(void) { cfg.online = 1; return OK; }
unsigned char ConfigurarInnerOffLine(void) { cfg.online = 0; return OK; }
unsigned char HabilitarTeclado(unsigned char h, unsigned char e) { cfg.teclado = h; cfg.eco = e; return OK; }
unsigned char ConfigurarAcionamento1(unsigned char f, unsigned char t) { cfg.rele1 = f; cfg.tempo1 = t; return OK; }
unsigned char ConfigurarAcionamento2(unsigned char f, unsigned char t) { cfg.rele2 = f; cfg.tempo2 = t; return OK; }
unsigned char ConfigurarTipoLeitor(unsigned char t) { cfg.tipo_leitor = t; return OK; }
unsigned char ConfigurarLeitor1(unsigned char o) { cfg.leitor1 = o; return OK; }
unsigned char ConfigurarLeitor2(unsigned char o) { cfg.leitor2 = o; return OK; }
unsigned char DefinirTipoListaAcesso(unsigned char t) { cfg.tipo_lista = t; return OK; }
unsigned char DefinirQuantidadeDigitosCartao(unsigned char q) { cfg.digitos = q; return OK; }
unsigned char CartaoMasterLiberaAcesso(unsigned char l) { cfg.master_libera = l; return OK; }
unsigned char DefinirCodigoEmpresa(int c) { cfg.codigo_empresa = c; return OK; }
unsigned char DefinirFuncaoDefaultLeitoresProximidade(unsigned char f) { cfg.funcao_proximidade = f; return OK; }
unsigned char ConfigurarWiegandDoisLeitores(unsigned char h, unsigned char m) { cfg.dois_wiegand = h; cfg.msg_leitor2 = m; return OK; }

unsigned char DefinirNumeroCartaoMaster(const char *m)
{
    snprintf(cfg.cartao_master, sizeof cfg.cartao_master, "%s", m ? m : "");
    return OK;
}

unsigned char EnviarConfiguracoes(int inner)
{
    int r = responde(inner);
    if (r != OK) return r;
    registra(inner, "EnviarConfiguracoes online=%d padrao=%d teclado=%d rele1=%d/%d rele2=%d/%d tipo_leitor=%d leitor1=%d "
             "leitor2=%d lista=%d digitos=%d master=%d empresa=%d proximidade=%d wiegand=%d/%d cartao_master=%s",
             cfg.online, cfg.padrao_cartao, cfg.teclado, cfg.rele1, cfg.tempo1, cfg.rele2, cfg.tempo2, cfg.tipo_leitor,
             cfg.leitor1, cfg.leitor2, cfg.tipo_lista, cfg.digitos, cfg.master_libera, cfg.codigo_empresa,
             cfg.funcao_proximidade, cfg.dois_wiegand, cfg.msg_leitor2, cfg.cartao_master);
    return OK;
}

/* A record stored offline; the card goes out with 16 digits, zeros on the left. */
unsigned char ColetarBilhete(int inner, unsigned char *tipo, unsigned char *dia, unsigned char *mes, unsigned char *ano,
                             unsigned char *hora, unsigned char *minuto, char *cartao)
{
    char linha[256], c[64];
    int t, d, m, a, h, mi;
    int r = responde(inner);
    if (r != OK) return r;
    if (!proxima_linha(inner, "off", linha, sizeof linha)) return ERRO;
    if (sscanf(linha, "%d %d %d %d %d %d %63s", &t, &d, &m, &a, &h, &mi, c) != 7) return ERRO;
    *tipo = t; *dia = d; *mes = m; *ano = a; *hora = h; *minuto = mi;
    snprintf(cartao, 17, "%016llu", strtoull(c, NULL, 10));
    registra(inner, "ColetarBilhete %s", linha);
    return OK;
}

unsigned char HabilitarMudancaOnLineOffLine(unsigned char h, unsigned char t) { mud.habilita = h; mud.tempo = t; return OK; }

unsigned char DefinirEntradasMudancaOffLine(unsigned char t, unsigned char l1, unsigned char l2, unsigned char c)
{
    mud.teclado = t; mud.leitor1 = l1; mud.leitor2 = l2; mud.catraca = c; mud.verificacao = mud.identificacao = 0;
    return OK;
}

unsigned char DefinirEntradasMudancaOffLineComBiometria(unsigned char t, unsigned char l1, unsigned char l2, unsigned char v,
                                                        unsigned char i)
{
    mud.teclado = t; mud.leitor1 = l1; mud.leitor2 = l2; mud.catraca = 0; mud.verificacao = v; mud.identificacao = i;
    return OK;
}

unsigned char DefinirConfiguracaoTecladoOnLine(unsigned char d, unsigned char e, unsigned char t, unsigned char p)
{
    mud.digitos_on = d; mud.eco_on = e; mud.tempo_on = t; mud.cursor_on = p;
    return OK;
}

unsigned char DefinirEntradasMudancaOnLine(unsigned char e) { mud.entradas_on = e; return OK; }

unsigned char EnviarConfiguracoesMudancaAutomaticaOnLineOffLine(int inner)
{
    int r = responde(inner);
    if (r != OK) return r;
    registra(inner, "EnviarConfiguracoesMudancaAutomaticaOnLineOffLine habilita=%d tempo=%d entradas_off=%d/%d/%d/%d bio=%d/%d "
             "entradas_on=%d teclado_on=%d/%d/%d/%d", mud.habilita, mud.tempo, mud.teclado, mud.leitor1, mud.leitor2,
             mud.catraca, mud.verificacao, mud.identificacao, mud.entradas_on, mud.digitos_on, mud.eco_on, mud.tempo_on,
             mud.cursor_on);
    return OK;
}

unsigned char EnviarMensagemPadraoOnLine(int inner, unsigned char data, const char *msg)
{
    int r = responde(inner);
    if (r == OK) registra(inner, "EnviarMensagemPadraoOnLine %d [%s]", data, msg ? msg : "");
    return r;
}

unsigned char EnviarFormasEntradasOnLine(int inner, unsigned char digitos, unsigned char eco, unsigned char forma,
                                         unsigned char tempo, unsigned char cursor)
{
    int r = responde(inner);
    if (r == OK) registra(inner, "EnviarFormasEntradasOnLine digitos=%d eco=%d forma=%d tempo=%d cursor=%d", digitos, eco, forma, tempo, cursor);
    return r;
}

/* A reading waiting on the terminal; with none the call fails, as when no data arrived. */
unsigned char ReceberDadosOnLine(int inner, unsigned char *origem, unsigned char *complemento, char *cartao,
                                 unsigned char *dia, unsigned char *mes, unsigned char *ano, unsigned char *hora,
                                 unsigned char *minuto, unsigned char *segundo)
{
    char linha[256], c[64] = "";
    int o, co;
    time_t agora = time(NULL);
    struct tm *t = localtime(&agora);
    int r = responde(inner);
    if (r != OK) return r;
    if (!proxima_linha(inner, "on", linha, sizeof linha)) return ERRO;
    if (sscanf(linha, "%d %d %16s", &o, &co, c) < 2) return ERRO;
    *origem = o; *complemento = co;
    strcpy(cartao, c);
    *dia = t->tm_mday; *mes = t->tm_mon + 1; *ano = t->tm_year % 100;
    *hora = t->tm_hour; *minuto = t->tm_min; *segundo = t->tm_sec;
    registra(inner, "ReceberDadosOnLine %s", linha);
    return OK;
}

unsigned char EnviarMensagemTemporariaOnLine(int inner, unsigned char data, const char *msg, unsigned char tempo)
{
    int r = responde(inner);
    if (r == OK) registra(inner, "EnviarMensagemTemporariaOnLine %d [%s] %d", data, msg ? msg : "", tempo);
    return r;
}

static unsigned char comando(int inner, const char *nome)
{
    int r = responde(inner);
    if (r == OK) registra(inner, "%s", nome);
    return r;
}

unsigned char AcionarBipCurto(int inner) { return comando(inner, "AcionarBipCurto"); }
unsigned char AcionarBipLongo(int inner) { return comando(inner, "AcionarBipLongo"); }
unsigned char AcionarRele1(int inner) { return comando(inner, "AcionarRele1"); }
unsigned char AcionarRele2(int inner) { return comando(inner, "AcionarRele2"); }
unsigned char LiberarCatracaEntrada(int inner) { return comando(inner, "LiberarCatracaEntrada"); }
unsigned char LiberarCatracaSaida(int inner) { return comando(inner, "LiberarCatracaSaida"); }
