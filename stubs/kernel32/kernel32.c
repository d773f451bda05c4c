/* Stand-in for Windows kernel32's profile functions (GetPrivateProfileStringA,
 * WritePrivateProfileStringA, GetPrivateProfileIntA): reads and writes real INI files. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

typedef struct {
    long seccion;   /* -1: no section; else offset where new keys of the section go */
    long clave;     /* -1: no key; else offset of the key's line */
    long fin_clave; /* end of the key's line (before its line break) */
    long valor;     /* offset of the value, after '=' and blanks */
} Hallazgo;

static char *leer(const char *fichero, long *n)
{
    FILE *f = fopen(fichero, "rb");
    char *buf;
    *n = 0;
    if (!f) return calloc(1, 1);
    fseek(f, 0, SEEK_END);
    *n = ftell(f);
    fseek(f, 0, SEEK_SET);
    buf = malloc(*n + 1);
    *n = fread(buf, 1, *n, f);
    buf[*n] = 0;
    fclose(f);
    return buf;
}

/* Compares text [a, b) without blanks at its ends to s, ignoring case. */
static int igual(const char *a, const char *b, const char *s)
{
    while (a < b && (*a == ' ' || *a == '\t')) a++;
    while (b > a && (b[-1] == ' ' || b[-1] == '\t')) b--;
    return (size_t)(b - a) == strlen(s) && strncasecmp(a, s, b - a) == 0;
}

static Hallazgo buscar(const char *buf, long n, const char *seccion, const char *clave)
{
    Hallazgo h = {-1, -1, -1, -1};
    int dentro = 0;
    long i = 0;
    while (i < n) {
        long ini = i, fin, sig;
        const char *p;
        while (i < n && buf[i] != '\n') i++;
        sig = i < n ? i + 1 : i;
        fin = (i > ini && buf[i - 1] == '\r') ? i - 1 : i;
        i = sig;
        p = buf + ini;
        while (p < buf + fin && (*p == ' ' || *p == '\t')) p++;
        if (p == buf + fin) continue;
        if (*p == '[') {
            const char *c = memchr(p, ']', buf + fin - p);
            if (dentro) break;
            dentro = c && igual(p + 1, c, seccion);
            if (dentro) h.seccion = sig;
            continue;
        }
        if (!dentro) continue;
        h.seccion = sig;
        if (*p != ';') {
            const char *e = memchr(p, '=', buf + fin - p);
            if (e && igual(p, e, clave)) {
                h.clave = ini;
                h.fin_clave = fin;
                for (e++; e < buf + fin && (*e == ' ' || *e == '\t'); e++);
                h.valor = e - buf;
                break;
            }
        }
    }
    return h;
}

int GetPrivateProfileStringA(const char *seccion, const char *clave, const char *defecto,
                             char *salida, int tam, const char *fichero)
{
    long n, largo;
    char *buf = leer(fichero, &n);
    Hallazgo h = buscar(buf, n, seccion, clave);
    const char *v;
    if (h.clave >= 0) {
        v = buf + h.valor;
        largo = h.fin_clave - h.valor;
        while (largo > 0 && (v[largo - 1] == ' ' || v[largo - 1] == '\t')) largo--;
        if (largo >= 2 && (v[0] == '"' || v[0] == '\'') && v[largo - 1] == v[0]) {
            v++;
            largo -= 2;
        }
    } else {
        v = defecto ? defecto : "";
        largo = strlen(v);
        while (largo > 0 && v[largo - 1] == ' ') largo--;
    }
    if (tam <= 0) { free(buf); return 0; }
    if (largo > tam - 1) largo = tam - 1;
    memcpy(salida, v, largo);
    salida[largo] = 0;
    free(buf);
    return (int)largo;
}

unsigned int GetPrivateProfileIntA(const char *seccion, const char *clave, int defecto,
                                   const char *fichero)
{
    char valor[64];
    if (GetPrivateProfileStringA(seccion, clave, "", valor, sizeof valor, fichero) == 0)
        return (unsigned int)defecto;
    return (unsigned int)strtol(valor, NULL, 10);
}

/* With no section (as when the caller flushes) there is nothing to do: every write goes
 * straight to the file. */
int WritePrivateProfileStringA(const char *seccion, const char *clave, const char *valor,
                               const char *fichero)
{
    long n, corte, resto;
    char *buf;
    Hallazgo h;
    FILE *f;
    if (!seccion) return 1;
    buf = leer(fichero, &n);
    h = buscar(buf, n, seccion, clave);
    corte = resto = h.clave >= 0 ? h.clave : h.seccion >= 0 ? h.seccion : n;
    if (h.clave >= 0) resto = h.fin_clave;
    f = fopen(fichero, "wb");
    if (!f) { free(buf); return 0; }
    fwrite(buf, 1, corte, f);
    if (corte > 0 && buf[corte - 1] != '\n') fputs("\r\n", f);
    if (h.seccion < 0) fprintf(f, "[%s]\r\n", seccion);
    fprintf(f, h.clave >= 0 ? "%s=%s" : "%s=%s\r\n", clave, valor);
    fwrite(buf + resto, 1, n - resto, f);
    fclose(f);
    free(buf);
    return 1;
}
