/*
 * Stand-in for Windows' MIDI API (winmm.dll) and the three kernel32 calls the program makes
 * (GlobalAlloc, GlobalFree, Sleep), so that the program runs on Linux under Mono.
 * It is not the real API: it is a virtual MIDI cable with one in and one out device, whose far
 * end is two text files of MIDI messages, one message a line, as upper-case hex bytes:
 *   MIDI_STUB_OUT  every message the program sends is appended here;
 *   MIDI_STUB_IN   lines appended here reach the program as incoming MIDI while input is
 *                  started, from a thread of this library (F0 lines fill the next queued input
 *                  header, MIM_LONGDATA; other lines are packed short messages, MIM_DATA).
 * Built as libwinmm.so and libkernel32.so, which Mono finds on LD_LIBRARY_PATH.
 */
#define _GNU_SOURCE
#include <pthread.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/mman.h>
#include <time.h>
#include <unistd.h>

#define MIM_DATA 0x3C3
#define MIM_LONGDATA 0x3C4
#define MHDR_DONE 1
#define MHDR_PREPARED 2
#define MHDR_INQUEUE 4
#define MMSYSERR_BADDEVICEID 2
#define MMSYSERR_INVALHANDLE 5
#define MIDIERR_UNPREPARED 64
#define MIDIERR_STILLPLAYING 65
#define HIN 0x1001
#define HOUT 0x2001
#define MAXQ 1024

typedef struct { int32_t lpData, dwBufferLength, dwBytesRecorded, dwUser, dwFlags, rest[7]; } MIDIHDR;
typedef void (*midi_cb)(int32_t h, uint32_t msg, int32_t inst, int32_t p1, int32_t p2);

static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static midi_cb in_cb;
static int32_t in_inst;
static int in_open, out_open;
static volatile int started; /* read by the input thread */
static pthread_t reader;
static MIDIHDR *queue[MAXQ];
static int qhead, qcount;
static long in_pos; /* how far MIDI_STUB_IN has been read; lasts for the process */
static struct timespec t0;
static MIDIHDR *copy_hdr; /* a copy of the header for MIM_LONGDATA, below 2^31 */

static void *low_alloc(size_t n) { /* memory below 2^31: the program keeps addresses in Int32 */
    size_t *p = mmap(NULL, n + 16, PROT_READ | PROT_WRITE, MAP_PRIVATE | MAP_ANONYMOUS | MAP_32BIT, -1, 0);
    if (p == MAP_FAILED) return NULL;
    p[0] = n + 16;
    return (char *)p + 16;
}

void *GlobalAlloc(int32_t flags, int32_t bytes) { (void)flags; return low_alloc(bytes > 0 ? bytes : 1); }

void *GlobalFree(void *ptr) {
    if (ptr) { size_t *p = (size_t *)((char *)ptr - 16); munmap(p, p[0]); }
    return NULL;
}

void Sleep(int32_t ms) { usleep((useconds_t)ms * 1000); }

int32_t timeBeginPeriod(int32_t period) { (void)period; return 0; }

static void *addr(int32_t a) { return (void *)(uintptr_t)(uint32_t)a; }

static void write_out(const unsigned char *b, int n) {
    const char *name = getenv("MIDI_STUB_OUT");
    if (!name || n <= 0) return;
    pthread_mutex_lock(&lock);
    FILE *f = fopen(name, "a");
    if (f) {
        for (int i = 0; i < n; i++) fprintf(f, i ? " %02X" : "%02X", b[i]);
        fputc('\n', f);
        fclose(f);
    }
    pthread_mutex_unlock(&lock);
}

int32_t midiInGetNumDevs(void) { return 1; }
int32_t midiOutGetNumDevs(void) { return 1; }

static void caps(unsigned char *c, int size, int name_at) {
    memset(c, 0, size);
    c[0] = 0xFF; /* wMid */
    strcpy((char *)c + name_at, "Virtual MIDI Cable");
}

int32_t midiInGetDevCapsA(int32_t id, unsigned char *c, int32_t size) {
    if (id != 0) return MMSYSERR_BADDEVICEID;
    caps(c, size, 8);
    return 0;
}

