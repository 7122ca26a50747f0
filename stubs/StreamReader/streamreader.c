/* Stand-in for StreamReader.dll, the tuner driver bound in 001's mod_DLL.vb (no tuner exists here).
   It simulates one DVB-S/S2 satellite tuner receiving the transponders listed in a text file:
   $EBS_TUNER_FILE, or transponders.txt beside this source. Calls take kHz and symbols/s.
   An optional last field lists a multistream transponder's input streams, ISI:ts_file,... */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <ctype.h>
#include <pthread.h>
#include <unistd.h>
#include <time.h>
#include <errno.h>

typedef struct { /* SEARCH_RESULT in _lockSR.vb */
    int Lock; unsigned Freq; int Pol; unsigned SR, StdType, ModType, FEC, Inversion, RollOff, Pilot,
        Frame, CodingType, StreamType, MIS; unsigned char MIS_Array[16], ISSYI, NPD;
    unsigned PLS, CW, BitRate; int RFLevel; double SNR, BER, preBER;
} SEARCH_RESULT;

typedef struct { unsigned freq, sr, std, mod, fec; int pol, bits, fn, fd, level, nmis; double snr; char ts[600];
    unsigned char isi[16]; char mis_ts[16][600]; } TP;
typedef void (*TSCallBackPID)(unsigned char *buf, int len);
typedef struct { pthread_t th; volatile int run; int pid; TSCallBackPID cb; } FILTER;

#define MAXTP 64
#define NFLT 8
static TP tp[MAXTP];
static int ntp, started, locked = -1, mis_sel = -1; /* mis_sel: the stream MISSel chose, -1 ts */
static unsigned lock_if;
static FILTER flt[NFLT];
static pthread_mutex_t mx = PTHREAD_MUTEX_INITIALIZER;
static const char *fecs[] = {"", "1/2", "2/3", "3/4", "4/5", "5/6", "6/7", "7/8", "8/9", "9/10", "1/4", "1/3", "2/5", "3/5"};

static int modbits(int m) { return m == 1 || m == 5 ? 2 : m >= 2 && m <= 4 ? m + 1 : 0; }

static int load(void) {
    const char *env = getenv("EBS_TUNER_FILE");
    char path[600], line[1024], p[8], s[8], m[16], f[8], ts[400], ms[1024], *sl, *tok;
    snprintf(path, sizeof path, "%s", env ? env : __FILE__);
    if (!env) { sl = strrchr(path, '/'); strcpy(sl ? sl + 1 : path, "transponders.txt"); }
    FILE *in = fopen(path, "r");
    if (!in) return 0;
    sl = strrchr(path, '/');
    int dl = sl ? (int)(sl - path) + 1 : 0;
    ntp = 0;
    while (ntp < MAXTP && fgets(line, sizeof line, in)) {
        TP *t = &tp[ntp];
        double mhz, ks;
        ms[0] = 0;
        if (line[0] == '#' || sscanf(line, "%lf %7s %lf %7s %15s %7s %lf %d %399s %1023s", &mhz, p, &ks, s, m, f, &t->snr, &t->level, ts, ms) < 9) continue;
        const char *pols = "HVLR", *q = strchr(pols, toupper(p[0]));
        t->freq = mhz * 1000 + 0.5; t->pol = q ? q - pols : 0; t->sr = ks * 1000 + 0.5;
        t->std = strcmp(s, "S2") ? 1 : 2;
        t->bits = !strcmp(m, "8PSK") ? 3 : !strcmp(m, "16APSK") ? 4 : !strcmp(m, "32APSK") ? 5 : 2;
        t->mod = t->bits == 2 ? (t->std == 2 ? 5 : 1) : t->bits - 1;
        t->fec = 0; t->fn = t->fd = 1;
        for (int i = 1; i < 14; i++) if (!strcmp(f, fecs[i])) t->fec = i;
        sscanf(f, "%d/%d", &t->fn, &t->fd);
        snprintf(t->ts, sizeof t->ts, "%.*s%s", ts[0] == '/' ? 0 : dl, path, ts);
        t->nmis = 0;
        for (tok = strtok(ms, ","); tok && t->nmis < 16; tok = strtok(NULL, ",")) {
            int isi, k = 0;
            if (sscanf(tok, "%d:%n", &isi, &k) < 1 || !k) continue;
            t->isi[t->nmis] = isi;
            snprintf(t->mis_ts[t->nmis++], sizeof t->mis_ts[0], "%.*s%s", tok[k] == '/' ? 0 : dl, path, tok + k);
        }
        ntp++;
    }
    fclose(in);
    return ntp > 0;
}

/* The LOF the LNB uses for a requested frequency, as the callers' GetLOF picks it (kHz). */
static int pick_lof(unsigned f, int pol, int lof1, int lof2, int lofsw) {
    if (lofsw == 0) return lof1 ? lof1 : lof2;
    if (lofsw == 21000000) return pol & 1 ? lof2 : lof1;
    return (int)f < lofsw ? lof1 : lof2;
}

