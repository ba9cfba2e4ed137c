// Stand-in for the SAT fiscal device and its vendor DLLs (not a real SAT, signs nothing): EnviarDadosVenda,
// CancelarUltimaVenda and ConsultarStatusOperacional answer in the SAT reply layout from the XML they are sent,
// keeping the device's counter and last CF-e in SATSTUB_DIR (default: this library's folder); kernel32's
// LoadLibraryA and user32's SetForegroundWindow for the program's Declare lines. Settings: satstub.conf there.
#define _GNU_SOURCE
#include <ctype.h>
#include <dlfcn.h>
#include <locale.h>
#include <math.h>
#include <pthread.h>
#include <setjmp.h>
#include <stdarg.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <time.h>

typedef long long ll;
typedef struct { char *s; size_t n, cap; } sb;
typedef struct node { char *name, *text, **at; int nat; struct node *kid, *next; } node;
typedef struct { ll vProd, vDesc, vOutro, vItem, vICMS, vPIS, vCOFINS; } item;

static pthread_mutex_t mu = PTHREAD_MUTEX_INITIALIZER;
static __thread char *ret;
static void **arena; static int narena;
static jmp_buf bad; static const char *P;
static char dir[1024], conf[64][2][256]; static int nconf;

static void *al(size_t n) { arena = realloc(arena, sizeof(void *) * (narena + 1)); return arena[narena++] = calloc(1, n + 1); }
static void alfree(void) { while (narena) free(arena[--narena]); }
static char *dupn(const char *s, size_t n) { char *r = al(n); memcpy(r, s, n); return r; }
static void add(sb *b, const char *s, size_t n) {
    if (b->n + n + 1 > b->cap) { b->cap = (b->n + n + 1) * 2; b->s = realloc(b->s, b->cap); }
    memcpy(b->s + b->n, s, n); b->n += n; b->s[b->n] = 0;
}
static void f(sb *b, const char *fmt, ...) {
    va_list a, c; va_start(a, fmt); va_copy(c, a);
    int n = vsnprintf(NULL, 0, fmt, a); char *t = malloc(n + 1); vsnprintf(t, n + 1, fmt, c);
    add(b, t, n); free(t); va_end(a); va_end(c);
}
static void esc(sb *b, const char *s) {
    for (; s && *s; s++)
        switch (*s) { case '&': add(b, "&amp;", 5); break; case '<': add(b, "&lt;", 4); break;
                      case '>': add(b, "&gt;", 4); break; case '"': add(b, "&quot;", 6); break; default: add(b, s, 1); }
}
static const char *money(ll c) { static __thread char m[8][32]; static __thread int i; i = (i + 1) % 8; snprintf(m[i], 32, "%s%lld.%02lld", c < 0 ? "-" : "", llabs(c) / 100, llabs(c) % 100); return m[i]; }