int32_t midiOutGetDevCapsA(int32_t id, unsigned char *c, int32_t size) {
    if (id != 0) return MMSYSERR_BADDEVICEID;
    caps(c, size, 8);
    c[40] = 1; /* wTechnology: MOD_MIDIPORT */
    return 0;
}

static int32_t error_text(int32_t err, char *text, int32_t size) {
    if (size > 0) snprintf(text, size, "MIDI stand-in error %d", err);
    return 0;
}
int32_t midiInGetErrorTextA(int32_t err, char *text, int32_t size) { return error_text(err, text, size); }
int32_t midiOutGetErrorTextA(int32_t err, char *text, int32_t size) { return error_text(err, text, size); }

int32_t midiInOpen(int32_t *h, int32_t id, midi_cb cb, int32_t inst, int32_t flags) {
    (void)flags;
    if (id != 0) return MMSYSERR_BADDEVICEID;
    in_cb = cb; in_inst = inst; in_open = 1; qcount = 0;
    if (!copy_hdr) copy_hdr = low_alloc(sizeof(MIDIHDR));
    *h = HIN;
    return 0;
}

static int32_t now_ms(void) {
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return (int32_t)((t.tv_sec - t0.tv_sec) * 1000 + (t.tv_nsec - t0.tv_nsec) / 1000000);
}

static void deliver_long(const unsigned char *b, int n) {
    while (n > 0) { /* a message longer than one buffer fills the next headers too, as a driver does */
        pthread_mutex_lock(&lock);
        MIDIHDR *h = qcount ? queue[qhead] : NULL;
        if (h) { qhead = (qhead + 1) % MAXQ; qcount--; }
        pthread_mutex_unlock(&lock);
        if (!h) return; /* no buffer queued: the message is lost */
        int k = n < h->dwBufferLength ? n : h->dwBufferLength;
        memcpy(addr(h->lpData), b, k);
        h->dwBytesRecorded = k;
        h->dwFlags = (h->dwFlags & ~MHDR_INQUEUE) | MHDR_DONE;
        *copy_hdr = *h;
        in_cb(HIN, MIM_LONGDATA, in_inst, (int32_t)(uintptr_t)copy_hdr, now_ms());
        b += k; n -= k;
    }
}

static void deliver(char *line) {
    unsigned char b[4096];
    int n = 0;
    for (char *t = strtok(line, " \t\r\n"); t && n < (int)sizeof b; t = strtok(NULL, " \t\r\n"))
        b[n++] = (unsigned char)strtol(t, NULL, 16);
    if (n == 0) return;
    if (b[0] == 0xF0) deliver_long(b, n);
    else in_cb(HIN, MIM_DATA, in_inst, b[0] | (n > 1 ? b[1] << 8 : 0) | (n > 2 ? b[2] << 16 : 0), now_ms());
}

static void *read_in(void *arg) {
    (void)arg;
    static char line[16384];
    while (started) {
        const char *name = getenv("MIDI_STUB_IN");
        FILE *f = name ? fopen(name, "r") : NULL;
        if (f) {
            fseek(f, in_pos, SEEK_SET);
            while (started && fgets(line, sizeof line, f) && strchr(line, '\n')) {
                in_pos = ftell(f);
                deliver(line);
            }
            fclose(f);
        }
        usleep(2000);
    }
    return NULL;
}

int32_t midiInStart(int32_t h) {
    if (h != HIN || !in_open) return MMSYSERR_INVALHANDLE;
    if (!started) {
        clock_gettime(CLOCK_MONOTONIC, &t0);
        started = 1;
        pthread_create(&reader, NULL, read_in, NULL);
    }
    return 0;
}

int32_t midiInStop(int32_t h) {
    if (h != HIN || !in_open) return MMSYSERR_INVALHANDLE;
    if (started && !pthread_equal(reader, pthread_self())) {
        started = 0;
        pthread_join(reader, NULL);
    }
    return 0;
}

