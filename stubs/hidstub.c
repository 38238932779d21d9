/*
 * Stand-in for the Windows HID DLLs (setupapi, hid, kernel32) and for the USB adapter behind
 * them. It is not the real device: one shared library, reachable as libsetupapi.so, libhid.so
 * and libkernel32.so, that exports only the functions USBHID calls, enumerates one HID device
 * under USBHID's VendorID/ProductID and answers its 65-byte reports as shared/DEVICE.md sets out:
 * the DALI bridge with a bus of ballasts read from DALI_BUS (default stubs/dali-bus.txt), the
 * firmware upgrade (BB 33) and the TFT panel (CC 77). With HIDSTUB_OUT set it writes what it
 * received into that folder.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define VENDOR_ID 0x0483
#define PRODUCT_ID 0x5750
#define REPORT 65
#define DEVICE_PATH "\\\\?\\hid#vid_0483&pid_5750#stand-in"

typedef struct { unsigned int d1; unsigned short d2, d3; unsigned char d4[8]; } GUID;
typedef struct { int cbSize; GUID guid; int flags; int reserved; } SP_DEVICE_INTERFACE_DATA;
typedef struct { int size; short vendor, product, version; } HIDD_ATTRIBUTES;
typedef struct { int internal, internalHigh, offset, offsetHigh, hEvent; } OVERLAPPED;

static const GUID hid_guid = {0x4D1E55B2, 0xF16F, 0x11CF, {0x88, 0xCB, 0x00, 0x11, 0x11, 0x00, 0x00, 0x30}};

/* ---- handles: files opened on the device and events ---- */
enum { FREE, FILE_HANDLE, EVENT_HANDLE };
static struct { int kind, signaled; } handles[64];

static int new_handle(int kind, int signaled) {
    for (int i = 1; i < 64; i++)
        if (handles[i].kind == FREE) {
            handles[i].kind = kind;
            handles[i].signaled = signaled;
            return 0x100 + i;
        }
    return -1;
}

static int handle_of(int h, int kind) {
    h -= 0x100;
    return (h > 0 && h < 64 && handles[h].kind == kind) ? h : 0;
}

/* ---- input reports waiting to be read ---- */
static unsigned char queue[256][REPORT];
static int q_head, q_count;

static void send_frame(const unsigned char *frame, int len) {
    if (q_count == 256) return;
    unsigned char *r = queue[(q_head + q_count++) % 256];
    memset(r, 0, REPORT);
    memcpy(r + 1, frame, len);
}

/* ---- checksums ---- */
static unsigned char crc8_table[256];
static unsigned short crc16_table[256];

static void make_tables(void) {
    for (int i = 0; i < 256; i++) {
        unsigned c = i, d = i << 8;
        for (int k = 0; k < 8; k++) {
            c = (c & 0x80) ? ((c << 1) ^ 0x07) : (c << 1);
            d = (d & 0x8000) ? ((d << 1) ^ 0x1021) : (d << 1);
        }
        crc8_table[i] = c & 0xFF;
        crc16_table[i] = d & 0xFFFF;
    }
}

/* Over all bytes but the last; the last byte holds Not crc. */
static unsigned char crc8(const unsigned char *f, int n) {
    unsigned char crc = 0;
    for (int i = 0; i < n - 1; i++) crc = crc8_table[crc ^ f[i]];
    return ~crc;
}

/* Over bytes 2 .. n-3; stored high byte first in the last two bytes. */
static unsigned crc16(const unsigned char *f, int n) {
    unsigned crc = 0;
    for (int i = 2; i <= n - 3; i++) crc = ((crc & 0xFF) << 8) ^ crc16_table[(crc >> 8) ^ f[i]];
    return crc;
}

static void send_dali(unsigned char a, unsigned char b, unsigned char c, int len) {
    unsigned char f[4] = {a, b, c, 0};
    f[len - 1] = crc8(f, len);
    send_frame(f, 4);
}

/* Reply in the BB 33 / CC 77 layout, with Len = total - 2. */
static void send_coded(unsigned char h0, unsigned char h1, int code, const unsigned char *data, int n) {
    unsigned char f[64];
    int total = n + 8;
    f[0] = h0;
    f[1] = h1;
    f[2] = (total - 2) >> 8;
    f[3] = (total - 2) & 0xFF;
    f[4] = code >> 8;
    f[5] = code & 0xFF;
    memcpy(f + 6, data, n);
    unsigned crc = crc16(f, total);
    f[total - 2] = crc >> 8;
    f[total - 1] = crc & 0xFF;
    send_frame(f, total);
}