// --- a small XML reader: elements, attributes, text, entities; anything else is a malformed sale ---
static char *decode(const char *s, size_t n) {
    sb b = {0}; add(&b, "", 0);
    for (size_t i = 0; i < n; i++) {
        if (s[i] != '&') { add(&b, s + i, 1); continue; }
        const char *e = memchr(s + i, ';', n - i); if (!e) longjmp(bad, 1);
        size_t k = e - (s + i); char c[8] = {0};
        if (!strncmp(s + i, "&lt;", 4)) c[0] = '<'; else if (!strncmp(s + i, "&gt;", 4)) c[0] = '>';
        else if (!strncmp(s + i, "&amp;", 5)) c[0] = '&'; else if (!strncmp(s + i, "&quot;", 6)) c[0] = '"';
        else if (!strncmp(s + i, "&apos;", 6)) c[0] = '\'';
        else if (s[i + 1] == '#') {
            unsigned long u = s[i + 2] == 'x' ? strtoul(s + i + 3, NULL, 16) : strtoul(s + i + 2, NULL, 10);
            if (u < 0x80) c[0] = u; else if (u < 0x800) { c[0] = 0xC0 | u >> 6; c[1] = 0x80 | (u & 63); }
            else { c[0] = 0xE0 | u >> 12; c[1] = 0x80 | ((u >> 6) & 63); c[2] = 0x80 | (u & 63); }
        } else longjmp(bad, 1);
        add(&b, c, strlen(c)); i += k;
    }
    char *r = dupn(b.s, b.n); free(b.s); return r;
}
static void skip(const char *open, const char *close) {
    while (!strncmp(P, open, strlen(open))) { P = strstr(P, close); if (!P) longjmp(bad, 1); P += strlen(close); while (isspace((unsigned char)*P)) P++; }
}
static size_t name(void) { size_t n = strcspn(P, " \t\r\n/>=\"'<"); if (!n) longjmp(bad, 1); return n; }
static node *element(void) {
    if (*P++ != '<') longjmp(bad, 1);
    node *e = al(sizeof(node)), **last = &e->kid; size_t n = name(); e->name = dupn(P, n); P += n;
    for (;;) {
        while (isspace((unsigned char)*P)) P++;
        if (!strncmp(P, "/>", 2)) { P += 2; e->text = ""; return e; }
        if (*P == '>') { P++; break; }
        n = name(); char *an = dupn(P, n); P += n;
        if (*P++ != '=' || (*P != '"' && *P != '\'')) longjmp(bad, 1);
        const char *q = strchr(P + 1, *P); if (!q) longjmp(bad, 1);
        char **at = al(sizeof(char *) * 2 * (e->nat + 1)); if (e->nat) memcpy(at, e->at, sizeof(char *) * 2 * e->nat);
        at[2 * e->nat] = an; at[2 * e->nat + 1] = decode(P + 1, q - P - 1); e->at = at; e->nat++; P = q + 1;
    }
    sb t = {0}; add(&t, "", 0);
    for (;;) {
        if (!*P) longjmp(bad, 1);
        if (!strncmp(P, "</", 2)) {
            P += 2; n = name();
            if (strlen(e->name) != n || strncmp(P, e->name, n)) longjmp(bad, 1);
            P += n; while (isspace((unsigned char)*P)) P++;
            if (*P++ != '>') longjmp(bad, 1);
            e->text = dupn(t.s, t.n); free(t.s); return e;
        }
        if (!strncmp(P, "<!--", 4)) { const char *q = strstr(P, "-->"); if (!q) longjmp(bad, 1); P = q + 3; }
        else if (*P == '<') { *last = element(); last = &(*last)->next; }
        else { n = strcspn(P, "<"); char *d = decode(P, n); add(&t, d, strlen(d)); P += n; }
    }
}
static node *parse(const char *s) {
    P = s; if (!strncmp(P, "\xEF\xBB\xBF", 3)) P += 3;
    while (isspace((unsigned char)*P)) P++;
    skip("<?", "?>"); skip("<!--", "-->");
    node *r = element();
    while (isspace((unsigned char)*P)) P++;
    skip("<!--", "-->");
    if (*P) longjmp(bad, 1);
    return r;
}
static node *kid(node *n, const char *k) { for (n = n ? n->kid : NULL; n; n = n->next) if (!strcmp(n->name, k)) return n; return NULL; }
static const char *kt(node *n, const char *k) { n = kid(n, k); return n ? n->text : NULL; }
static const char *attr(node *n, const char *k) { for (int i = 0; n && i < n->nat; i++) if (!strcmp(n->at[2 * i], k)) return n->at[2 * i + 1]; return NULL; }
// Writes an element back; with an item, fills in the values the device computes (vProd, vItem, vICMS, vPIS, vCOFINS).
static void put(sb *b, node *n, item *it) {
    f(b, "<%s", n->name);
    for (int i = 0; i < n->nat; i++) { f(b, " %s=\"", n->at[2 * i]); esc(b, n->at[2 * i + 1]); add(b, "\"", 1); }
    add(b, ">", 1); esc(b, n->text);
    for (node *k = n->kid; k; k = k->next) {
        put(b, k, it);
        if (!it) continue;
        if (!strcmp(k->name, "vUnCom")) f(b, "<vProd>%s</vProd>", money(it->vProd));
        if (!strcmp(k->name, "pICMS")) f(b, "<vICMS>%s</vICMS>", money(it->vICMS));
        if (!strcmp(k->name, "pPIS")) f(b, "<vPIS>%s</vPIS>", money(it->vPIS));
        if (!strcmp(k->name, "pCOFINS")) f(b, "<vCOFINS>%s</vCOFINS>", money(it->vCOFINS));
    }
    if (it && !strcmp(n->name, "prod")) f(b, "<vItem>%s</vItem>", money(it->vItem));
    f(b, "</%s>", n->name);
}

