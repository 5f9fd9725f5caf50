/* STAND-IN for the two Windows kernel32 ini-file functions that 001 Dados.vb declares (GetPrivateProfileString,
 * WritePrivateProfileString), which Mono on Linux does not have. BancoDados.dll.config maps "kernel32.dll" to this
 * library. It reads and writes real ini files: "[section]" headers and "key=value" lines, section and key names
 * compared without case; a file that starts with a UTF-16LE byte order mark is read as UTF-16 (as the ERP writes it).
 * The Windows path separator "\\" in a file name is taken as "/".
 * Strings cross as UTF-8 (the plain names) or UTF-16 (the ...W names). */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <stdint.h>

static FILE *abrir(const char *caminho, const char *modo)
{
    char *c = strdup(caminho);
    for (char *p = c; *p; p++) if (*p == '\\') *p = '/';
    FILE *f = fopen(c, modo);
    free(c);
    return f;
}

static char *ler_arquivo(const char *caminho, int *utf16)
{
    FILE *f = abrir(caminho, "rb");
    if (!f) return NULL;
    fseek(f, 0, SEEK_END);
    long n = ftell(f);
    fseek(f, 0, SEEK_SET);
    unsigned char *b = malloc(n + 2);
    n = (long)fread(b, 1, n, f);
    fclose(f);
    b[n] = 0; b[n + 1] = 0;
    *utf16 = n >= 2 && b[0] == 0xFF && b[1] == 0xFE;
    if (!*utf16) return (char *)b;
    char *s = malloc(n * 2 + 1), *o = s;
    for (long i = 2; i + 1 < n; i += 2) {
        unsigned c = b[i] | (b[i + 1] << 8);
        if (c < 0x80) *o++ = c;
        else if (c < 0x800) { *o++ = 0xC0 | (c >> 6); *o++ = 0x80 | (c & 0x3F); }
        else { *o++ = 0xE0 | (c >> 12); *o++ = 0x80 | ((c >> 6) & 0x3F); *o++ = 0x80 | (c & 0x3F); }
    }
    *o = 0;
    free(b);
    return s;
}

static void aparar(char **ini, char **fim)
{
    while (*ini < *fim && (**ini == ' ' || **ini == '\t')) (*ini)++;
    while (*fim > *ini && ((*fim)[-1] == ' ' || (*fim)[-1] == '\t' || (*fim)[-1] == '\r')) (*fim)--;
}

static int mesmo(const char *a, size_t n, const char *b)
{
    return strlen(b) == n && strncasecmp(a, b, n) == 0;
}

/* Finds key in section; on success returns 1 and the value's span. Also reports where the section ends. */
static int procurar(char *texto, const char *secao, const char *chave, char **vini, char **vfim, char **fim_secao)
{
    int dentro = 0;
    *fim_secao = NULL;
    for (char *l = texto; *l; ) {
        char *nl = strchr(l, '\n');
        char *fl = nl ? nl : l + strlen(l);
        char *a = l, *z = fl;
        aparar(&a, &z);
        if (a < z && *a == '[') {
            char *fe = memchr(a, ']', z - a);
            if (dentro) { *fim_secao = l; return 0; }
            dentro = fe && mesmo(a + 1, fe - a - 1, secao);
        } else if (dentro && a < z) {
            char *ig = memchr(a, '=', z - a);
            if (ig) {
                char *ka = a, *kz = ig;
                aparar(&ka, &kz);
                if (mesmo(ka, kz - ka, chave)) {
                    *vini = ig + 1; *vfim = z;
                    aparar(vini, vfim);
                    return 1;
                }
            }
        }
        l = nl ? nl + 1 : fl;
        if (dentro) *fim_secao = l;
    }
    return 0;
}