static FILE *out_file(const char *name, const char *mode) {
    char path[1024];
    const char *dir = getenv("HIDSTUB_OUT");
    if (!dir || !*dir) return NULL;
    snprintf(path, sizeof path, "%s/%s", dir, name);
    return fopen(path, mode);
}

/* ---- the DALI bus ---- */
typedef struct {
    int sa, type, level, max, min, pon, fail, phmin, ftime, frate, status, init, withdrawn;
    unsigned ra, groups;
    int scene[16];
} Ballast;

static Ballast bus[64];
static int ballasts, dtr;
static char bus_path[1024];
static unsigned search_addr = 0xFFFFFF;
static const int fade_steps[16] = {358, 358, 253, 179, 127, 89, 63, 45, 32, 22, 16, 11, 8, 6, 4, 3};

static void reset_ballast(Ballast *b) {
    b->level = b->pon = b->fail = b->max = 254;
    b->min = b->phmin;
    b->ftime = 0;
    b->frate = 7;
    b->groups = 0;
    for (int i = 0; i < 16; i++) b->scene[i] = 255;
}

/* One line a ballast: short-address-or-minus random-address-hex device-type, then optionally the
   key=value fields that bus.txt writes. The bus is read again when DALI_BUS names another file. */
static void load_bus(void) {
    const char *path = getenv("DALI_BUS");
    char line[512], sa[8];
    if (!path) path = "stubs/dali-bus.txt";
    if (!strcmp(path, bus_path)) return;
    snprintf(bus_path, sizeof bus_path, "%s", path);
    ballasts = 0;
    FILE *f = fopen(path, "r");
    if (!f) return;
    while (ballasts < 64 && fgets(line, sizeof line, f)) {
        Ballast *b = &bus[ballasts];
        int pos;
        memset(b, 0, sizeof *b);
        if (line[0] == '#' || sscanf(line, "%7s %x %d%n", sa, &b->ra, &b->type, &pos) < 3) continue;
        ballasts++;
        b->sa = sa[0] == '-' ? -1 : atoi(sa) & 0x3F;
        b->phmin = 1;
        reset_ballast(b);
        b->level = 0;
        for (char *t = strtok(line + pos, " \t\r\n"); t; t = strtok(NULL, " \t\r\n")) {
            sscanf(t, "level=%d", &b->level);
            sscanf(t, "max=%d", &b->max);
            sscanf(t, "min=%d", &b->min);
            sscanf(t, "pon=%d", &b->pon);
            sscanf(t, "fail=%d", &b->fail);
            sscanf(t, "phmin=%d", &b->phmin);
            sscanf(t, "ftime=%d", &b->ftime);
            sscanf(t, "frate=%d", &b->frate);
            sscanf(t, "status=%x", &b->status);
            sscanf(t, "groups=%x", &b->groups);
            if (!strncmp(t, "scenes=", 7)) {
                char *s = t + 7;
                for (int i = 0; i < 16 && *s; i++) {
                    b->scene[i] = strtol(s, &s, 10);
                    if (*s == ',') s++;
                }
            }
        }
    }
    fclose(f);
}

static int status_of(const Ballast *b) {
    return (b->status & ~0x44) | (b->level ? 0x04 : 0) | (b->sa < 0 ? 0x40 : 0);
}

static void save_bus(void) {
    FILE *f = out_file("bus.txt", "w");
    if (!f) return;
    for (int i = 0; i < ballasts; i++) {
        Ballast *b = &bus[i];
        char sa[12] = "-";
        if (b->sa >= 0) snprintf(sa, sizeof sa, "%d", b->sa);
        fprintf(f, "%s %06X %d level=%d max=%d min=%d pon=%d fail=%d phmin=%d ftime=%d frate=%d status=%02X groups=%04X scenes=",
                sa, b->ra, b->type, b->level, b->max, b->min, b->pon, b->fail, b->phmin, b->ftime, b->frate,
                status_of(b), b->groups);
        for (int s = 0; s < 16; s++) fprintf(f, s ? ",%d" : "%d", b->scene[s]);
        fputc('\n', f);
    }
    fclose(f);
}

/* Address byte: short (a<<1)|S, group 0x80|(g<<1)|S, broadcast 0xFE|S. */
static int addressed(const Ballast *b, int a) {
    if ((a & 0x80) == 0) return b->sa == ((a >> 1) & 0x3F);
    if ((a & 0xE0) == 0x80) return (b->groups >> ((a >> 1) & 0x0F)) & 1;
    return (a & 0xFE) == 0xFE;
}