// --- the device's settings and memory ---
static const char *cfg(const char *k, const char *def) { for (int i = 0; i < nconf; i++) if (!strcmp(conf[i][0], k)) return conf[i][1]; return def; }
static char *path(const char *file) { static __thread char p[1200]; snprintf(p, sizeof p, "%s/%s", dir, file); return p; }
static char *slurp(const char *file) {
    FILE *fp = fopen(path(file), "rb"); if (!fp) return NULL;
    sb b = {0}; char buf[4096]; size_t n; add(&b, "", 0);
    while ((n = fread(buf, 1, sizeof buf, fp)) > 0) add(&b, buf, n);
    fclose(fp); char *r = dupn(b.s, b.n); free(b.s); return r;
}
static void spit(const char *file, const char *s) { FILE *fp = fopen(path(file), "wb"); if (fp) { fputs(s, fp); fclose(fp); } }
static void load(void) {
    const char *e = getenv("SATSTUB_DIR"); Dl_info di;
    if (e && *e) snprintf(dir, sizeof dir, "%s", e);
    else if (dladdr((void *)load, &di) && di.dli_fname) { snprintf(dir, sizeof dir, "%s", di.dli_fname); char *s = strrchr(dir, '/'); if (s) *s = 0; else strcpy(dir, "."); }
    else strcpy(dir, ".");
    nconf = 0; char *c = slurp("satstub.conf");
    for (char *l = c ? strtok(c, "\r\n") : NULL; l && nconf < 64; l = strtok(NULL, "\r\n")) {
        char *eq = strchr(l, '='); if (!eq || *l == '#') continue; *eq = 0;
        snprintf(conf[nconf][0], 256, "%s", l); snprintf(conf[nconf][1], 256, "%s", eq + 1); nconf++;
    }
}
// satstub-estado.txt holds one "name=value" a line: nCFe, ultimaChave, ultimaHora, cancelada, primeiraChave, memoria, ativadoEm.
static char st[8][2][128]; static int nst;
static const char *sget(const char *k) { for (int i = 0; i < nst; i++) if (!strcmp(st[i][0], k)) return st[i][1]; return ""; }
static void sset(const char *k, const char *v) {
    int i = 0; while (i < nst && strcmp(st[i][0], k)) i++;
    if (i == nst) { if (nst == 8) return; snprintf(st[nst++][0], 128, "%s", k); }
    snprintf(st[i][1], 128, "%s", v);
}
static void sload(void) {
    nst = 0; char *c = slurp("satstub-estado.txt");
    for (char *l = c ? strtok(c, "\r\n") : NULL; l; l = strtok(NULL, "\r\n")) { char *eq = strchr(l, '='); if (eq) { *eq = 0; sset(l, eq + 1); } }
}
static void ssave(void) { sb b = {0}; add(&b, "", 0); for (int i = 0; i < nst; i++) f(&b, "%s=%s\n", st[i][0], st[i][1]); spit("satstub-estado.txt", b.s); free(b.s); }

// --- computed parts of a CF-e ---
static const char *digits(const char *s) { sb b = {0}; add(&b, "", 0); for (; s && *s; s++) if (isdigit((unsigned char)*s)) add(&b, s, 1); char *r = dupn(b.s, b.n); free(b.s); return r; }
/* The host program may have set a locale with a decimal comma (Mono under pt_BR): numbers are read in C. */
static int number(const char *s, double *v) { static locale_t c; char *e; if (!s || !*s || strspn(s, "0123456789.") != strlen(s)) return 0;
    if (!c) c = newlocale(LC_NUMERIC_MASK, "C", (locale_t)0);
    *v = strtod_l(s, &e, c); return !*e; }
