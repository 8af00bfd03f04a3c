/*
 * STAND-IN: a small native replacement, for Linux under Mono, of the Windows kernel32 functions
 * the project declares: the INI reads (GetPrivateProfileStringW, GetPrivateProfileInt) and the
 * named pipes (CreateNamedPipe, ConnectNamedPipe, DisconnectNamedPipe, ReadFile, WriteFile,
 * FlushFileBuffers, CloseHandle, CallNamedPipe). Mono's per-assembly dllmap configs
 * (TelvoTraUtils.dll.config, TelvoTra.App.dll.config) route each of these functions here by name;
 * no other kernel32 function is routed.
 *
 * Strings arrive as UTF-8 (Mono marshals CharSet.Auto/Ansi strings so). INI files are read as
 * UTF-8, bytes that are no valid UTF-8 as Latin-1; GetPrivateProfileStringW writes UTF-16.
 * A pipe \\.\pipe\X is a Unix-domain SOCK_SEQPACKET socket (it keeps message boundaries, as a
 * message-mode pipe does) at $TMPDIR/pipe.X (or /tmp/pipe.X).
 */
#include <errno.h>
#include <pthread.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/socket.h>
#include <sys/un.h>
#include <unistd.h>

#define EXPORT __attribute__((visibility("default")))

/* ---------------------------------------------------------------- INI files */

static char *trim(char *s)
{
    char *e;
    while (*s == ' ' || *s == '\t') s++;
    e = s + strlen(s);
    while (e > s && (e[-1] == ' ' || e[-1] == '\t' || e[-1] == '\r' || e[-1] == '\n')) *--e = 0;
    return s;
}

/* Appends the UTF-8 text s as UTF-16 to out (at most max units); returns the units written. */
static int utf8_to_utf16(const char *s, uint16_t *out, int max)
{
    const unsigned char *p = (const unsigned char *)s;
    int n = 0;
    while (*p && n < max) {
        uint32_t c = *p;
        int len = c < 0x80 ? 1 : (c & 0xE0) == 0xC0 ? 2 : (c & 0xF0) == 0xE0 ? 3 : (c & 0xF8) == 0xF0 ? 4 : 0;
        int i, ok = len > 0;
        for (i = 1; ok && i < len; i++) ok = (p[i] & 0xC0) == 0x80;
        if (!ok) len = 1; /* Latin-1 byte */
        else if (len > 1) {
            c &= 0xFF >> (len + 1);
            for (i = 1; i < len; i++) c = (c << 6) | (p[i] & 0x3F);
        }
        p += len;
        if (c >= 0x10000) {
            if (n + 2 > max) break;
            c -= 0x10000;
            out[n++] = (uint16_t)(0xD800 | (c >> 10));
            c = 0xDC00 | (c & 0x3FF);
        }
        out[n++] = (uint16_t)c;
    }
    return n;
}

/* Finds key in section of the file; copies its value (trimmed, quotes removed) into val.
   With key NULL (or section NULL) it collects the key (or section) names, each ended by '\n'. */
static int ini_lookup(const char *file, const char *section, const char *key, char *val, size_t size)
{
    char line[4096];
    int in_section = 0, found = 0;
    size_t used = 0;
    FILE *f = fopen(file, "rb");
    if (!f) return 0;
    val[0] = 0;
    while (fgets(line, sizeof line, f)) {
        char *s = line, *eq;
        if ((unsigned char)s[0] == 0xEF && (unsigned char)s[1] == 0xBB && (unsigned char)s[2] == 0xBF) s += 3;
        s = trim(s);
        if (*s == ';' || *s == 0) continue;
        if (*s == '[') {
            char *end = strchr(s, ']');
            if (end) *end = 0;
            s = trim(s + 1);
            if (!section) {
                size_t l = strlen(s);
                if (used + l + 2 <= size) { memcpy(val + used, s, l); used += l; val[used++] = '\n'; val[used] = 0; }
                found = 1;
                continue;
            }
            in_section = strcasecmp(s, section) == 0;
            if (!key) found |= in_section;
            continue;
        }
        if (!in_section || !(eq = strchr(s, '='))) continue;
        *eq = 0;
        if (!key) {
            size_t l;
            s = trim(s);
            l = strlen(s);
            if (used + l + 2 <= size) { memcpy(val + used, s, l); used += l; val[used++] = '\n'; val[used] = 0; }
            continue;
        }
        if (strcasecmp(trim(s), key) == 0) {
            char *v = trim(eq + 1);
            size_t l = strlen(v);
            if (l > 1 && (v[0] == '"' || v[0] == '\'') && v[l - 1] == v[0]) { v[l - 1] = 0; v++; }
            snprintf(val, size, "%s", v);
            found = 1;
            break;
        }
    }
    fclose(f);
    return found;
}