static int arc_level(const Ballast *b, int v) {
    if (v == 0) return 0;
    return v < b->min ? b->min : v > b->max ? b->max : v;
}

/* Runs one command on one ballast; returns its answer, or -1. */
static int command(Ballast *b, int c) {
    int step = fade_steps[b->frate & 15] / 5;
    if (c >= 0x10 && c < 0x20) {
        if (b->scene[c & 15] != 255) b->level = arc_level(b, b->scene[c & 15]);
    } else if (c >= 0x40 && c < 0x50) b->scene[c & 15] = dtr;
    else if (c >= 0x50 && c < 0x60) b->scene[c & 15] = 255;
    else if (c >= 0x60 && c < 0x70) b->groups |= 1u << (c & 15);
    else if (c >= 0x70 && c < 0x80) b->groups &= ~(1u << (c & 15));
    else if (c >= 0xB0 && c < 0xC0) return b->scene[c & 15];
    else switch (c) {
        case 0x00: b->level = 0; break;
        case 0x01: if (b->level) b->level = b->level + step > b->max ? b->max : b->level + step; break;
        case 0x02: if (b->level) b->level = b->level - step < b->min ? b->min : b->level - step; break;
        case 0x03: if (b->level && b->level < b->max) b->level++; break;
        case 0x04: if (b->level > b->min) b->level--; break;
        case 0x05: b->level = b->max; break;
        case 0x06: b->level = b->min; break;
        case 0x20: reset_ballast(b); break;
        case 0x2A: b->max = dtr; break;
        case 0x2B: b->min = dtr; break;
        case 0x2C: b->fail = dtr; break;
        case 0x2D: b->pon = dtr; break;
        case 0x2E: b->ftime = dtr & 15; break;
        case 0x2F: b->frate = dtr & 15; break;
        case 0x80:
            if (dtr == 0xFF) b->sa = -1;
            else if ((dtr & 0x81) == 0x01) b->sa = dtr >> 1;
            break;
        case 0x90: return status_of(b);
        case 0x97: return 1;
        case 0x98: return dtr;
        case 0x99: return b->type;
        case 0x9A: return b->phmin;
        case 0xA0: return b->level;
        case 0xA1: return b->max;
        case 0xA2: return b->min;
        case 0xA3: return b->pon;
        case 0xA4: return b->fail;
        case 0xA5: return (b->ftime << 4) | b->frate;
        case 0xC0: return b->groups & 0xFF;
        case 0xC1: return b->groups >> 8;
    }
    return -1;
}

/* Special commands: the first byte is the command, the second its data. */
static int special(int a, int c) {
    int answer = -1;
    for (int i = 0; i < ballasts; i++) {
        Ballast *b = &bus[i];
        int picked = b->init && b->ra == search_addr;
        switch (a) {
            case 0xA1: b->init = b->withdrawn = 0; break;
            case 0xA5:
                if (c == 0 || (c == 0xFF && b->sa < 0) || ((c & 0x81) == 1 && b->sa == c >> 1)) {
                    b->init = 1;
                    b->withdrawn = 0;
                }
                break;
            case 0xA7: if (b->init) b->ra = (b->ra + 0x9E3779) & 0xFFFFFF; break;
            case 0xA9: if (b->init && !b->withdrawn && b->ra <= search_addr) answer = 0xFF; break;
            case 0xAB: if (picked) b->withdrawn = 1; break;
            case 0xB7: if (picked) b->sa = c == 0xFF ? -1 : (c >> 1) & 0x3F; break;
            case 0xB9: if (b->sa >= 0 && b->sa == ((c >> 1) & 0x3F)) answer = 0xFF; break;
        }
    }
    switch (a) {
        case 0xA3: dtr = c; break;
        case 0xB1: search_addr = (search_addr & 0x00FFFF) | (c << 16); break;
        case 0xB3: search_addr = (search_addr & 0xFF00FF) | (c << 8); break;
        case 0xB5: search_addr = (search_addr & 0xFFFF00) | c; break;
    }
    return answer;
}

/* [AA addr cmd crc8] runs on the bus; a ballast's answer comes as [DD value crc8 00], then the
   echo [CC addr cmd crc8]. A query answered by several ballasts gives the first one's value. */