static ll cents(const char *s) { double v; return number(s, &v) ? llround(v * 100) : 0; }
static int mod11(const char *d, int n) { int s = 0, w = 2; for (int i = n - 1; i >= 0; i--) { s += (d[i] - '0') * w; w = w == 9 ? 2 : w + 1; } int r = 11 - s % 11; return r >= 10 ? 0 : r; }
static int same(const char *d) { size_t i = 0; while (d[i] && d[i] == d[0]) i++; return !d[i]; }
static int cpf_ok(const char *d) {
    if (strlen(d) != 11 || same(d)) return 0;
    for (int k = 9; k <= 10; k++) { int s = 0; for (int i = 0; i < k; i++) s += (d[i] - '0') * (k + 1 - i); if ((s * 10 % 11) % 10 != d[k] - '0') return 0; }
    return 1;
}
static int cnpj_ok(const char *d) { return strlen(d) == 14 && !same(d) && mod11(d, 12) == d[12] - '0' && mod11(d, 13) == d[13] - '0'; }
static int gtin_ok(const char *g) {
    size_t n = strlen(g); int s = 0;
    if ((n != 8 && n != 12 && n != 13 && n != 14) || strspn(g, "0123456789") != n) return 0;
    for (size_t i = 0; i + 1 < n; i++) s += (g[n - 2 - i] - '0') * (i % 2 ? 1 : 3);
    return (10 - s % 10) % 10 == g[n - 1] - '0';
}
static const char *b64(const unsigned char *s, size_t n) {
    static const char t[] = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789+/";
    char *r = al(n * 4 / 3 + 4), *o = r;
    for (size_t i = 0; i < n; i += 3) {
        unsigned v = s[i] << 16 | (i + 1 < n ? s[i + 1] << 8 : 0) | (i + 2 < n ? s[i + 2] : 0);
        *o++ = t[v >> 18]; *o++ = t[(v >> 12) & 63]; *o++ = i + 1 < n ? t[(v >> 6) & 63] : '='; *o++ = i + 2 < n ? t[v & 63] : '=';
    }
    return r;
}
// The QR-code signature: 256 bytes drawn from a hash of the QR-code content and the device serial (a real SAT signs it with RSA).
static const char *sign(const char *qr) {
    uint64_t h = 1469598103934665603ULL; unsigned char s[256];
    for (const char *p = qr; *p; p++) h = (h ^ (unsigned char)*p) * 1099511628211ULL;
    for (const char *p = cfg("NumeroSerie", "900000001"); *p; p++) h = (h ^ (unsigned char)*p) * 1099511628211ULL;
    for (int i = 0; i < 256; i++) { h ^= h << 13; h ^= h >> 7; h ^= h << 17; s[i] = h >> 24; }
    return b64(s, 256);
}
// 44-digit access key: cUF, yymm, emitter CNPJ, model 59, SAT serial, CF-e number, cNF, mod-11 check digit.
static const char *chave(const char *cnpj, const struct tm *t, int ncfe, int cnf, int *dv) {
    char *k = al(48);
    snprintf(k, 48, "%02d%02d%02d%s59%09lld%06d%06d", atoi(cfg("cUF", "35")), t->tm_year % 100, t->tm_mon + 1, cnpj, atoll(cfg("NumeroSerie", "900000001")), ncfe, cnf);
    *dv = mod11(k, 43); k[43] = '0' + *dv; return k;
}
static int next_number(void) { int n = atoi(sget("nCFe")) % 999999 + 1; char v[16]; snprintf(v, 16, "%d", n); sset("nCFe", v); return n; }
static void remember(const char *key, const char *xml, time_t now, int cancelled) {
    char v[32]; sset("ultimaChave", key); snprintf(v, 32, "%lld", (ll)now); sset("ultimaHora", v); sset("cancelada", cancelled ? "1" : "0");
    if (!*sget("primeiraChave")) sset("primeiraChave", key);
    snprintf(v, 32, "%lld", atoll(sget("memoria")) + (ll)strlen(xml)); sset("memoria", v);
    ssave();
}
static char *reply(const char *fmt, ...) {
    va_list a, c; va_start(a, fmt); va_copy(c, a);
    int n = vsnprintf(NULL, 0, fmt, a); free(ret); ret = malloc(n + 1); vsnprintf(ret, n + 1, fmt, c);
    va_end(a); va_end(c); alfree(); pthread_mutex_unlock(&mu); return ret;
}
static void begin(void) { pthread_mutex_lock(&mu); load(); sload(); if (!*sget("ativadoEm")) { char d[16]; time_t t = time(NULL); strftime(d, 16, "%Y%m%d", localtime(&t)); sset("ativadoEm", d); ssave(); } }
static int code_ok(const char *c) { return c && !strcmp(c, cfg("CodigoAtivacao", "12345678")); }
static void emit_block(sb *b, node *emit, const char *cnpj, const char *ie, const char *regime) {
    if (emit && kid(emit, "xNome")) { put(b, emit, NULL); return; }
    f(b, "<emit><CNPJ>%s</CNPJ><xNome>", cnpj); esc(b, cfg("xNome", "LOJA DEMONSTRACAO LTDA")); add(b, "</xNome><xFant>", 15);
    esc(b, cfg("xFant", "LOJA DEMONSTRACAO")); add(b, "</xFant><enderEmit><xLgr>", 25); esc(b, cfg("xLgr", "RUA DAS FLORES"));
    add(b, "</xLgr><nro>", 12); esc(b, cfg("nro", "100")); add(b, "</nro><xBairro>", 15); esc(b, cfg("xBairro", "CENTRO"));
    add(b, "</xBairro><xMun>", 16); esc(b, cfg("xMun", "SAO PAULO")); f(b, "</xMun><CEP>%s</CEP></enderEmit><IE>", cfg("CEP", "01001000"));
    esc(b, ie); f(b, "</IE><cRegTrib>%s</cRegTrib><indRatISSQN>%s</indRatISSQN></emit>", regime, kt(emit, "indRatISSQN") ? kt(emit, "indRatISSQN") : "N");
}

