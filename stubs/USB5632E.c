/*
 * Stand-in for USB5632E.dll and the networked device behind it: not the vendor's library.
 * It exports only the entry points that src/Module1.vb calls, with structures laid out as
 * src/USB5632E.vb marshals them, and simulates the device in this process: nothing goes over the
 * network. Analog output drains the written samples at fSampleRate from the moment output starts.
 */
#include <arpa/inet.h>
#include <poll.h>
#include <stdarg.h>
#include <stddef.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <termios.h>
#include <time.h>
#include <unistd.h>

typedef int BOOL;
typedef void *HANDLE;
#define TRUE 1
#define FALSE 0
#define INVALID_HANDLE_VALUE ((HANDLE)(intptr_t)-1)

#define AO_MAX_CHANNELS 4
#define DIO_MAX_PORTS 3
#define DIO_MAX_LINES 8
/* Codes that src/USB5632E.vb defines: pin functions 0 to 6, directions 0 to 1, AO ranges 0 to 5
   and AO sample modes 0 to 3. A line value is low (0) or high (1). */
#define PORT_FUNCTION_MAX 6
#define PORT_DIR_MAX 1
#define DIO_VAL_MAX 1
#define AO_SAMPRANGE_MAX 5
#define AO_SAMPMODE_MAX 3
#define AO_MAX_RATE 1000000.0
/* The rate that VerifyParam sets in place of one at or below 0. */
#define AO_MIN_RATE 1.0
/* The output buffer holds this many samples per channel. */
#define AO_BUF_SAMPS_PER_CHAN 32768u

typedef struct {
    uint32_t nFunction[DIO_MAX_LINES];
    uint32_t nDIODir[DIO_MAX_LINES];
    uint32_t nDIOVal[DIO_MAX_LINES];
} USB5632E_PORT_CH_PARAM;

typedef struct {
    USB5632E_PORT_CH_PARAM CHParam[DIO_MAX_PORTS];
} USB5632E_PORT_PARAM;

typedef struct {
    uint32_t bChannelEn, nSampleRange, nReserved0, nReserved1, nReserved2, nReserved3;
} USB5632E_AO_CH_PARAM;

typedef struct {
    USB5632E_AO_CH_PARAM CHParam[AO_MAX_CHANNELS];
    uint32_t nSampleMode, nSampsPerChan;
    double fSampleRate;
    uint32_t nClockSource, nClockOutput, bRegenModeEn, nReserved0;
    uint32_t bDTriggerEn, nDTriggerDir, nDTrigChannel, bATriggerEn, nATriggerDir;
    float fTriggerLevel;
    uint32_t nTriggerSens, nDelaySamps, nReserved1, nReserved2, nReserved3, nReserved4, nReserved5;
} USB5632E_AO_PARAM;

typedef struct {
    uint32_t bTaskDone, bTriggered, nTaskState, nAvailSampsPerChan, nMaxAvailSampsPerChan;
    uint32_t nBufSampsPerChan;
    uint64_t nSampsPerChanAcquired;
    uint32_t nHardUnderflowCnt, nSoftUnderflowCnt;
    uint32_t nInitTaskCnt, nReleaseTaskCnt, nStartTaskCnt, nStopTaskCnt, nTransRate;
    uint32_t nReserved0, nReserved1, nReserved2, nReserved3, nReserved4;
} USB5632E_AO_STATUS;

_Static_assert(sizeof(USB5632E_PORT_PARAM) == 288, "USB5632E_PORT_PARAM");
_Static_assert(sizeof(USB5632E_AO_PARAM) == 184, "USB5632E_AO_PARAM");
_Static_assert(offsetof(USB5632E_AO_PARAM, fSampleRate) == 104, "fSampleRate");
_Static_assert(offsetof(USB5632E_AO_STATUS, nSampsPerChanAcquired) == 24, "nSampsPerChanAcquired");

/* An analog output task. Output advances lazily: pos_base samples had gone out at t_base, and
   from there fSampleRate samples a second go out while the buffer holds any. */