static void dali_frame(const unsigned char *f) {
    int a = f[1], c = f[2], answer = -1;
    if (crc8(f, 4) != f[3]) return;
    load_bus();
    if (a >= 0xA0 && a < 0xFE) answer = special(a, c);
    else
        for (int i = 0; i < ballasts; i++) {
            if (!addressed(&bus[i], a)) continue;
            if (a & 1) {
                int v = command(&bus[i], c);
                if (answer < 0) answer = v;
            } else if (c != 0xFF) bus[i].level = arc_level(&bus[i], c);
        }
    if (answer >= 0) send_dali(0xDD, answer, 0, 3);
    send_dali(0xCC, a, c, 4);
    save_bus();
}

/* ---- block transfers: the firmware image, and the TFT captions and pictures ---- */
static struct { int active, kind, index; unsigned len, got, blocks; unsigned char *buf; } xfer;

static unsigned be32(const unsigned char *p) { return (unsigned)p[0] << 24 | p[1] << 16 | p[2] << 8 | p[3]; }

static int xfer_start(unsigned len) {
    free(xfer.buf);
    xfer.buf = malloc(len ? len : 1);
    xfer.len = len;
    xfer.got = xfer.blocks = 0;
    xfer.active = 1;
    return 0xA5;
}

/* Block number 2, block length 2, bytes. */
static int xfer_data(const unsigned char *d, int n) {
    unsigned block = d[0] << 8 | d[1], blen = d[2] << 8 | d[3];
    if (!xfer.active) return 0x01;
    if (block != xfer.blocks) return 0x02;
    if (blen != (unsigned)n - 4 || xfer.got + blen > xfer.len) return 0x03;
    memcpy(xfer.buf + xfer.got, d + 4, blen);
    xfer.got += blen;
    xfer.blocks++;
    return 0xA5;
}

static int xfer_end(const unsigned char *d, const char *name) {
    if (!xfer.active) return 0x01;
    xfer.active = 0;
    if ((unsigned)(d[0] << 8 | d[1]) != xfer.blocks) return 0x02;
    if (xfer.got != xfer.len) return 0x03;
    FILE *f = out_file(name, "wb");
    if (f) {
        fwrite(xfer.buf, 1, xfer.len, f);
        fclose(f);
    }
    return 0xA5;
}

static void upgrade_frame(int code, const unsigned char *d, int n) {
    unsigned char status;
    switch (code) {
        case 0xF5A1: xfer.active = 0; send_coded(0xBB, 0x33, 0xF5B1, NULL, 0); return;
        case 0xF5A2: status = xfer_start(be32(d + 4)); break;
        case 0xF5A3: status = xfer_data(d, n); break;
        case 0xF5A4: status = xfer_end(d, "firmware.bin"); break;
        default: return;
    }
    send_coded(0xBB, 0x33, code + 0x10, &status, 1);
}

/* ---- the TFT panel ---- */
static unsigned panel_rnd, panel_flow;
static char pages[10][200];

static void put_be32(unsigned char *p, unsigned v) {
    p[0] = v >> 24; p[1] = v >> 16; p[2] = v >> 8; p[3] = v;
}

static void tft_frame(int code, const unsigned char *d, int n, const unsigned char *f, int total) {
    unsigned char r[9];
    char name[32];
    switch (code) {
        case 0xF9D9:
            put_be32(r, panel_rnd);
            put_be32(r + 4, panel_flow);
            send_coded(0xCC, 0x77, 0xF9D9, r, 8);
            return;
        case 0xF9C9:
            panel_rnd = be32(d);
            panel_flow = be32(d + 4);
            return;
        case 0xF6A1:
            if (d[0] >= 1 && d[0] <= 10) {
                FILE *o;
                for (int i = 0; i < total; i++) sprintf(pages[d[0] - 1] + 2 * i, "%02X", f[i]);
                if ((o = out_file("pages.txt", "w"))) {
                    for (int i = 0; i < 10; i++) if (pages[i][0]) fprintf(o, "%s\n", pages[i]);
                    fclose(o);
                }
            }
            r[0] = d[0];
            put_be32(r + 1, panel_rnd);
            put_be32(r + 5, panel_flow);
            send_coded(0xCC, 0x77, 0xF6B1, r, d[0] == 1 ? 9 : 1);
            return;
        case 0xF7A2:
            xfer.kind = d[0];
            xfer.index = d[3];
            r[0] = xfer_start(be32(d + 4));
            break;
        case 0xF7A3: r[0] = xfer_data(d, n); break;
        case 0xF7A4:
            snprintf(name, sizeof name, "%s-%d.bin", xfer.kind == 0x25 ? "picture" : "caption", xfer.index);
            r[0] = xfer_end(d, name);
            break;
        default: return;
    }
    send_coded(0xCC, 0x77, code + 0x10, r, 1);
}

