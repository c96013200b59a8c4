/* Stand-in for SLCClientAPI.dll, the quote feed library declared in FATS/modSlingShot2.vb,
 * for Mono on Linux (mapped by stubs/mono.config). It never opens the address it is given. Its data
 * source is the feed file named by $SLCSTUB_FEED, one field a line: service<TAB>key<TAB>fid<TAB>value
 * (the value is the rest of the line; a line starting with '#' is a comment). A follower thread reads
 * the file from the start, then polls it every 100 ms as it grows, keeps each field's latest value and
 * queues each new line for every connection monitoring that service, key and fid, a newly monitored
 * record's known fields, and status changes; a thread of its own calls them back in order. No
 * callback is made inside an API call, after DisconnectService has returned, or once the program is
 * ending. Status states: 0 disconnected, 1 connecting, 2 connected, 3 error (feed file unreadable). */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <pthread.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <time.h>
#include <fcntl.h>
#include <unistd.h>

typedef void (*StatusCB)(int conID, int state, const char *stateTxt);
typedef void (*UpdateCB)(int conID, const char *svc, const char *key, short fid, const char *value,
                         short state, short offset, int flags);
typedef void (*FieldListCB)(int conID, const char *svc, const char *key, const char *list,
                            const char *separator, int state);

typedef struct Con { struct Con *next; int id, state, wantsStatus; } Con;
typedef struct Field { struct Field *next; char *svc, *key, *val; int fid; } Field;
typedef struct Sub { struct Sub *next; char *svc, *key; int con, n, cap, image, paused; int *fids; } Sub;
enum { UPDATE, STATUS, FIELDLIST };
typedef struct Item { struct Item *next; int kind, con, fid; char *svc, *key, *val; FieldListCB flcb; } Item;

#define NBUCKET 4096
static pthread_mutex_t mu = PTHREAD_MUTEX_INITIALIZER;
static pthread_cond_t cv = PTHREAD_COND_INITIALIZER;
static Con *cons; static Sub *subs; static Field *fields[NBUCKET]; static Item *qhead, *qtail;
static StatusCB statusCB;     /* the latest one set: the VB side keeps only that delegate alive */
static UpdateCB updateCB;
static int nextId = 1, running, delivering, inCallback, ending, fd = -1;
static pthread_t follower, deliverer;
static char *buf; static size_t blen, bcap;   /* unread tail of the feed file (a partial line) */
static const char *stateTxt[] = { "disconnected", "connecting", "connected", "error: feed file unreadable" };

static char *sdup(const char *s) { return strdup(s ? s : ""); }
static Con *findCon(int id) { Con *c; for (c = cons; c && c->id != id; c = c->next); return c; }
static Sub *findSub(int con, const char *svc, const char *key) {
    Sub *s; for (s = subs; s && (s->con != con || strcmp(s->svc, svc) || strcmp(s->key, key)); s = s->next);
    return s;
}
static int hasFid(Sub *s, int fid) { int i; for (i = 0; i < s->n && s->fids[i] != fid; i++); return i < s->n; }
static unsigned hash(const char *svc, const char *key, int fid) {
    unsigned h = (unsigned)fid * 31u;
    while (*svc) h = h * 33u + (unsigned char)*svc++;
    while (*key) h = h * 33u + (unsigned char)*key++;
    return h % NBUCKET;
}
static Field *findField(const char *svc, const char *key, int fid) {
    Field *f; for (f = fields[hash(svc, key, fid)]; f && (f->fid != fid || strcmp(f->svc, svc) || strcmp(f->key, key)); f = f->next);
    return f;
}
static void push(int kind, int con, const char *svc, const char *key, int fid, const char *val, FieldListCB flcb) {
    Item *it = calloc(1, sizeof *it);
    it->kind = kind; it->con = con; it->fid = fid; it->flcb = flcb;
    it->svc = sdup(svc); it->key = sdup(key); it->val = sdup(val);
    if (qtail) qtail->next = it; else qhead = it;
    qtail = it;
    pthread_cond_broadcast(&cv);
}
static void freeItem(Item *it) { free(it->svc); free(it->key); free(it->val); free(it); }
/* Queues the known values of fids[0..n-1] of a subscribed record (its image). */
static void pushImage(Sub *s, const int *fids, int n) {
    int i; Field *f;
    for (i = 0; i < n; i++)
        if ((f = findField(s->svc, s->key, fids[i]))) push(UPDATE, s->con, s->svc, s->key, f->fid, f->val, 0);
}