EXPORT int GetPrivateProfileStringW(const char *app, const char *key, const char *def,
                                    uint16_t *out, int nSize, const char *file)
{
    static char val[65536];
    static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
    int n = 0;
    if (nSize <= 0 || !out) return 0;
    pthread_mutex_lock(&lock);
    if (!app || !key) {
        /* list of names, each NUL-ended, with one more NUL at the end */
        char *p, *nl;
        ini_lookup(file, app, key, val, sizeof val);
        if (nSize < 2) { out[0] = 0; pthread_mutex_unlock(&lock); return 0; }
        for (p = val; *p && (nl = strchr(p, '\n')); p = nl + 1) {
            int room = nSize - 2 - n;
            *nl = 0;
            if (room <= 0) break;
            n += utf8_to_utf16(p, out + n, room);
            out[n++] = 0;
        }
        if (n > nSize - 2) n = nSize - 2;
        out[n] = 0;
        out[n + 1] = 0;
    } else {
        const char *v = val;
        if (!ini_lookup(file, app, key, val, sizeof val)) {
            snprintf(val, sizeof val, "%s", def ? def : "");
            v = trim(val);
        }
        n = utf8_to_utf16(v, out, nSize - 1);
        out[n] = 0;
    }
    pthread_mutex_unlock(&lock);
    return n;
}

EXPORT int GetPrivateProfileInt(const char *app, const char *key, int def, const char *file)
{
    char val[4096];
    if (!app || !key || !ini_lookup(file, app, key, val, sizeof val) || !val[0]) return def;
    return (int)strtol(val, NULL, 10);
}

/* -------------------------------------------------------------- named pipes */

#define MAX_HANDLES 256
#define HANDLE_BASE 0x100

static struct pipe_handle {
    int used, listen_fd, conn_fd;
    char path[sizeof(((struct sockaddr_un *)0)->sun_path)];
} handles[MAX_HANDLES];
static pthread_mutex_t handles_lock = PTHREAD_MUTEX_INITIALIZER;

static struct pipe_handle *get_handle(intptr_t h)
{
    int i = (int)h - HANDLE_BASE; /* low 32 bits: callers pass it as Integer or IntPtr */
    return i >= 0 && i < MAX_HANDLES && handles[i].used ? &handles[i] : NULL;
}

/* \\.\pipe\X -> $TMPDIR/pipe.X */
static int pipe_address(const char *name, struct sockaddr_un *addr)
{
    const char *tmp = getenv("TMPDIR"), *p = strrchr(name, '\\');
    char *c;
    memset(addr, 0, sizeof *addr);
    addr->sun_family = AF_UNIX;
    if (snprintf(addr->sun_path, sizeof addr->sun_path, "%s/pipe.%s", tmp && *tmp ? tmp : "/tmp",
                 p ? p + 1 : name) >= (int)sizeof addr->sun_path) return -1;
    for (c = strrchr(addr->sun_path, '/') + 1; *c; c++) if (*c == '/') *c = '_';
    return 0;
}