#define REJ(cccc, ...) do { snprintf(why, sizeof why, __VA_ARGS__); rc = cccc; goto rejected; } while (0)

char *EnviarDadosVenda(int sessao, const char *codigo, const char *dados) {
    begin();
    if (!code_ok(codigo)) return reply("%d|06001|0000|Codigo de ativacao invalido.||", sessao);
    char why[300]; int rc; node *cfe;
    if (setjmp(bad)) REJ(1999, "Rejeicao: XML da venda mal formado");
    cfe = parse(dados ? dados : "");
    node *inf = kid(cfe, "infCFe"), *ide = kid(inf, "ide"), *emit = kid(inf, "emit"), *dest = kid(inf, "dest"), *total = kid(inf, "total"), *pgto = kid(inf, "pgto");
    if (strcmp(cfe->name, "CFe") || !inf || !ide || !emit || !total || !pgto) REJ(1999, "Rejeicao: estrutura do CF-e incompleta (CFe/infCFe/ide/emit/total/pgto)");
    if (!attr(inf, "versaoDadosEnt")) REJ(1010, "Rejeicao: versaoDadosEnt ausente");
    const char *sh = digits(kt(ide, "CNPJ")), *caixa = kt(ide, "numeroCaixa"), *cnpj = digits(kt(emit, "CNPJ")), *ie = digits(kt(emit, "IE"));
    if (strlen(sh) != 14 || !kt(ide, "signAC") || !*kt(ide, "signAC")) REJ(1207, "Rejeicao: CNPJ ou signAC da software house ausente");
    if (!caixa || strlen(caixa) != 3 || strspn(caixa, "0123456789") != 3) REJ(1208, "Rejeicao: numeroCaixa invalido");
    if (!cnpj_ok(cnpj)) REJ(1221, "Rejeicao: CNPJ do emitente invalido");
    if (*cfg("CNPJ", "") && strcmp(cnpj, digits(cfg("CNPJ", "")))) REJ(1223, "Rejeicao: CNPJ do emitente difere do contribuinte ativado no SAT");
    if (!*ie) REJ(1224, "Rejeicao: IE do emitente ausente");
    const char *doc = "";
    if (kid(dest, "CPF")) { doc = digits(kt(dest, "CPF")); if (!cpf_ok(doc)) REJ(1235, "Rejeicao: CPF do destinatario invalido"); kid(dest, "CPF")->text = (char *)doc; }
    else if (kid(dest, "CNPJ")) { doc = digits(kt(dest, "CNPJ")); if (!cnpj_ok(doc)) REJ(1234, "Rejeicao: CNPJ do destinatario invalido"); kid(dest, "CNPJ")->text = (char *)doc; }
    int n = 0; for (node *d = inf->kid; d; d = d->next) n += !strcmp(d->name, "det");
    if (!n) REJ(1999, "Rejeicao: CF-e sem itens");
    item *its = al(sizeof(item) * n); item sum = {0}; int i = 0, simples = 0;
    for (node *d = inf->kid; d; d = d->next) {
        if (strcmp(d->name, "det")) continue;
        node *p = kid(d, "prod"), *imp = kid(d, "imposto"); item *it = &its[i++]; double q, u;
        static const char *req[] = {"cProd", "xProd", "CFOP", "uCom", "qCom", "vUnCom", "indRegra"};
        for (int r = 0; r < 7; r++) if (!kt(p, req[r]) || !*kt(p, req[r])) REJ(1999, "Rejeicao: item %d sem %s", i, req[r]);
        if (!number(kt(p, "qCom"), &q) || q <= 0 || !number(kt(p, "vUnCom"), &u)) REJ(1999, "Rejeicao: item %d com qCom ou vUnCom invalido", i);
        if (kt(p, "cEAN") && !gtin_ok(kt(p, "cEAN"))) REJ(1460, "Rejeicao: GTIN do item %d invalido (%s)", i, kt(p, "cEAN"));
        if (!imp || !kid(imp, "ICMS") || !kid(imp, "ICMS")->kid || !kid(imp, "PIS") || !kid(imp, "COFINS")) REJ(1999, "Rejeicao: item %d sem grupo de impostos ICMS/PIS/COFINS", i);
        it->vProd = *kt(p, "indRegra") == 'T' ? (ll)floor(q * u * 100 + 1e-6) : llround(q * u * 100);
        it->vDesc = cents(kt(p, "vDesc")); it->vOutro = cents(kt(p, "vOutro")); it->vItem = it->vProd - it->vDesc + it->vOutro;
        node *icms = kid(imp, "ICMS")->kid, *pis = kid(imp, "PIS")->kid, *cof = kid(imp, "COFINS")->kid; double v;
        simples |= !strncmp(icms->name, "ICMSSN", 6);
        if (number(kt(icms, "pICMS"), &v)) it->vICMS = llround(it->vItem * v / 100);
        if (pis && number(kt(pis, "pPIS"), &v)) it->vPIS = llround(cents(kt(pis, "vBC")) * v);
        if (cof && number(kt(cof, "pCOFINS"), &v)) it->vCOFINS = llround(cents(kt(cof, "vBC")) * v);
        sum.vProd += it->vProd; sum.vDesc += it->vDesc; sum.vOutro += it->vOutro; sum.vItem += it->vItem;
        sum.vICMS += it->vICMS; sum.vPIS += it->vPIS; sum.vCOFINS += it->vCOFINS;
    }
    node *da = kid(total, "DescAcrEntr");
    ll vCFe = sum.vItem - cents(kt(da, "vDescSubtot")) + cents(kt(da, "vAcresSubtot")), pago = 0; int mps = 0;
    if (vCFe <= 0) REJ(1999, "Rejeicao: valor total do CF-e (%s) deve ser maior que zero", money(vCFe));
    for (node *m = pgto->kid; m; m = m->next) {
        if (strcmp(m->name, "MP")) continue;
        if (!kt(m, "cMP") || !kt(m, "vMP")) REJ(1999, "Rejeicao: meio de pagamento %d sem cMP ou vMP", mps + 1);
        pago += cents(kt(m, "vMP")); mps++;
    }
    if (!mps) REJ(1999, "Rejeicao: CF-e sem meio de pagamento");
    if (pago < vCFe) REJ(1751, "Rejeicao: total pago (%s) menor que o total do CF-e (%s)", money(pago), money(vCFe));

    time_t now = time(NULL); struct tm t = *localtime(&now); char dEmi[16], hEmi[16]; int dv;
    strftime(dEmi, 16, "%Y%m%d", &t); strftime(hEmi, 16, "%H%M%S", &t);
    int ncfe = next_number(), cnf = (int)((now ^ (ll)strlen(dados) * 7919 ^ ncfe * 104729) % 1000000);
    const char *key = chave(cnpj, &t, ncfe, cnf, &dv);
    sb qr = {0}; f(&qr, "%s|%s%s|%s|%s|", key, dEmi, hEmi, money(vCFe), doc); const char *sig = sign(qr.s); free(qr.s);
    sb x = {0};
    f(&x, "<CFe><infCFe Id=\"CFe%s\" versao=\"0.07\" versaoDadosEnt=\"", key); esc(&x, attr(inf, "versaoDadosEnt"));
    f(&x, "\" versaoSB=\"010000\"><ide><cUF>%.2s</cUF><cNF>%06d</cNF><mod>59</mod><nserieSAT>%09lld</nserieSAT><nCFe>%06d</nCFe>"
          "<dEmi>%s</dEmi><hEmi>%s</hEmi><cDV>%d</cDV><tpAmb>%s</tpAmb><CNPJ>%s</CNPJ><signAC>",
      key, cnf, atoll(cfg("NumeroSerie", "900000001")), ncfe, dEmi, hEmi, dv, cfg("tpAmb", "2"), sh);
    esc(&x, kt(ide, "signAC")); f(&x, "</signAC><assinaturaQRCODE>%s</assinaturaQRCODE><numeroCaixa>%s</numeroCaixa></ide>", sig, caixa);
    emit_block(&x, emit, cnpj, ie, simples ? "1" : "3");
    if (dest) put(&x, dest, NULL); else add(&x, "<dest></dest>", 13);
    i = 0; for (node *d = inf->kid; d; d = d->next) if (!strcmp(d->name, "det")) put(&x, d, &its[i++]);
    f(&x, "<total><ICMSTot><vICMS>%s</vICMS><vProd>%s</vProd><vDesc>%s</vDesc><vPIS>%s</vPIS><vCOFINS>%s</vCOFINS>"
          "<vPISST>0.00</vPISST><vCOFINSST>0.00</vCOFINSST><vOutro>%s</vOutro></ICMSTot><vCFe>%s</vCFe>",
      money(sum.vICMS), money(sum.vProd), money(sum.vDesc), money(sum.vPIS), money(sum.vCOFINS), money(sum.vOutro), money(vCFe));
    if (da) put(&x, da, NULL);
    if (kid(total, "vCFeLei12741")) put(&x, kid(total, "vCFeLei12741"), NULL);
    add(&x, "</total><pgto>", 14);
    for (node *m = pgto->kid; m; m = m->next) put(&x, m, NULL);
    f(&x, "<vTroco>%s</vTroco></pgto><infAdic>", money(pago - vCFe));
    if (kid(kid(inf, "infAdic"), "infCpl")) put(&x, kid(kid(inf, "infAdic"), "infCpl"), NULL);
    f(&x, "<obsFisco xCampo=\"xCampo1\"><xTexto>xTexto1</xTexto></obsFisco></infAdic></infCFe></CFe>");
    spit("satstub-ultimo-cfe.xml", x.s);
    char k3[48]; snprintf(k3, 48, "CFe%s", key); remember(k3, x.s, now, 0);
    const char *enc = b64((unsigned char *)x.s, x.n); free(x.s);
    return reply("%d|06000|0000|Emitido com sucesso + conteudo notas.|||%s|%s%s|%s|%s|%s|%s", sessao, enc, dEmi, hEmi, k3, money(vCFe), doc, sig);
rejected:
    return reply("%d|06010|%04d|Erro de validacao do conteudo.|%04d|%s", sessao, rc, rc, why);
}