/* Queues the image now, or once an update handler is set. */
static void image(Sub *s, const int *fids, int n) { if (updateCB) pushImage(s, fids, n); else s->image = 1; }

/* One complete feed line: store the latest value, queue it for every subscriber. */
static void feedLine(char *line) {
    char *svc = line, *key, *fidTxt, *val; int fid; Field *f; Sub *s; size_t l = strlen(line);
    if (l && line[l - 1] == '\r') line[--l] = 0;
    if (!l || line[0] == '#' || !(key = strchr(svc, '\t'))) return;
    *key++ = 0;
    if (!(fidTxt = strchr(key, '\t'))) return;
    *fidTxt++ = 0;
    if (!(val = strchr(fidTxt, '\t'))) return;
    *val++ = 0;
    fid = atoi(fidTxt);
    if ((f = findField(svc, key, fid))) { free(f->val); f->val = sdup(val); }
    else {
        unsigned h = hash(svc, key, fid);
        f = calloc(1, sizeof *f); f->svc = sdup(svc); f->key = sdup(key); f->val = sdup(val); f->fid = fid;
        f->next = fields[h]; fields[h] = f;
    }
    if (updateCB)
        for (s = subs; s; s = s->next)
            if (!s->paused && hasFid(s, fid) && !strcmp(s->svc, svc) && !strcmp(s->key, key))
                push(UPDATE, s->con, svc, key, fid, val, 0);
}

/* Opens the feed file if needed, reads what was appended, sets each connection's state. */
static void readFeed(void) {
    const char *path = getenv("SLCSTUB_FEED"); ssize_t r; char *nl, *p; Con *c; int st;
    if (fd < 0 && path && *path) fd = open(path, O_RDONLY);
    for (;;) {
        if (fd < 0) break;
        if (bcap - blen < 65536) buf = realloc(buf, bcap = bcap * 2 + 65536);
        if ((r = read(fd, buf + blen, bcap - blen)) <= 0) break;
        blen += (size_t)r;
        for (p = buf; (nl = memchr(p, '\n', blen - (size_t)(p - buf))); p = nl + 1) { *nl = 0; feedLine(p); }
        blen -= (size_t)(p - buf);
        memmove(buf, p, blen);
    }
    st = fd >= 0 ? 2 : 3;
    for (c = cons; c; c = c->next)
        if (c->state != st) { c->state = st; if (c->wantsStatus) push(STATUS, c->id, 0, 0, st, 0, 0); }
}

/* Mono unloads the library at exit while the follower may still be in it: keep it loaded. */
__attribute__((constructor)) static void load(void) {
    Dl_info self;
    if (dladdr((void *)load, &self) && self.dli_fname) dlopen(self.dli_fname, RTLD_LAZY | RTLD_NOLOAD | RTLD_NODELETE);
}
__attribute__((destructor)) static void unload(void) {
    pthread_mutex_lock(&mu);
    ending = 1;
    pthread_mutex_unlock(&mu);
}
/* True once the program is ending: no callback may then start (Mono cannot take new threads in). */
static int isEnding(void) {
    static int (*monoShuttingDown)(void); static int looked;
    if (!looked) { looked = 1; monoShuttingDown = (int (*)(void))dlsym(RTLD_DEFAULT, "mono_runtime_is_shutting_down"); }
    return ending || (monoShuttingDown && monoShuttingDown());
}