int GetPrivateProfileString(const char *secao, const char *chave, const char *padrao, char *retorno, int tamanho, const char *arquivo)
{
    int utf16;
    const char *valor = padrao ? padrao : "";
    size_t n = strlen(valor);
    char *texto = arquivo ? ler_arquivo(arquivo, &utf16) : NULL, *vini, *vfim, *fs;
    if (texto && secao && chave && procurar(texto, secao, chave, &vini, &vfim, &fs)) { valor = vini; n = vfim - vini; }
    if (tamanho <= 0) { free(texto); return 0; }
    if (n > (size_t)tamanho - 1) n = tamanho - 1;
    memcpy(retorno, valor, n);
    retorno[n] = 0;
    free(texto);
    return (int)n;
}

int WritePrivateProfileString(const char *secao, const char *chave, const char *valor, const char *arquivo)
{
    int utf16 = 0;
    char *texto = ler_arquivo(arquivo, &utf16), *vini, *vfim, *fs;
    if (!texto) texto = calloc(1, 1);
    FILE *f = abrir(arquivo, "wb");
    if (!f) { free(texto); return 0; }
    if (procurar(texto, secao, chave, &vini, &vfim, &fs)) {
        fwrite(texto, 1, vini - texto, f);
        fputs(valor ? valor : "", f);
        fputs(vfim, f);
    } else if (fs) {
        fwrite(texto, 1, fs - texto, f);
        if (fs > texto && fs[-1] != '\n') fputs("\n", f);
        fprintf(f, "%s=%s\n", chave, valor ? valor : "");
        fputs(fs, f);
    } else {
        fputs(texto, f);
        if (*texto && texto[strlen(texto) - 1] != '\n') fputs("\n", f);
        fprintf(f, "[%s]\n%s=%s\n", secao, chave, valor ? valor : "");
    }
    fclose(f);
    free(texto);
    return 1;
}

/* UTF-16 forms: convert the arguments to UTF-8 and back. */
static char *de16(const uint16_t *s)
{
    if (!s) return NULL;
    size_t n = 0;
    while (s[n]) n++;
    char *r = malloc(n * 3 + 1), *o = r;
    for (size_t i = 0; i < n; i++) {
        unsigned c = s[i];
        if (c < 0x80) *o++ = c;
        else if (c < 0x800) { *o++ = 0xC0 | (c >> 6); *o++ = 0x80 | (c & 0x3F); }
        else { *o++ = 0xE0 | (c >> 12); *o++ = 0x80 | ((c >> 6) & 0x3F); *o++ = 0x80 | (c & 0x3F); }
    }
    *o = 0;
    return r;
}

int GetPrivateProfileStringW(const uint16_t *secao, const uint16_t *chave, const uint16_t *padrao, uint16_t *retorno, int tamanho, const uint16_t *arquivo)
{
    char *s = de16(secao), *k = de16(chave), *p = de16(padrao), *a = de16(arquivo);
    char *b = malloc(tamanho * 3 + 1);
    GetPrivateProfileString(s, k, p, b, tamanho * 3 + 1, a);
    int n = 0;
    for (unsigned char *c = (unsigned char *)b; *c && n < tamanho - 1; n++) {
        if (*c < 0x80) retorno[n] = *c++;
        else if (*c < 0xE0) { retorno[n] = ((c[0] & 0x1F) << 6) | (c[1] & 0x3F); c += 2; }
        else { retorno[n] = ((c[0] & 0x0F) << 12) | ((c[1] & 0x3F) << 6) | (c[2] & 0x3F); c += 3; }
    }
    if (tamanho > 0) retorno[n] = 0;
    free(s); free(k); free(p); free(a); free(b);
    return n;
}

int WritePrivateProfileStringW(const uint16_t *secao, const uint16_t *chave, const uint16_t *valor, const uint16_t *arquivo)
{
    char *s = de16(secao), *k = de16(chave), *v = de16(valor), *a = de16(arquivo);
    int r = WritePrivateProfileString(s, k, v, a);
    free(s); free(k); free(v); free(a);
    return r;
}
