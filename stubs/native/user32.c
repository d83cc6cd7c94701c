/* user32.c - stands in for the DDEML functions of user32.dll that DDEClass.vb calls when
   HelpClass.ShowPDF sends commands to the PDF viewer (DDE service "acroview", topic "control"):
   DdeInitializeA, DdeCreateStringHandleA, DdeFreeStringHandle, DdeConnect, DdeClientTransaction
   (XTYP_EXECUTE), DdeDisconnect, DdeUninitialize, DdeGetLastError. Built as libuser32.so, which
   Mono loads for Lib "user32".

   Contract with a DDE server stand-in:
   - A server offers service S with topic T by making the path $DDE_DIR/s/t (DDE_DIR defaults to
     /tmp/dde; s and t are S and T in lower case, DDE names being case-insensitive), best a FIFO
     (mkfifo) that it reads line by line; a plain file it follows (tail -f) serves too.
     For the viewer: /tmp/dde/acroview/control.
   - DdeConnect succeeds when that path exists.
   - XTYP_EXECUTE writes the command string (UTF-8, as the program built it, e.g.
     [DocOpen("/opt/app\DraveRa.pdf")]) and "\n" to it in one write. A FIFO that no server has
     open for reading is waited for up to the transaction's timeout (ms); after that the execute
     fails with DMLERR_EXECACKTIMEOUT, as an unacknowledged execute does. */
#include <errno.h>
#include <fcntl.h>
#include <stdio.h>
#include <stdlib.h>
#include <sys/stat.h>
#include <time.h>
#include <unistd.h>
#include "vbstr.h"

#define DMLERR_DLL_NOT_INITIALIZED 0x4003
#define DMLERR_EXECACKTIMEOUT 0x4005
#define DMLERR_INVALIDPARAMETER 0x4006
#define DMLERR_NOTPROCESSED 0x4009
#define DMLERR_NO_CONV_ESTABLISHED 0x400A
#define DMLERR_SERVER_DIED 0x400E
#define XTYP_EXECUTE 0x4050

struct inst { int err; };
struct conv { struct inst *in; char path[4096]; };

int DdeInitializeA(struct inst **id, void *callback, int cmd, int res)
{
    (void)callback; (void)cmd; (void)res;
    *id = calloc(1, sizeof **id);
    return 0;
}

int DdeUninitialize(struct inst *in)
{
    free(in);
    return 1;
}

int DdeGetLastError(struct inst *in)
{
    int e;
    if (!in) return DMLERR_DLL_NOT_INITIALIZED;
    e = in->err;
    in->err = 0;
    return e;
}

/* A string handle is the name in lower case. */
char *DdeCreateStringHandleA(struct inst *in, char *s, int codepage)
{
    char *h = in && s ? strdup(s) : NULL;
    (void)codepage;
    for (char *c = h; c && *c; c++) if (*c >= 'A' && *c <= 'Z') *c += 32;
    vb_done(s);
    return h;
}

int DdeFreeStringHandle(struct inst *in, char *h)
{
    (void)in;
    free(h);
    return 1;
}

struct conv *DdeConnect(struct inst *in, const char *service, const char *topic, void *context)
{
    struct conv *c;
    struct stat st;
    const char *dir = getenv("DDE_DIR");
    (void)context;
    if (!in) return NULL;
    if (!service || !topic) { in->err = DMLERR_INVALIDPARAMETER; return NULL; }
    c = calloc(1, sizeof *c);
    c->in = in;
    snprintf(c->path, sizeof c->path, "%s/%s/%s", dir && *dir ? dir : "/tmp/dde", service, topic);
    if (stat(c->path, &st) == 0) return c;
    free(c);
    in->err = DMLERR_NO_CONV_ESTABLISHED;
    return NULL;
}

int DdeDisconnect(struct conv *c)
{
    free(c);
    return 1;
}

void *DdeClientTransaction(char *data, int cb, struct conv *c, void *item, int fmt, int type, int timeout, int result)
{
    struct timespec t0, t;
    int fd, ok = 0;
    size_t n;
    char *line;
    (void)cb; (void)item; (void)fmt; (void)result;
    if (!c) return NULL;
    if (type != XTYP_EXECUTE || !data) { c->in->err = DMLERR_NOTPROCESSED; vb_done(data); return NULL; }
    clock_gettime(CLOCK_MONOTONIC, &t0);
    while ((fd = open(c->path, O_WRONLY | O_APPEND | O_NONBLOCK)) < 0 && errno == ENXIO) {
        clock_gettime(CLOCK_MONOTONIC, &t);
        if ((t.tv_sec - t0.tv_sec) * 1000 + (t.tv_nsec - t0.tv_nsec) / 1000000 >= timeout) break;
        usleep(10000);
    }
    if (fd >= 0) {
        n = strlen(data);
        line = malloc(n + 1);
        memcpy(line, data, n);
        line[n] = '\n';
        fcntl(fd, F_SETFL, O_APPEND);
        ok = write(fd, line, n + 1) == (ssize_t)(n + 1);
        close(fd);
        free(line);
    }
    if (!ok) c->in->err = fd < 0 && errno == ENXIO ? DMLERR_EXECACKTIMEOUT : DMLERR_SERVER_DIED;
    vb_done(data);
    return ok ? (void *)1 : NULL;
}