/* Delivers one queued item with the lock released; the caller holds the lock. */
static void deliver(Item *it) {
    Con *c = findCon(it->con); Sub *s; UpdateCB ucb = updateCB; StatusCB scb = statusCB;
    if (!c || isEnding()) return;
    if (it->kind == UPDATE && (!ucb || !(s = findSub(it->con, it->svc, it->key)) || s->paused || !hasFid(s, it->fid))) return;
    if (it->kind == STATUS && !scb) return;
    inCallback = 1;
    pthread_mutex_unlock(&mu);
    if (it->kind == UPDATE) ucb(it->con, it->svc, it->key, (short)it->fid, it->val, 0, 0, 0);
    else if (it->kind == STATUS) scb(it->con, it->fid, stateTxt[it->fid]);
    else it->flcb(it->con, it->svc, it->key, it->val, ",", 0);
    pthread_mutex_lock(&mu);
    inCallback = 0;
    pthread_cond_broadcast(&cv);
}

/* A delivery thread calls back the batch it was given, then ends. Mono waits at exit for every
 * thread still attached to it (as a thread becomes by calling back), so the follower itself never
 * calls back and each batch gets a short-lived thread. */
static void *deliverBatch(void *batch) {
    Item *it, *next;
    pthread_mutex_lock(&mu);
    for (it = batch; it; it = next) { next = it->next; deliver(it); freeItem(it); }
    delivering = 0;
    pthread_cond_broadcast(&cv);
    pthread_mutex_unlock(&mu);
    return 0;
}

/* The follower: runs while a connection is open and the program is not ending; reads the
 * feed file about every 100 ms and hands the queue to a delivery thread when none is running. */
static void *follow(void *arg) {
    struct timespec t;
    (void)arg;
    pthread_mutex_lock(&mu);
    while (cons && !isEnding()) {
        readFeed();
        if (qhead && !delivering && !pthread_create(&deliverer, 0, deliverBatch, qhead)) {
            delivering = 1; pthread_detach(deliverer); qhead = qtail = 0;
        }
        clock_gettime(CLOCK_REALTIME, &t);
        if ((t.tv_nsec += 100000000) >= 1000000000) { t.tv_sec++; t.tv_nsec -= 1000000000; }
        pthread_cond_timedwait(&cv, &mu, &t);
    }
    while (qhead) { Item *it = qhead; qhead = it->next; freeItem(it); }
    qtail = 0; running = 0;
    pthread_mutex_unlock(&mu);
    return 0;
}

int ConnectService(const char *svcUrl, const char *proxy) {
    Con *c = calloc(1, sizeof *c); int id;
    (void)svcUrl; (void)proxy;
    pthread_mutex_lock(&mu);
    c->id = id = nextId++; c->state = 1; c->next = cons; cons = c;
    if (!running && !isEnding() && !pthread_create(&follower, 0, follow, 0)) { running = 1; pthread_detach(follower); }
    pthread_mutex_unlock(&mu);
    return id;
}

void DisconnectService(int conID) {
    Con **pc, *c; Sub **ps, *s;
    pthread_mutex_lock(&mu);
    for (pc = &cons; *pc && (*pc)->id != conID; pc = &(*pc)->next);
    if ((c = *pc)) { *pc = c->next; free(c); }
    for (ps = &subs; (s = *ps);)
        if (s->con == conID) { *ps = s->next; free(s->svc); free(s->key); free(s->fids); free(s); }
        else ps = &s->next;
    pthread_cond_broadcast(&cv);
    /* Wait out a callback in progress, unless this is called from that callback. */
    while (inCallback && !pthread_equal(pthread_self(), deliverer)) pthread_cond_wait(&cv, &mu);
    pthread_mutex_unlock(&mu);
}

void SetStatus(int conID, StatusCB cb) {
    Con *c;
    pthread_mutex_lock(&mu);
    statusCB = cb;
    if ((c = findCon(conID))) { c->wantsStatus = 1; push(STATUS, conID, 0, 0, c->state, 0, 0); }
    pthread_mutex_unlock(&mu);
}