/* Receivable through this LOF: same LNB voltage (H/L 18V, V/R 13V) and an IF inside 950-2150 MHz. */
static int reach(const TP *t, int pol, int lof, unsigned *ifk) {
    *ifk = abs((int)t->freq - lof);
    return (t->pol & 1) == (pol & 1) && *ifk >= 950000 && *ifk <= 2150000;
}

static void fill(SEARCH_RESULT *r, const TP *t, unsigned freq) {
    memset(r, 0, sizeof *r);
    r->Lock = 1; r->Freq = freq; r->Pol = t->pol; r->SR = t->sr; r->StdType = t->std; r->ModType = t->mod;
    r->FEC = t->fec; r->RollOff = 1; r->Pilot = t->std == 2 ? 2 : 0; r->CW = t->sr * 1.35 / 1000;
    r->BitRate = (double)t->sr * t->bits * t->fn / t->fd * (t->std == 1 ? 188.0 / 204 : 1);
    r->RFLevel = t->level; r->SNR = t->snr;
    r->MIS = t->nmis; memcpy(r->MIS_Array, t->isi, sizeof r->MIS_Array);
}

int GetDeviceName(int index, char *name, int size, int *type) {
    if (index != 0) return 0;
    snprintf(name, size, "Stand-in DVB-S/S2 tuner");
    *type = 0;
    return 1;
}

int StartDVBEx(int index) {
    pthread_mutex_lock(&mx);
    started = index == 0 && load();
    locked = -1;
    pthread_mutex_unlock(&mx);
    return started;
}

int GetCaps(void) { return 0x4 | 0x200 | 0x400 | 0x800 | 0x2000 | 0x40000; }

int GetMAC(unsigned char *mac) {
    static const unsigned char m[6] = {0x02, 0x00, 0x5E, 0x10, 0x00, 0x01};
    memcpy(mac, m, 6);
    return started;
}

/* Switches the stream SetFilter feeds to the locked transponder's input stream isi; off: ts_file. */
int MISSel(int on, int isi, int mask) {
    int ok = started && !on;
    pthread_mutex_lock(&mx);
    mis_sel = -1;
    for (int i = 0; started && on && locked >= 0 && i < tp[locked].nmis; i++)
        if (tp[locked].isi[i] == isi) { mis_sel = i; ok = 1; }
    pthread_mutex_unlock(&mx);
    return ok;
}
int PLSSel(int mode, int code) { return started; }

/* First transponder (lowest frequency) in freq..freq+range on the asked voltage; locks on it.
   A search takes 0.2 s, as a tuner's does, so a running scan can be stopped. */
int BLScanEx(unsigned freq, double range, unsigned pol, int lof1, int lof2, int lofsw, double minsr, unsigned std, SEARCH_RESULT *r) {
    int best = -1, lof = pick_lof(freq, pol, lof1, lof2, lofsw);
    unsigned ifk, bif = 0;
    usleep(200000);
    pthread_mutex_lock(&mx);
    for (int i = 0; started && i < ntp; i++) {
        TP *t = &tp[i];
        if (t->freq >= freq && t->freq <= freq + range && t->sr >= minsr * 1000 && (!std || std == t->std)
            && reach(t, pol, lof, &ifk) && (best < 0 || t->freq < tp[best].freq)) { best = i; bif = ifk; }
    }
    locked = best; lock_if = bif; mis_sel = -1;
    if (best >= 0) fill(r, &tp[best], tp[best].freq);
    pthread_mutex_unlock(&mx);
    return best >= 0;
}

/* Locks when a transponder is within 2 MHz, its SR within 1 %, and FEC/modulation auto or equal. */
int SetChannelExEx(unsigned freq, int sr, int pol, int fec, int lof1, int lof2, int lofsw, int mod, int inv, int pilot, int rolloff) {
    int hit = -1, lof = pick_lof(freq, pol, lof1, lof2, lofsw);
    unsigned ifk, hif = 0;
    pthread_mutex_lock(&mx);
    for (int i = 0; started && i < ntp; i++) {
        TP *t = &tp[i];
        if (abs((int)t->freq - (int)freq) <= 2000 && abs((int)t->sr - sr) <= (int)t->sr / 100 && (!fec || fec == (int)t->fec)
            && (!mod || modbits(mod) == t->bits) && reach(t, pol, lof, &ifk)) { hit = i; hif = ifk; }
    }
    locked = hit; lock_if = hif; mis_sel = -1;
    pthread_mutex_unlock(&mx);
    return hit >= 0;
}

int SetChannelEx(unsigned freq, int sr, int pol, int fec, int lof1, int lof2, int lofsw, int mod) {
    return SetChannelExEx(freq, sr, pol, fec, lof1, lof2, lofsw, mod, 0, 0, 0);
}

/* The locked transponder; Freq is its IF in kHz. */
int SignalInfo(SEARCH_RESULT *r) {
    pthread_mutex_lock(&mx);
    int l = locked;
    if (l >= 0) fill(r, &tp[l], lock_if);
    pthread_mutex_unlock(&mx);
    return l >= 0;
}