typedef struct {
    USB5632E_AO_PARAM param;
    uint32_t nChannels;
    uint16_t *buf;
    uint64_t written, out;
    uint64_t pos_base;
    double t_base;
    int started, triggered, dry;
    uint32_t nSoftUnderflowCnt;
} ao_task;

typedef struct device {
    struct device *next;
    USB5632E_PORT_PARAM port;
    ao_task *ao;
    uint32_t nInitTaskCnt, nReleaseTaskCnt, nStartTaskCnt, nStopTaskCnt;
} device;

static device *devices;

static device *find(HANDLE h)
{
    for (device *d = devices; d; d = d->next)
        if (d == h)
            return d;
    return NULL;
}

static ao_task *task_of(HANDLE h)
{
    device *d = find(h);
    return d ? d->ao : NULL;
}

/* Room left in the output buffer, in samples per channel. */
static uint32_t free_room(const ao_task *t)
{
    return AO_BUF_SAMPS_PER_CHAN - (uint32_t)(t->written - t->out);
}

static uint32_t enabled_channels(const USB5632E_AO_PARAM *p)
{
    uint32_t n = 0;
    for (int ch = 0; ch < AO_MAX_CHANNELS; ch++)
        n += p->CHParam[ch].bChannelEn ? 1 : 0;
    return n;
}

static double now(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return ts.tv_sec + ts.tv_nsec / 1e9;
}

/* Brings the count of samples output up to now, and counts each time output finds the buffer
   empty. */
static void advance(ao_task *t)
{
    if (!t->started || !t->triggered)
        return;
    double tn = now();
    uint64_t due = t->pos_base + (uint64_t)((tn - t->t_base) * t->param.fSampleRate);
    if (due < t->written) {
        t->out = due;
        return;
    }
    t->out = t->written;
    if (!t->dry) {
        t->dry = 1;
        t->nSoftUnderflowCnt++;
    }
    t->pos_base = t->out;
    t->t_base = tn;
}

static void begin_output(ao_task *t)
{
    t->triggered = 1;
    t->dry = 0;
    t->pos_base = t->out;
    t->t_base = now();
}

/* Appends one line to USB5632E.log, which Main's message points at. */
static void log_line(const char *fmt, ...)
{
    FILE *f = fopen("USB5632E.log", "a");
    if (!f)
        return;
    va_list ap;
    va_start(ap, fmt);
    vfprintf(f, fmt, ap);
    va_end(ap);
    fputc('\n', f);
    fclose(f);
}

/* Checks the parameters; with fix set, sets each illegal value to the nearest legal one and logs
   it. Returns the count of illegal values. */
static int check_ao_param(USB5632E_AO_PARAM *p, int fix)
{
    int bad = 0;
    if (!enabled_channels(p)) {
        bad++;
        if (fix) {
            log_line("AO_VerifyParam: no channel is enabled, CHParam(0) enabled");
            p->CHParam[0].bChannelEn = 1;
        }
    }
    for (int ch = 0; ch < AO_MAX_CHANNELS; ch++) {
        if (p->CHParam[ch].bChannelEn && p->CHParam[ch].nSampleRange > AO_SAMPRANGE_MAX) {
            bad++;
            if (fix) {
                log_line("AO_VerifyParam: CHParam(%d).nSampleRange %u is illegal, set to %u", ch,
                         p->CHParam[ch].nSampleRange, AO_SAMPRANGE_MAX);
                p->CHParam[ch].nSampleRange = AO_SAMPRANGE_MAX;
            }
        }
    }
    if (p->nSampleMode > AO_SAMPMODE_MAX) {
        bad++;
        if (fix) {
            log_line("AO_VerifyParam: nSampleMode %u is illegal, set to %u", p->nSampleMode, AO_SAMPMODE_MAX);
            p->nSampleMode = AO_SAMPMODE_MAX;
        }
    }
    if (p->nSampsPerChan < 1) {
        bad++;
        if (fix) {
            log_line("AO_VerifyParam: nSampsPerChan 0 is illegal, set to 1");
            p->nSampsPerChan = 1;
        }
    }
    if (!(p->fSampleRate > 0 && p->fSampleRate <= AO_MAX_RATE)) {
        bad++;
        if (fix) {
            double r = p->fSampleRate > AO_MAX_RATE ? AO_MAX_RATE : AO_MIN_RATE;
            log_line("AO_VerifyParam: fSampleRate %g is illegal, set to %g", p->fSampleRate, r);
            p->fSampleRate = r;
        }
    }
    return bad;
}