int GetState(int conID) {
    Con *c; int st;
    pthread_mutex_lock(&mu);
    st = (c = findCon(conID)) ? c->state : 0;
    pthread_mutex_unlock(&mu);
    return st;
}

/* Calls back with the ids of the record's known fields, comma-separated. */
int GetFieldList(int conID, const char *svc, const char *key, FieldListCB cb) {
    char list[8192] = ""; size_t l = 0; int i, ok; Field *f;
    pthread_mutex_lock(&mu);
    if ((ok = findCon(conID) && svc && key && cb)) {
        for (i = 0; i < NBUCKET; i++)
            for (f = fields[i]; f; f = f->next)
                if (!strcmp(f->svc, svc) && !strcmp(f->key, key) && l + 12 < sizeof list)
                    l += (size_t)snprintf(list + l, sizeof list - l, l ? ",%d" : "%d", f->fid);
        push(FIELDLIST, conID, svc, key, 0, list, cb);
    }
    pthread_mutex_unlock(&mu);
    return ok;
}

int MonitorRecord(int conID, const char *svc, const char *key, int numFid, int *firstFid) {
    Sub *s; int i;
    if (!svc || !key || numFid <= 0 || !firstFid) return -1;
    pthread_mutex_lock(&mu);
    if (!findCon(conID)) { pthread_mutex_unlock(&mu); return -1; }
    if (!(s = findSub(conID, svc, key))) {
        s = calloc(1, sizeof *s); s->con = conID; s->svc = sdup(svc); s->key = sdup(key);
        s->next = subs; subs = s;
    }
    for (i = 0; i < numFid; i++)
        if (!hasFid(s, firstFid[i])) {
            if (s->n == s->cap) s->fids = realloc(s->fids, (size_t)(s->cap = s->cap * 2 + 16) * sizeof(int));
            s->fids[s->n++] = firstFid[i];
        }
    image(s, firstFid, numFid);
    pthread_mutex_unlock(&mu);
    return 0;
}

int UnmonitorRecord(int conID, const char *svc, const char *key, int numFid, int *firstFid) {
    Sub **ps, *s; int i, j;
    if (!svc || !key || numFid <= 0 || !firstFid) return -1;
    pthread_mutex_lock(&mu);
    for (ps = &subs; (s = *ps) && (s->con != conID || strcmp(s->svc, svc) || strcmp(s->key, key)); ps = &s->next);
    if (s) {
        for (i = 0; i < numFid; i++)
            for (j = 0; j < s->n; j++)
                if (s->fids[j] == firstFid[i]) s->fids[j--] = s->fids[--s->n];
        if (!s->n) { *ps = s->next; free(s->svc); free(s->key); free(s->fids); free(s); }
    }
    pthread_mutex_unlock(&mu);
    return s ? 0 : -1;
}

int MonitorField(int conID, const char *svc, const char *key, int fid) { return MonitorRecord(conID, svc, key, 1, &fid); }
int UnMonitorField(int conID, const char *svc, const char *key, short fid) { int f = fid; return UnmonitorRecord(conID, svc, key, 1, &f); }

void SetFieldUpdateCallbackHandler(UpdateCB cb) {
    Sub *s;
    pthread_mutex_lock(&mu);
    if ((updateCB = cb))
        for (s = subs; s; s = s->next)
            if (s->image) { s->image = 0; pushImage(s, s->fids, s->n); }
    pthread_mutex_unlock(&mu);
}

static int pause_(int conID, const char *svc, const char *key, int paused) {
    Sub *s;
    pthread_mutex_lock(&mu);
    if ((s = findSub(conID, svc ? svc : "", key ? key : ""))) {
        if (s->paused && !paused) image(s, s->fids, s->n);
        s->paused = paused;
    }
    pthread_mutex_unlock(&mu);
    return s ? 0 : -1;
}
int PauseUpdate(int conID, const char *svc, const char *key) { return pause_(conID, svc, key, 1); }
int ResumeUpdate(int conID, const char *svc, const char *key) { return pause_(conID, svc, key, 0); }