EXPORT intptr_t CreateNamedPipeA(const char *name, int openMode, int pipeMode, int maxInstances,
                                 int outSize, int inSize, int timeout, void *security)
{
    struct sockaddr_un addr;
    int i, fd = -1, slot = -1;
    if (!name || pipe_address(name, &addr) < 0) return -1;
    pthread_mutex_lock(&handles_lock);
    for (i = 0; i < MAX_HANDLES; i++) {
        if (!handles[i].used && slot < 0) slot = i;
        if (handles[i].used && fd < 0 && strcmp(handles[i].path, addr.sun_path) == 0)
            fd = dup(handles[i].listen_fd); /* one more instance of a pipe this process serves */
    }
    if (slot >= 0 && fd < 0) {
        fd = socket(AF_UNIX, SOCK_SEQPACKET, 0);
        if (fd >= 0 && bind(fd, (struct sockaddr *)&addr, sizeof addr) < 0) {
            /* a socket file left by an ended process: nobody accepts on it any more */
            int probe = socket(AF_UNIX, SOCK_SEQPACKET, 0);
            if (errno == EADDRINUSE && probe >= 0 &&
                connect(probe, (struct sockaddr *)&addr, sizeof addr) < 0 && errno == ECONNREFUSED) {
                unlink(addr.sun_path);
                if (bind(fd, (struct sockaddr *)&addr, sizeof addr) < 0) { close(fd); fd = -1; }
            } else { close(fd); fd = -1; }
            if (probe >= 0) close(probe);
        }
        if (fd >= 0 && listen(fd, maxInstances > 0 && maxInstances < 255 ? maxInstances : 16) < 0) {
            close(fd);
            fd = -1;
        }
    }
    if (slot < 0 || fd < 0) {
        if (fd >= 0) close(fd);
        pthread_mutex_unlock(&handles_lock);
        return -1;
    }
    handles[slot].used = 1;
    handles[slot].listen_fd = fd;
    handles[slot].conn_fd = -1;
    strcpy(handles[slot].path, addr.sun_path);
    pthread_mutex_unlock(&handles_lock);
    return HANDLE_BASE + slot;
}

EXPORT int ConnectNamedPipe(intptr_t h, void *overlapped)
{
    struct pipe_handle *p = get_handle(h);
    int fd;
    if (!p) return 0;
    do fd = accept(p->listen_fd, NULL, NULL); while (fd < 0 && errno == EINTR);
    if (fd < 0) return 0;
    p->conn_fd = fd;
    return 1;
}

EXPORT int DisconnectNamedPipe(intptr_t h)
{
    struct pipe_handle *p = get_handle(h);
    if (!p || p->conn_fd < 0) return 0;
    close(p->conn_fd);
    p->conn_fd = -1;
    return 1;
}

EXPORT int ReadFile(intptr_t h, void *buf, int size, int *nRead, void *overlapped)
{
    struct pipe_handle *p = get_handle(h);
    ssize_t n;
    if (nRead) *nRead = 0;
    if (!p || p->conn_fd < 0) return 0;
    do n = recv(p->conn_fd, buf, size, 0); while (n < 0 && errno == EINTR);
    if (n <= 0) return 0; /* n == 0: the client has gone */
    if (nRead) *nRead = (int)n;
    return 1;
}

EXPORT int WriteFile(intptr_t h, const void *buf, int size, int *nWritten, void *overlapped)
{
    struct pipe_handle *p = get_handle(h);
    ssize_t n;
    if (nWritten) *nWritten = 0;
    if (!p || p->conn_fd < 0) return 0;
    do n = send(p->conn_fd, buf, size, MSG_NOSIGNAL); while (n < 0 && errno == EINTR);
    if (n < 0) return 0;
    if (nWritten) *nWritten = (int)n;
    return 1;
}

/* A sent message stays in the client's queue after the server closes its end, so there is
   nothing to wait for. */
EXPORT int FlushFileBuffers(intptr_t h)
{
    return get_handle(h) != NULL;
}