char *CancelarUltimaVenda(int sessao, const char *codigo, const char *chaveCanc, const char *dados) {
    begin();
    if (!code_ok(codigo)) return reply("%d|07001|0000|Codigo de ativacao invalido.||", sessao);
    char why[300]; int rc; node *c, *v;
    if (setjmp(bad)) REJ(1999, "Rejeicao: XML do cancelamento mal formado");
    c = parse(dados ? dados : "");
    node *inf = kid(c, "infCFe"), *ide = kid(inf, "ide");
    const char *ch = attr(inf, "chCanc"), *last = sget("ultimaChave"), *arg = chaveCanc ? chaveCanc : "";
    if (strcmp(c->name, "CFeCanc") || !inf || !ide || !ch) REJ(1999, "Rejeicao: estrutura do cancelamento incompleta (CFeCanc/infCFe@chCanc/ide)");
    if (strcmp(digits(ch), digits(arg))) REJ(1214, "Rejeicao: chCanc difere da chave informada");
    if (!*last || strcmp(digits(ch), digits(last))) REJ(1412, "Rejeicao: CF-e %s nao e o ultimo emitido por este SAT", ch);
    if (atoi(sget("cancelada"))) REJ(1218, "Rejeicao: CF-e %s ja cancelado", ch);
    time_t now = time(NULL);
    if (now - atoll(sget("ultimaHora")) > 30 * 60) REJ(1454, "Rejeicao: prazo de 30 minutos para cancelamento excedido");
    char *orig = slurp("satstub-ultimo-cfe.xml"); if (!orig) REJ(1999, "Rejeicao: CF-e a cancelar nao esta na memoria do SAT");
    v = parse(orig);
    node *vi = kid(v, "infCFe"), *vide = kid(vi, "ide"), *vdest = kid(vi, "dest");
    const char *cnpj = digits(kt(kid(vi, "emit"), "CNPJ")), *vCFe = kt(kid(vi, "total"), "vCFe"), *doc = "";
    if (kid(vdest, "CPF")) doc = kt(vdest, "CPF"); else if (kid(vdest, "CNPJ")) doc = kt(vdest, "CNPJ");
    struct tm t = *localtime(&now); char dEmi[16], hEmi[16]; int dv;
    strftime(dEmi, 16, "%Y%m%d", &t); strftime(hEmi, 16, "%H%M%S", &t);
    int ncfe = next_number(), cnf = (int)((now ^ ncfe * 104729) % 1000000);
    const char *key = chave(cnpj, &t, ncfe, cnf, &dv);
    sb qr = {0}; f(&qr, "%s|%s%s|%s|%s|", key, dEmi, hEmi, vCFe, doc); const char *sig = sign(qr.s); free(qr.s);
    sb x = {0};
    f(&x, "<CFeCanc><infCFe Id=\"CFe%s\" chCanc=\"%s\" versao=\"0.07\"><dEmi>%s</dEmi><hEmi>%s</hEmi>"
          "<ide><cUF>%.2s</cUF><cNF>%06d</cNF><mod>59</mod><nserieSAT>%09lld</nserieSAT><nCFe>%06d</nCFe><dEmi>%s</dEmi><hEmi>%s</hEmi>"
          "<cDV>%d</cDV><tpAmb>%s</tpAmb><CNPJ>%s</CNPJ><signAC>",
      key, last, kt(vide, "dEmi"), kt(vide, "hEmi"), key, cnf, atoll(cfg("NumeroSerie", "900000001")), ncfe, dEmi, hEmi,
      dv, cfg("tpAmb", "2"), digits(kt(ide, "CNPJ")));
    esc(&x, kt(ide, "signAC")); f(&x, "</signAC><assinaturaQRCODE>%s</assinaturaQRCODE><numeroCaixa>%s</numeroCaixa></ide>", sig, kt(ide, "numeroCaixa") ? kt(ide, "numeroCaixa") : kt(vide, "numeroCaixa"));
    emit_block(&x, kid(vi, "emit"), cnpj, "", "");
    if (vdest) put(&x, vdest, NULL); else add(&x, "<dest></dest>", 13);
    f(&x, "<total><vCFe>%s</vCFe></total><infAdic><obsFisco xCampo=\"xCampo1\"><xTexto>xTexto1</xTexto></obsFisco></infAdic></infCFe></CFeCanc>", vCFe);
    char k3[48]; snprintf(k3, 48, "CFe%s", key);
    sset("cancelada", "1"); snprintf(why, sizeof why, "%lld", atoll(sget("memoria")) + (ll)x.n); sset("memoria", why); ssave();
    const char *enc = b64((unsigned char *)x.s, x.n); free(x.s);
    return reply("%d|07000|0000|Cupom cancelado com sucesso + conteudo CF-e-SAT cancelado.|||%s|%s%s|%s|%s|%s|%s", sessao, enc, dEmi, hEmi, k3, vCFe, doc, sig);
rejected:
    return reply("%d|07007|%04d|Erro de validacao do conteudo.|%04d|%s", sessao, rc, rc, why);
}