int32_t midiInReset(int32_t h) { /* stops input and hands back every queued header as done */
    int32_t r = midiInStop(h);
    if (r) return r;
    pthread_mutex_lock(&lock);
    for (; qcount; qcount--, qhead = (qhead + 1) % MAXQ)
        queue[qhead]->dwFlags = (queue[qhead]->dwFlags & ~MHDR_INQUEUE) | MHDR_DONE;
    pthread_mutex_unlock(&lock);
    return 0;
}

int32_t midiInClose(int32_t h) {
    if (h != HIN || !in_open) return MMSYSERR_INVALHANDLE;
    if (qcount) return MIDIERR_STILLPLAYING;
    in_open = 0;
    return 0;
}

int32_t midiInPrepareHeader(int32_t h, MIDIHDR *hdr, int32_t size) {
    (void)size;
    if (h != HIN || !in_open) return MMSYSERR_INVALHANDLE;
    hdr->dwFlags |= MHDR_PREPARED;
    return 0;
}

int32_t midiInUnprepareHeader(int32_t h, MIDIHDR *hdr, int32_t size) {
    (void)size;
    if (h != HIN || !in_open) return MMSYSERR_INVALHANDLE;
    if (hdr->dwFlags & MHDR_INQUEUE) return MIDIERR_STILLPLAYING;
    hdr->dwFlags &= ~MHDR_PREPARED;
    return 0;
}

int32_t midiInAddBuffer(int32_t h, MIDIHDR *hdr, int32_t size) {
    (void)size;
    if (h != HIN || !in_open) return MMSYSERR_INVALHANDLE;
    if (!(hdr->dwFlags & MHDR_PREPARED)) return MIDIERR_UNPREPARED;
    pthread_mutex_lock(&lock);
    int r = qcount < MAXQ ? 0 : MIDIERR_STILLPLAYING;
    if (!r) {
        hdr->dwFlags = (hdr->dwFlags & ~MHDR_DONE) | MHDR_INQUEUE;
        queue[(qhead + qcount++) % MAXQ] = hdr;
    }
    pthread_mutex_unlock(&lock);
    return r;
}

int32_t midiOutOpen(int32_t *h, int32_t id, int32_t cb, int32_t inst, int32_t flags) {
    (void)cb; (void)inst; (void)flags;
    if (id != 0) return MMSYSERR_BADDEVICEID;
    out_open = 1;
    *h = HOUT;
    return 0;
}

int32_t midiOutClose(int32_t h) {
    if (h != HOUT || !out_open) return MMSYSERR_INVALHANDLE;
    out_open = 0;
    return 0;
}

int32_t midiOutShortMsg(int32_t h, int32_t msg) {
    if (h != HOUT || !out_open) return MMSYSERR_INVALHANDLE;
    unsigned char b[3] = { msg & 0xFF, (msg >> 8) & 0xFF, (msg >> 16) & 0xFF };
    int n = 3; /* the bytes that the status byte calls for */
    if ((b[0] & 0xE0) == 0xC0 || b[0] == 0xF1 || b[0] == 0xF3) n = 2;
    else if (b[0] >= 0xF4 || b[0] == 0xF0) n = 1;
    write_out(b, n);
    return 0;
}

int32_t midiOutPrepareHeader(int32_t h, MIDIHDR *hdr, int32_t size) {
    (void)size;
    if (h != HOUT || !out_open) return MMSYSERR_INVALHANDLE;
    hdr->dwFlags |= MHDR_PREPARED;
    return 0;
}

int32_t midiOutUnprepareHeader(int32_t h, MIDIHDR *hdr, int32_t size) {
    (void)size;
    if (h != HOUT || !out_open) return MMSYSERR_INVALHANDLE;
    hdr->dwFlags &= ~MHDR_PREPARED;
    return 0;
}

int32_t midiOutLongMsg(int32_t h, MIDIHDR *hdr, int32_t size) { /* finished when it returns */
    (void)size;
    if (h != HOUT || !out_open) return MMSYSERR_INVALHANDLE;
    if (!(hdr->dwFlags & MHDR_PREPARED)) return MIDIERR_UNPREPARED;
    write_out(addr(hdr->lpData), hdr->dwBufferLength);
    hdr->dwFlags |= MHDR_DONE;
    return 0;
}