EXPORT int CloseHandle(intptr_t h)
{
    struct pipe_handle *p;
    int i, last = 1;
    pthread_mutex_lock(&handles_lock);
    p = get_handle(h);
    if (!p) { pthread_mutex_unlock(&handles_lock); return 0; }
    if (p->conn_fd >= 0) close(p->conn_fd);
    p->used = 0;
    for (i = 0; i < MAX_HANDLES; i++)
        if (handles[i].used && strcmp(handles[i].path, p->path) == 0) last = 0;
    if (last) {
        shutdown(p->listen_fd, SHUT_RDWR); /* wakes a thread blocked in ConnectNamedPipe */
        unlink(p->path);
    }
    close(p->listen_fd);
    pthread_mutex_unlock(&handles_lock);
    return 1;
}

/* Connects, sends one message, reads one reply, closes. Like Windows, it fails at once when no
   pipe of that name exists; timeout is for busy instances, which a listening socket never has. */
EXPORT int CallNamedPipeA(const char *name, const void *in, int inSize, void *out, int outSize,
                          int *nRead, int timeout)
{
    struct sockaddr_un addr;
    ssize_t n;
    int fd, ok = 0;
    if (nRead) *nRead = 0;
    if (!name || pipe_address(name, &addr) < 0) return 0;
    fd = socket(AF_UNIX, SOCK_SEQPACKET, 0);
    if (fd < 0) return 0;
    if (connect(fd, (struct sockaddr *)&addr, sizeof addr) == 0 &&
        send(fd, in, inSize, MSG_NOSIGNAL) == inSize) {
        do n = recv(fd, out, outSize, MSG_TRUNC); while (n < 0 && errno == EINTR);
        if (n > 0) {
            if (nRead) *nRead = (int)(n < outSize ? n : outSize);
            ok = n <= outSize; /* a longer reply is cut (Windows: ERROR_MORE_DATA) */
        }
    }
    close(fd);
    return ok;
}

/* ---------------------------------------------------------------- modules */
/* LoadLibraryW, GetProcAddress and FreeLibrary over dlopen, dlsym and dlclose. The path arrives
   as UTF-16 (CharSet.Unicode) and is passed on as UTF-8; a name that no library answers gives 0,
   as on Windows. */
#include <dlfcn.h>

EXPORT intptr_t LoadLibraryW(const uint16_t *path)
{
    char name[4096];
    size_t n = 0;
    if (!path) return 0;
    while (*path && n + 4 < sizeof name) {
        uint32_t c = *path++;
        if (c >= 0xD800 && c < 0xDC00 && *path >= 0xDC00 && *path < 0xE000)
            c = 0x10000 + ((c - 0xD800) << 10) + (*path++ - 0xDC00);
        if (c < 0x80) name[n++] = (char)c;
        else if (c < 0x800) { name[n++] = (char)(0xC0 | (c >> 6)); name[n++] = (char)(0x80 | (c & 0x3F)); }
        else if (c < 0x10000) { name[n++] = (char)(0xE0 | (c >> 12)); name[n++] = (char)(0x80 | ((c >> 6) & 0x3F)); name[n++] = (char)(0x80 | (c & 0x3F)); }
        else { name[n++] = (char)(0xF0 | (c >> 18)); name[n++] = (char)(0x80 | ((c >> 12) & 0x3F)); name[n++] = (char)(0x80 | ((c >> 6) & 0x3F)); name[n++] = (char)(0x80 | (c & 0x3F)); }
    }
    name[n] = 0;
    return (intptr_t)dlopen(name, RTLD_NOW | RTLD_LOCAL);
}

EXPORT intptr_t GetProcAddress(intptr_t module, const char *name)
{
    if (!module || !name) return 0;
    return (intptr_t)dlsym((void *)module, name);
}

EXPORT int FreeLibrary(intptr_t module)
{
    return module && dlclose((void *)module) == 0;
}
