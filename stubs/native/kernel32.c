/* Stands in for the Windows kernel32 functions that the program Declares and calls: the private
   profile (INI file) functions GetPrivateProfileStringA and WritePrivateProfileStringA, working
   as Windows does (section and key names case-insensitive, blanks around names and values
   ignored, quotes around a value dropped, CRLF lines written). The file name is used as given,
   matched without regard to case as on Windows when no file has it exactly. */
#include <ctype.h>
#include <dirent.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

/* One line of the file: [ini, fim) without its line end; prox is where the next line starts. */
typedef struct {
    const char *ini, *fim, *prox;
} Linha;

/* The existing file whose name differs from nome only in case, else nome itself. */
static const char *arquivo_real(const char *nome, char *achado, size_t tamanho)
{
    const char *barra = strrchr(nome, '/');
    char pasta[4096] = ".";
    DIR *d;
    struct dirent *e;
    FILE *f = fopen(nome, "rb");
    if (f) {
        fclose(f);
        return nome;
    }
    if (barra)
        snprintf(pasta, sizeof pasta, "%.*s", (int)(barra - nome + 1), nome);
    if (!(d = opendir(pasta)))
        return nome;
    while ((e = readdir(d)))
        if (!strcasecmp(e->d_name, barra ? barra + 1 : nome)) {
            snprintf(achado, tamanho, "%s%s", barra ? pasta : "", e->d_name);
            nome = achado;
            break;
        }
    closedir(d);
    return nome;
}

static char *le_arquivo(const char *nome, long *tamanho)
{
    FILE *f = fopen(nome, "rb");
    char *dados;
    *tamanho = 0;
    if (!f)
        return NULL;
    fseek(f, 0, SEEK_END);
    *tamanho = ftell(f);
    rewind(f);
    dados = malloc(*tamanho + 1);
    *tamanho = (long)fread(dados, 1, *tamanho, f);
    dados[*tamanho] = 0;
    fclose(f);
    return dados;
}

static int proxima_linha(const char **p, Linha *l)
{
    if (!**p)
        return 0;
    l->ini = *p;
    l->fim = strchr(*p, '\n');
    l->prox = l->fim ? l->fim + 1 : *p + strlen(*p);
    if (!l->fim)
        l->fim = l->prox;
    if (l->fim > l->ini && l->fim[-1] == '\r')
        l->fim--;
    *p = l->prox;
    return 1;
}

static void apara(const char **ini, const char **fim)
{
    while (*ini < *fim && isspace((unsigned char)**ini))
        (*ini)++;
    while (*fim > *ini && isspace((unsigned char)(*fim)[-1]))
        (*fim)--;
}

/* Whether [ini, fim), blanks trimmed, is the name nome, case ignored. */
static int mesmo_nome(const char *ini, const char *fim, const char *nome)
{
    apara(&ini, &fim);
    return (size_t)(fim - ini) == strlen(nome) && strncasecmp(ini, nome, fim - ini) == 0;
}

/* A "[name]" line: sets *nome_fim and returns the start of the name; else NULL. */
static const char *nome_secao(const Linha *l, const char **nome_fim)
{
    const char *ini = l->ini, *fim = l->fim;
    apara(&ini, &fim);
    if (ini == fim || *ini != '[')
        return NULL;
    *nome_fim = memchr(ini, ']', fim - ini);
    if (!*nome_fim)
        *nome_fim = fim;
    return ini + 1;
}

/* A "key=value" line of the key chave: returns the start of the value; else NULL. */
static const char *valor_chave(const Linha *l, const char *chave)
{
    const char *igual = memchr(l->ini, '=', l->fim - l->ini);
    return igual && mesmo_nome(l->ini, igual, chave) ? igual + 1 : NULL;
}

/* Mono hands strings over as UTF-8, so the value is cut at a character boundary and the count
   returned is of characters, which the caller's Left$ takes (in Windows' one-byte ANSI the bytes
   and the characters are the same). */
int GetPrivateProfileStringA(const char *secao, const char *chave, const char *padrao,
                             char *retorno, int tamanho, const char *arquivo)
{
    long n;
    char real[4096];
    char *dados = le_arquivo(arquivo_real(arquivo, real, sizeof real), &n);
    const char *p = dados ? dados : "", *valor = padrao, *fim, *nome, *nome_fim,
               *achado;
    int na_secao = 0, bytes, caracteres, i;
    Linha l;
    fim = valor + strlen(valor);
    while (proxima_linha(&p, &l)) {
        if ((nome = nome_secao(&l, &nome_fim)))
            na_secao = mesmo_nome(nome, nome_fim, secao);
        else if (na_secao && (achado = valor_chave(&l, chave))) {
            valor = achado;
            fim = l.fim;
            break;
        }
    }
    apara(&valor, &fim);
    if (fim - valor >= 2 && (*valor == '"' || *valor == '\'') && fim[-1] == *valor) {
        valor++;
        fim--;
    }
    caracteres = 0;
    if (tamanho > 0) {
        bytes = fim - valor < tamanho - 1 ? (int)(fim - valor) : tamanho - 1;
        while (bytes > 0 && valor + bytes < fim && (valor[bytes] & 0xC0) == 0x80)
            bytes--;
        memcpy(retorno, valor, bytes);
        retorno[bytes] = 0;
        for (i = 0; i < bytes; i++)
            caracteres += (valor[i] & 0xC0) != 0x80;
    }
    free(dados);
    return caracteres;
}

/* Replaces the key's value, or adds the key at the end of its section, or adds the section at
   the end of the file. Returns 0 when the file cannot be written. */
int WritePrivateProfileStringA(const char *secao, const char *chave, const char *texto,
                               const char *arquivo)
{
    long n;
    char real[4096];
    char *dados = le_arquivo(arquivo = arquivo_real(arquivo, real, sizeof real), &n);
    const char *p = dados ? dados : "", *antes = NULL, *depois = NULL, *valor = NULL, *nome,
               *nome_fim;
    int na_secao = 0;
    Linha l;
    FILE *f;
    while (proxima_linha(&p, &l)) {
        if ((nome = nome_secao(&l, &nome_fim))) {
            if (na_secao)
                break;
            if ((na_secao = mesmo_nome(nome, nome_fim, secao)))
                antes = depois = l.prox;
        } else if (na_secao && (valor = valor_chave(&l, chave))) {
            antes = valor;
            depois = l.fim;
            break;
        } else if (na_secao && l.fim > l.ini)
            antes = depois = l.prox;
    }
    f = fopen(arquivo, "wb");
    if (!f) {
        free(dados);
        return 0;
    }
    if (!antes)
        antes = depois = dados + n;
    fwrite(dados, 1, antes - dados, f);
    if (valor)
        fputs(texto, f);
    else {
        if (antes > dados && antes[-1] != '\n')
            fputs("\r\n", f);
        if (!na_secao)
            fprintf(f, "[%s]\r\n", secao);
        fprintf(f, "%s=%s\r\n", chave, texto);
    }
    fwrite(depois, 1, dados + n - depois, f);
    fclose(f);
    free(dados);
    return 1;
}