HANDLE USB5632E_DEV_CreateA(const char *strIPAddr, int nSendTimeout, int nRecvTimeout)
{
    struct in_addr a;
    (void)nSendTimeout;
    (void)nRecvTimeout;
    if (!strIPAddr || inet_pton(AF_INET, strIPAddr, &a) != 1)
        return INVALID_HANDLE_VALUE;
    device *d = calloc(1, sizeof *d);
    if (!d)
        return INVALID_HANDLE_VALUE;
    d->next = devices;
    devices = d;
    return d;
}

static void free_task(device *d)
{
    if (d->ao) {
        free(d->ao->buf);
        free(d->ao);
        d->ao = NULL;
    }
}

BOOL USB5632E_DEV_Release(HANDLE hDevice)
{
    for (device **pp = &devices; *pp; pp = &(*pp)->next) {
        if (*pp == hDevice) {
            device *d = *pp;
            *pp = d->next;
            free_task(d);
            free(d);
            return TRUE;
        }
    }
    return FALSE;
}

BOOL USB5632E_Port_Config(HANDLE hDevice, USB5632E_PORT_PARAM *pPortParam)
{
    device *d = find(hDevice);
    if (!d || !pPortParam)
        return FALSE;
    for (int port = 0; port < DIO_MAX_PORTS; port++) {
        USB5632E_PORT_CH_PARAM *c = &pPortParam->CHParam[port];
        for (int line = 0; line < DIO_MAX_LINES; line++)
            if (c->nFunction[line] > PORT_FUNCTION_MAX || c->nDIODir[line] > PORT_DIR_MAX ||
                c->nDIOVal[line] > DIO_VAL_MAX)
                return FALSE;
    }
    d->port = *pPortParam;
    return TRUE;
}

BOOL USB5632E_AO_VerifyParam(HANDLE hDevice, USB5632E_AO_PARAM *pAOParam)
{
    if (!find(hDevice) || !pAOParam)
        return FALSE;
    return check_ao_param(pAOParam, 1) == 0;
}

BOOL USB5632E_AO_InitTask(HANDLE hDevice, USB5632E_AO_PARAM *pAOParam, HANDLE *pSampEvent)
{
    device *d = find(hDevice);
    if (!d || !pAOParam)
        return FALSE;
    USB5632E_AO_PARAM p = *pAOParam;
    if (check_ao_param(&p, 0))
        return FALSE;
    free_task(d);
    ao_task *t = calloc(1, sizeof *t);
    if (!t)
        return FALSE;
    t->param = p;
    t->nChannels = enabled_channels(&p);
    t->buf = calloc((size_t)AO_BUF_SAMPS_PER_CHAN * t->nChannels, sizeof *t->buf);
    if (!t->buf) {
        free(t);
        return FALSE;
    }
    d->ao = t;
    d->nInitTaskCnt++;
    if (pSampEvent)
        *pSampEvent = NULL;
    return TRUE;
}

BOOL USB5632E_AO_WriteBinary(HANDLE hDevice, const uint16_t *nBinArray, uint32_t nWriteSampsPerChan,
                             uint32_t *pSampsPerChanWritten, uint32_t *pAvailSampsPerChan, double fTimeout)
{
    ao_task *t = task_of(hDevice);
    if (!t || !nBinArray)
        return FALSE;
    double deadline = now() + fTimeout;
    uint32_t done = 0, room;
    for (;;) {
        advance(t);
        room = free_room(t);
        uint32_t n = nWriteSampsPerChan - done < room ? nWriteSampsPerChan - done : room;
        for (uint32_t i = 0; i < n; i++) {
            uint32_t slot = (uint32_t)((t->written + i) % AO_BUF_SAMPS_PER_CHAN);
            memcpy(&t->buf[(size_t)slot * t->nChannels], &nBinArray[(size_t)(done + i) * t->nChannels],
                   t->nChannels * sizeof *t->buf);
        }
        if (n && t->dry)
            begin_output(t);
        t->written += n;
        done += n;
        room -= n;
        if (done == nWriteSampsPerChan || now() >= deadline)
            break;
        usleep(1000);
    }
    if (pSampsPerChanWritten)
        *pSampsPerChanWritten = done;
    if (pAvailSampsPerChan)
        *pAvailSampsPerChan = room;
    return done == nWriteSampsPerChan;
}