/* QPSK-like points, I and Q bytes around 128, spread less as the SNR grows. */
int IQScan(int input, unsigned char *iq, int points) {
    pthread_mutex_lock(&mx);
    int l = locked;
    double spread = l >= 0 ? 200 / (tp[l].snr > 2 ? tp[l].snr : 2) : 0;
    pthread_mutex_unlock(&mx);
    if (l < 0) return 0;
    if (points > 512) points = 512;
    for (int i = 0; i < 2 * points; i++)
        iq[i] = 128 + (rand() & 1 ? 64 : -64) + (int)(spread * (rand() / (double)RAND_MAX - 0.5));
    return 1;
}

static unsigned char *read_all(const char *path, long *n) {
    FILE *in = fopen(path, "rb");
    unsigned char *d = NULL;
    *n = 0;
    if (!in) return NULL;
    fseek(in, 0, SEEK_END);
    long len = ftell(in);
    fseek(in, 0, SEEK_SET);
    if (len > 0 && (d = malloc(len))) *n = fread(d, 1, len, in) / 188 * 188;
    fclose(in);
    return d;
}

/* Bytes per second from the first and last PCR of the first PCR PID (default 64 kB/s). */
static double ts_rate(const unsigned char *b, long n) {
    long p0 = -1, p1 = -1;
    int pid = -1;
    unsigned long long c0 = 0, c1 = 0;
    for (long i = 0; i + 188 <= n; i += 188) {
        const unsigned char *p = b + i;
        int id = ((p[1] & 0x1f) << 8) | p[2];
        if (p[0] != 0x47 || !(p[3] & 0x20) || p[4] < 7 || !(p[5] & 0x10) || (pid >= 0 && id != pid)) continue;
        unsigned long long pcr = ((unsigned long long)p[6] << 25 | p[7] << 17 | p[8] << 9 | p[9] << 1 | p[10] >> 7) * 300 + ((p[10] & 1) << 8 | p[11]);
        if (pid < 0) { pid = id; p0 = i; c0 = pcr; } else { p1 = i; c1 = pcr; }
    }
    return p1 > p0 && c1 > c0 ? (p1 - p0) * 27e6 / (c1 - c0) : 65536;
}

/* Feeds the locked transponder's .ts (looped, at its own rate) in 188-byte packets every 20 ms. */
static void *feed(void *arg) {
    FILTER *f = arg;
    unsigned char *data = NULL, out[188 * 64];
    long n = 0, pos = 0;
    int cur = -2;
    double rate = 0;
    char path[600], cur_path[600] = "";
    while (f->run) {
        pthread_mutex_lock(&mx);
        int l = locked;
        if (l >= 0) strcpy(path, mis_sel >= 0 ? tp[l].mis_ts[mis_sel] : tp[l].ts);
        pthread_mutex_unlock(&mx);
        if (l != cur || (l >= 0 && strcmp(path, cur_path))) {
            free(data); data = NULL; n = pos = 0; cur = l; strcpy(cur_path, path);
            if (l >= 0) data = read_all(path, &n);
            rate = ts_rate(data, n);
        }
        int want = rate / 50 / 188 + 1, k = 0;
        if (want > 64) want = 64;
        for (int j = 0; n && j < want; j++, pos = (pos + 188) % n) {
            unsigned char *p = data + pos;
            if (f->pid == 8192 || (((p[1] & 0x1f) << 8) | p[2]) == f->pid) memcpy(out + 188 * k++, p, 188);
        }
        if (k && f->run) f->cb(out, k * 188);
        /* The whole 20 ms even when a signal (Mono's garbage collector stops threads with them) cuts the sleep short. */
        struct timespec left = {0, 20000000};
        while (nanosleep(&left, &left) && errno == EINTR) {}
    }
    free(data);
    return NULL;
}

int SetFilter(int pid, TSCallBackPID cb, int type, int param, unsigned *num) {
    for (int i = 0; started && i < NFLT; i++) {
        if (flt[i].cb) continue;
        flt[i].cb = cb; flt[i].pid = pid; flt[i].run = 1;
        if (pthread_create(&flt[i].th, NULL, feed, &flt[i])) { flt[i].cb = NULL; return 0; }
        *num = i + 1;
        return 1;
    }
    return 0;
}

int DelFilter(unsigned num) {
    if (num < 1 || num > NFLT || !flt[num - 1].cb) return 0;
    FILTER *f = &flt[num - 1];
    f->run = 0;
    if (pthread_equal(f->th, pthread_self())) pthread_detach(f->th); else pthread_join(f->th, NULL);
    f->cb = NULL;
    return 1;
}

int StopDVB(void) {
    for (unsigned i = 1; i <= NFLT; i++) DelFilter(i);
    pthread_mutex_lock(&mx);
    started = 0; locked = -1; mis_sel = -1;
    pthread_mutex_unlock(&mx);
    return 1;
}