/* [h0 h1 LenH LenL codeH codeL data... crcH crcL] with Len = total - 4; a frame whose CRC16 fails
   is answered F55E. */
static void coded_frame(const unsigned char *f) {
    int total = (f[2] << 8 | f[3]) + 4;
    if (total < 8 || total > 64) return;
    if (crc16(f, total) != (unsigned)(f[total - 2] << 8 | f[total - 1])) {
        send_coded(f[0], f[1], 0xF55E, NULL, 0);
        return;
    }
    if (f[0] == 0xBB) upgrade_frame(f[4] << 8 | f[5], f + 6, total - 8);
    else tft_frame(f[4] << 8 | f[5], f + 6, total - 8, f, total);
}

static void device_receive(const unsigned char *f) {
    if (!crc8_table[1]) make_tables();
    if (f[0] == 0xAA) dali_frame(f);
    else if ((f[0] == 0xBB && f[1] == 0x33) || (f[0] == 0xCC && f[1] == 0x77)) coded_frame(f);
}

/* ---- setupapi ---- */
static int same_guid(const GUID *g) { return !memcmp(g, &hid_guid, sizeof(GUID)); }

int SetupDiGetClassDevsA(const GUID *g, const char *enumerator, int hwnd, int flags) { return 0x77; }
int SetupDiDestroyDeviceInfoList(int set) { return 1; }

int SetupDiEnumDeviceInterfaces(int set, int info, const GUID *g, int index, SP_DEVICE_INTERFACE_DATA *d) {
    if (set != 0x77 || index != 0 || !same_guid(g)) return 0;
    d->guid = hid_guid;
    d->flags = 1;
    return 1;
}

int SetupDiGetDeviceInterfaceDetailA(int set, SP_DEVICE_INTERFACE_DATA *d, unsigned char *detail, int size, int *required, int info) {
    int need = 4 + (int)sizeof DEVICE_PATH;
    if (required) *required = need;
    if (!detail || size < need) return 0;
    memcpy(detail + 4, DEVICE_PATH, sizeof DEVICE_PATH);
    return 1;
}

/* ---- hid ---- */
void HidD_GetHidGuid(GUID *g) { *g = hid_guid; }

int HidD_GetAttributes(int h, HIDD_ATTRIBUTES *a) {
    if (!handle_of(h, FILE_HANDLE)) return 0;
    a->vendor = VENDOR_ID;
    a->product = PRODUCT_ID;
    a->version = 0x0100;
    return 1;
}

/* ---- kernel32 ---- */
/* A new handle reads only the reports that come after it, as each HID handle on Windows has its
   own input buffer. */
int CreateFileA(const char *name, int access, int share, void *security, int disposition, int flags, int tmpl) {
    if (strcmp(name, DEVICE_PATH)) return -1;
    q_count = 0;
    return new_handle(FILE_HANDLE, 0);
}

int CreateEventA(void *security, int manual, int initial, const char *name) { return new_handle(EVENT_HANDLE, initial); }

int CloseHandle(int h) {
    h -= 0x100;
    if (h <= 0 || h >= 64 || handles[h].kind == FREE) return 0;
    handles[h].kind = FREE;
    return 1;
}

int WriteFile(int h, const unsigned char *buf, int n, int *written, int overlapped) {
    if (!handle_of(h, FILE_HANDLE) || n < REPORT) return 0;
    device_receive(buf + 1);
    *written = n;
    return 1;
}

/* Completes at once when a report is queued and signals the event; otherwise stays pending. */
int ReadFile(int h, unsigned char *buf, int n, int *read, OVERLAPPED *ov) {
    int e = ov ? handle_of(ov->hEvent, EVENT_HANDLE) : 0;
    if (!handle_of(h, FILE_HANDLE) || q_count == 0) return 0;
    memcpy(buf, queue[q_head], n < REPORT ? n : REPORT);
    q_head = (q_head + 1) % 256;
    q_count--;
    *read = n < REPORT ? n : REPORT;
    if (e) handles[e].signaled = 1;
    return 1;
}

int ResetEvent(int h) {
    int e = handle_of(h, EVENT_HANDLE);
    if (e) handles[e].signaled = 0;
    return e != 0;
}

/* Nothing arrives until the next write, so an unsignalled wait times out at once. */
int WaitForSingleObject(int h, int ms) {
    int e = handle_of(h, EVENT_HANDLE);
    if (!e) return -1;
    return handles[e].signaled ? 0 : 0x102;
}

int CancelIo(int h) { return handle_of(h, FILE_HANDLE) != 0; }