BOOL USB5632E_AO_StartTask(HANDLE hDevice)
{
    device *d = find(hDevice);
    if (!d || !d->ao)
        return FALSE;
    ao_task *t = d->ao;
    t->started = 1;
    t->triggered = 0;
    if (!t->param.bDTriggerEn && !t->param.bATriggerEn)
        begin_output(t);
    d->nStartTaskCnt++;
    return TRUE;
}

BOOL USB5632E_AO_SendSoftTrig(HANDLE hDevice)
{
    ao_task *t = task_of(hDevice);
    if (!t || !t->started)
        return FALSE;
    if (!t->triggered)
        begin_output(t);
    return TRUE;
}

BOOL USB5632E_AO_GetStatus(HANDLE hDevice, USB5632E_AO_STATUS *pAOStatus)
{
    device *d = find(hDevice);
    if (!d || !d->ao || !pAOStatus)
        return FALSE;
    ao_task *t = d->ao;
    advance(t);
    memset(pAOStatus, 0, sizeof *pAOStatus);
    pAOStatus->bTriggered = t->triggered;
    pAOStatus->nTaskState = t->started;
    pAOStatus->nAvailSampsPerChan = free_room(t);
    pAOStatus->nBufSampsPerChan = AO_BUF_SAMPS_PER_CHAN;
    pAOStatus->nSampsPerChanAcquired = t->out;
    pAOStatus->nSoftUnderflowCnt = t->nSoftUnderflowCnt;
    pAOStatus->nInitTaskCnt = d->nInitTaskCnt;
    pAOStatus->nReleaseTaskCnt = d->nReleaseTaskCnt;
    pAOStatus->nStartTaskCnt = d->nStartTaskCnt;
    pAOStatus->nStopTaskCnt = d->nStopTaskCnt;
    return TRUE;
}

BOOL USB5632E_AO_StopTask(HANDLE hDevice)
{
    device *d = find(hDevice);
    if (!d || !d->ao)
        return FALSE;
    advance(d->ao);
    d->ao->started = 0;
    d->nStopTaskCnt++;
    return TRUE;
}

BOOL USB5632E_AO_ReleaseTask(HANDLE hDevice)
{
    device *d = find(hDevice);
    if (!d || !d->ao)
        return FALSE;
    free_task(d);
    d->nReleaseTaskCnt++;
    return TRUE;
}

/* Keys: on a terminal, standard input is read without line buffering and without echo from the
   first call on, and its settings are put back at exit. */
static struct termios saved_tio;

static void restore_tio(void)
{
    tcsetattr(STDIN_FILENO, TCSANOW, &saved_tio);
}

static void keys_unbuffered(void)
{
    static int done;
    if (done || !isatty(STDIN_FILENO))
        return;
    done = 1;
    if (tcgetattr(STDIN_FILENO, &saved_tio) != 0)
        return;
    struct termios tio = saved_tio;
    tio.c_lflag &= ~(ICANON | ECHO);
    tio.c_cc[VMIN] = 1;
    tio.c_cc[VTIME] = 0;
    tcsetattr(STDIN_FILENO, TCSANOW, &tio);
    atexit(restore_tio);
}

BOOL USB5632E_AUX_kbhit(void)
{
    struct pollfd p = { STDIN_FILENO, POLLIN, 0 };
    keys_unbuffered();
    return poll(&p, 1, 0) > 0;
}

unsigned char USB5632E_AUX_getch(void)
{
    unsigned char c;
    keys_unbuffered();
    return read(STDIN_FILENO, &c, 1) == 1 ? c : 0;
}