char *ConsultarStatusOperacional(int sessao, const char *codigo) {
    begin();
    if (!code_ok(codigo)) return reply("%d|10001|Codigo de ativacao invalido.|0000|", sessao);
    time_t now = time(NULL), last = atoll(sget("ultimaHora")); char agora[16], ult[16] = "", venc[16];
    strftime(agora, 16, "%Y%m%d%H%M%S", localtime(&now));
    if (last) strftime(ult, 16, "%Y%m%d%H%M%S", localtime(&last));
    snprintf(venc, 16, "%d%s", atoi(sget("ativadoEm")) / 10000 + 5, sget("ativadoEm") + 4);
    return reply("%d|10000|Resposta com Sucesso.|0000|Consulta realizada|%09lld|DHCP|127.0.0.1|02:00:00:00:00:01|255.0.0.0|127.0.0.1|127.0.0.1|127.0.0.1|%s|ALTO|4096 MB|%lld KB|%s|01.00.00|0.07|%s|%s|%s|%s|%s|%s|%s|0",
                 sessao, atoll(cfg("NumeroSerie", "900000001")), cfg("StatusLan", "CONECTADO"), (atoll(sget("memoria")) + 1023) / 1024, agora,
                 sget("ultimaChave"), sget("primeiraChave"), sget("ultimaChave"), ult, *ult ? agora : "", sget("ativadoEm"), venc);
}

// kernel32 LoadLibraryA: the program loads the vendor DLL by its Windows path first; NULL when nothing loadable is there.
intptr_t LoadLibraryA(const char *file) {
    char p[2048]; snprintf(p, sizeof p, "%s", file ? file : "");
    for (char *s = p; *s; s++) if (*s == '\\') *s = '/';
    return (intptr_t)dlopen(p, RTLD_LAZY);
}
// user32 SetForegroundWindow: no Windows window manager here, so the request is refused (the program ignores the result).
int SetForegroundWindow(void *hwnd) { (void)hwnd; return 0; }
