/*
 * Stand-in for the AlreVia device and its driver library (alrevia64.dll / libalrevia64.so).
 *
 * This is NOT the real driver and talks to no hardware. It is a plain replacement that keeps the
 * state of each configured device in memory and does the work of a device on it, so that
 * src/Driver/NativeMethods.vb and everything above it can run on a machine without AlreVia
 * hardware: boot (processor type from the boot file's name), processes 1..16, Par/FPar, Data
 * arrays, fifos and strings, files, memory and workload, error texts in English and German and
 * the DLL debug mode.
 *
 * Settings (environment):
 *   ALREVIA_DEVICES  the devices: number[:connection[:system type[:extension mask]]], e.g. "1" or
 *                    "1,2:tcp,3:link:20,4:usb:22:0xD1". The connection is usb, tcp or link (usb
 *                    when not given), the system type as ADtest numbers it (0: whatever is booted),
 *                    the extension mask what the hardware reports to ADtest's process (0: none).
 *                    Default "1".
 *
 * Once a process file named adtest<Type>.* is started in slot 11 the stand-in also plays the part
 * of the ADtest device processes (adtest.c).
 */
#include "alrevia.h"

#include <ctype.h>
#include <stdarg.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

static Device devices[MAX_DEVICES];
static int device_count = -1;
static int language = 1;
static int reference_count;
static FILE *debug_file;
static long debug_max, debug_written;

/* ---------------------------------------------------------------- errors */

static const struct { int no; const char *en, *de; } error_texts[] = {
    {ERR_UNKNOWN_DEVICE, "The device number is not configured.", "Die Geraetenummer ist nicht konfiguriert."},
    {ERR_NOT_BOOTED, "The device is not booted.", "Das Geraet ist nicht gebootet."},
    {ERR_BOOT_FILE, "The boot file cannot be read or names no known processor.", "Die Boot-Datei ist nicht lesbar oder nennt keinen bekannten Prozessor."},
    {ERR_PROCESS_FILE, "The process file cannot be read.", "Die Prozessdatei ist nicht lesbar."},
    {ERR_PROCESS_NUMBER, "The process number is out of range.", "Die Prozessnummer liegt ausserhalb des Bereichs."},
    {ERR_NO_DATA, "The global array does not exist.", "Das globale Feld existiert nicht."},
    {ERR_INDEX, "The index is out of range of the global array.", "Der Index liegt ausserhalb des globalen Feldes."},
    {ERR_TYPE, "The data type is not valid for this global array.", "Der Datentyp passt nicht zu diesem globalen Feld."},
    {ERR_MEMORY, "Not enough free memory on the device.", "Nicht genug freier Speicher auf dem Geraet."},
    {ERR_FIFO, "The fifo holds too few values or has too little free space.", "Die Fifo enthaelt zu wenige Werte oder hat zu wenig freien Platz."},
    {ERR_PARAMETER, "The parameter number is out of range.", "Die Parameternummer liegt ausserhalb des Bereichs."},
    {ERR_FILE, "The file cannot be read or written.", "Die Datei kann nicht gelesen oder geschrieben werden."},
    {ERR_NOT_FIFO, "The global array is not a fifo.", "Das globale Feld ist keine Fifo."},
    {ERR_MEMORY_TYPE, "The memory type is not valid for this processor.", "Der Speichertyp passt nicht zu diesem Prozessor."},
    {ERR_PROCESS_NOT_LOADED, "The process is not loaded.", "Der Prozess ist nicht geladen."},
    {ERR_NOT_ETHERNET, "The device is not connected by Ethernet.", "Das Geraet ist nicht ueber Ethernet verbunden."},
};

EXPORT int32_t ADGetErrorText(int32_t code, char *text, int32_t max)
{
    for (size_t i = 0; i < sizeof error_texts / sizeof error_texts[0]; i++)
        if (error_texts[i].no == code) {
            const char *t = language == 2 ? error_texts[i].de : error_texts[i].en;
            int len = (int)strlen(t);
            if (text && max > 0) {
                snprintf(text, (size_t)max, "%s", t);
            }
            return len;
        }
    return -1;
}

EXPORT void ADSetLanguage(int32_t lang) { language = lang == 2 ? 2 : 1; }

/* ---------------------------------------------------------------- debug mode */

static void debug_log(const char *fmt, ...)
{
    if (!debug_file || debug_written >= debug_max) return;
    char line[300];
    va_list ap;
    va_start(ap, fmt);
    int n = vsnprintf(line, sizeof line, fmt, ap);
    va_end(ap);
    if (n < 0) return;
    if (debug_written + n > debug_max) n = (int)(debug_max - debug_written);
    fwrite(line, 1, (size_t)n, debug_file);
    fflush(debug_file);
    debug_written += n;
}

EXPORT int32_t alrevia_debug_mode_on(char *path, int32_t max_size)
{
    if (debug_file) return -2;
    if (path && strlen(path) > 255) return -1;
    if (max_size < 1000) return -4;
    char p[300];
    native_path(path ? path : "", p, sizeof p);
    debug_file = fopen(p, "w");
    if (!debug_file) return -3;
    debug_max = max_size;
    debug_written = 0;
    debug_log("debug mode on, at most %d bytes\n", max_size);
    return 0;
}

EXPORT void alrevia_debug_mode_off(void)
{
    if (debug_file) fclose(debug_file);
    debug_file = NULL;
}

EXPORT int32_t Get_Referenz_Count(void) { return reference_count; }

__attribute__((constructor)) static void library_loaded(void) { reference_count++; }

/* ---------------------------------------------------------------- devices */

void native_path(const char *in, char *out, size_t size)
{
    size_t i = 0;
    for (; in[i] && i + 1 < size; i++) out[i] = in[i] == '\\' ? '/' : in[i];
    out[i] = 0;
}

static void read_settings(void)
{
    const char *s = getenv("ALREVIA_DEVICES");
    if (!s || !*s) s = "1";
    device_count = 0;
    while (*s && device_count < MAX_DEVICES) {
        char *end;
        long no = strtol(s, &end, 10);
        if (end == s) break;
        Device *d = &devices[device_count++];
        memset(d, 0, sizeof *d);
        d->number = (int)no;
        d->connection = 1;
        s = end;
        if (*s == ':') {
            s++;
            if (!strncmp(s, "tcp", 3)) d->connection = 2;
            else if (!strncmp(s, "link", 4)) d->connection = 0;
            while (*s && *s != ',' && *s != ':') s++;
            if (*s == ':') d->hardware_type = (int)strtol(s + 1, (char **)&s, 10);
            if (*s == ':') d->modules = (int32_t)strtol(s + 1, (char **)&s, 0);
        }
        if (*s == ',') s++;
    }
}

static Device *find_device(int number)
{
    if (device_count < 0) read_settings();
    for (int i = 0; i < device_count; i++)
        if (devices[i].number == number) return &devices[i];
    return NULL;
}

/* The device of a call that needs a booted system; sets *err and answers NULL otherwise. */
Device *booted_device(int number, int32_t *err, const char *call)
{
    Device *d = find_device(number);
    int e = !d ? ERR_UNKNOWN_DEVICE : !d->processor ? ERR_NOT_BOOTED : 0;
    if (err) *err = e;
    debug_log("%s device %d: error %d\n", call, number, e);
    if (d && d->processor) adtest_step(d);
    return e ? NULL : d;
}

EXPORT int16_t Get_Known_Deviceno(int16_t *numbers, int32_t *count)
{
    if (device_count < 0) read_settings();
    if (numbers)
        for (int i = 0; i < device_count && i < *count; i++) numbers[i] = (int16_t)devices[i].number;
    *count = device_count;
    return 0;
}

EXPORT int32_t ADGetConnectionTyp(int16_t number)
{
    Device *d = find_device(number);
    return d ? d->connection : -1;
}

EXPORT int16_t e_get_dev_id(int16_t number, int32_t *values, int32_t *err)
{
    /* The network identity is known from the connection, before any boot. */
    Device *d = find_device(number);
    *err = !d ? ERR_UNKNOWN_DEVICE : d->connection != 2 ? ERR_NOT_ETHERNET : 0;
    if (*err) return 1;
    /* A locally administered MAC address made from the device number, and the loopback address. */
    values[0] = 0x0200;
    values[1] = d->number;
    values[2] = 0x0100007F;
    return 0;
}

EXPORT int16_t e_ADTest_Version(int16_t number, int16_t msg, int32_t *err)
{
    (void)msg;
    Device *d = find_device(number);
    *err = d ? 0 : ERR_UNKNOWN_DEVICE;
    return d && d->processor ? 0 : 3;
}

/* ---------------------------------------------------------------- boot and memory */

static const struct { const char *file; int code; } boot_files[] = {
    {"alrevia2.btl", 2}, {"alrevia4.btl", 4}, {"alrevia5.btl", 146}, {"alrevia8.btl", 8},
    {"adwins9.btl", 1000}, {"alrevia10.btl", 1010}, {"alrevia11.btl", 1011},
    {"alrevia12.btl", 1012}, {"alrevia121.btl", 10121},
};

/* Total memory per type in the units e_AD_Memory_all counts: words for PM/EM/DM/DX, KiB for CM/UM,
 * bytes for the transputer memory. */
static void reset_memory(Device *d)
{
    memset(d->memory_total, 0, sizeof d->memory_total);
    switch (d->processor) {
    case 1000: case 1010:
        d->memory_total[MEM_PM] = 32768; d->memory_total[MEM_DM] = 65536; d->memory_total[MEM_DX] = 4194304; break;
    case 1011:
        d->memory_total[MEM_PM] = 65536; d->memory_total[MEM_EM] = 131072;
        d->memory_total[MEM_DM] = 65536; d->memory_total[MEM_DX] = 16777216; break;
    case 1012: case 10121:
        d->memory_total[MEM_CM] = 256; d->memory_total[MEM_UM] = 524288; break;
    default:
        d->memory_total[MEM_TRANSPUTER] = 4194304;
    }
    /* The runtime system that the boot file brings takes 1/64 of each memory. */
    for (int m = 0; m < MEM_TYPES; m++) d->memory_free[m] = d->memory_total[m] - d->memory_total[m] / 64;
}

void clear_data(Device *d, int n)
{
    Data *a = &d->data[n];
    if (a->exists) d->memory_free[a->memory] += a->memory_used;
    free(a->cells);
    memset(a, 0, sizeof *a);
}

EXPORT int32_t e_ADboot(char *file, int16_t number, int32_t board_size, int16_t msg, int32_t *err)
{
    (void)board_size; (void)msg;
    Device *d = find_device(number);
    if (!d) { *err = ERR_UNKNOWN_DEVICE; return 0; }
    char p[600];
    native_path(file, p, sizeof p);
    FILE *f = fopen(p, "rb");
    const char *base = strrchr(p, '/') ? strrchr(p, '/') + 1 : p;
    int code = 0;
    for (size_t i = 0; i < sizeof boot_files / sizeof boot_files[0]; i++)
        if (!strcasecmp(base, boot_files[i].file)) code = boot_files[i].code;
    if (!f || !code) {
        if (f) fclose(f);
        *err = ERR_BOOT_FILE;
        return 0;
    }
    fclose(f);
    for (int n = 1; n <= MAX_DATA; n++) clear_data(d, n);
    Device kept = *d;
    memset(d, 0, sizeof *d);
    d->number = kept.number;
    d->connection = kept.connection;
    d->hardware_type = kept.hardware_type;
    d->modules = kept.modules;
    d->keep = kept.keep;
    d->processor = code;
    reset_memory(d);
    *err = 0;
    debug_log("e_ADboot device %d: %s\n", number, base);
    return 8000;
}

EXPORT int32_t e_AD_Memory(int16_t number, int32_t *err)
{
    Device *d = booted_device(number, err, "e_AD_Memory");
    return d ? (int32_t)d->memory_free[MEM_TRANSPUTER] : 0;
}

EXPORT int32_t e_AD_Memory_all(int16_t type, int16_t number, int32_t *err)
{
    Device *d = booted_device(number, err, "e_AD_Memory_all");
    if (!d) return 0;
    if (type < 0 || type >= MEM_TYPES || !d->memory_total[type]) { *err = ERR_MEMORY_TYPE; return 0; }
    return (int32_t)d->memory_free[type];
}

/* Each event of a running process takes PROCESS_EVENT_TICKS processor ticks. */
EXPORT int16_t e_AD_Workload(int16_t priority, int16_t number, int32_t *err)
{
    (void)priority;
    Device *d = booted_device(number, err, "e_AD_Workload");
    if (!d) return 0;
    double load = 0;
    for (int n = 1; n <= MAX_PROCESS; n++)
        if (d->process[n].running && d->process[n].delay > 0) load += 100.0 * PROCESS_EVENT_TICKS / d->process[n].delay;
    return (int16_t)(load > 100 ? 100 : load);
}

EXPORT int e_Alrevia_Test_Transputer(int32_t *processor, int32_t *card, int32_t *version, int16_t number, int32_t *err)
{
    Device *d = booted_device(number, err, "e_Alrevia_Test_Transputer");
    if (!d) return 0;
    *processor = d->processor;
    *card = 1;
    *version = BTL_VERSION;
    return 1;
}

/* ---------------------------------------------------------------- processes */

static int ticks_per_second(int processor)
{
    switch (processor) {
    case 1000: return 40000000;
    case 1010: return 80000000;
    case 1011: return 300000000;
    case 1012: return 1000000000;
    case 10121: return 666666667;
    default: return 1000000;
    }
}

EXPORT int16_t e_ADBload(char *file, int16_t number, int16_t msg, int32_t *err)
{
    (void)msg;
    Device *d = booted_device(number, err, "e_ADBload");
    if (!d) return 1;
    char p[600];
    native_path(file, p, sizeof p);
    FILE *f = fopen(p, "rb");
    if (!f) { *err = ERR_PROCESS_FILE; return 1; }
    char header[512] = "";
    if (!fgets(header, sizeof header, f)) header[0] = 0;
    fclose(f);
    /* The process number is the last character of the extension: 1..9, 0 for 10, A..F for 11..16. */
    int c = toupper((unsigned char)p[strlen(p) - 1]);
    int n = c == '0' ? 10 : isdigit(c) ? c - '0' : (c >= 'A' && c <= 'F') ? c - 'A' + 11 : 0;
    if (n < 1 || n > MAX_PROCESS) { *err = ERR_PROCESS_NUMBER; return 1; }
    Process *pr = &d->process[n];
    memset(pr, 0, sizeof *pr);
    pr->loaded = 1;
    pr->delay = ticks_per_second(d->processor) / 1000;
    /* A process file of the compiler stand-in names its options in its first line. */
    if (strstr(header, "ADbasic stand-in process:"))
        for (char *o = strchr(header, '/'); o; o = strchr(o + 1, '/')) {
            if (!strncmp(o, "/PD", 3)) pr->delay = atoi(o + 3);
            else if (!strncmp(o, "/EE", 3)) pr->external = 1;
            else if (!strncmp(o, "/PL", 3) && (isdigit((unsigned char)o[3]) || o[3] == '-')) pr->level = atoi(o + 3);
            else if (!strncmp(o, "/PL", 3)) pr->low_priority = 1;
        }
    const char *base = strrchr(p, '/') ? strrchr(p, '/') + 1 : p;
    snprintf(pr->name, sizeof pr->name, "%s", base);
    return 0;
}

static Process *process_of(Device *d, int n, int32_t *err)
{
    if (!d) return NULL;
    if (n < 1 || n > MAX_PROCESS) { *err = ERR_PROCESS_NUMBER; return NULL; }
    if (!d->process[n].loaded) { *err = ERR_PROCESS_NOT_LOADED; return NULL; }
    return &d->process[n];
}

EXPORT int16_t e_ADB_Start(int16_t n, int16_t number, int32_t *err)
{
    Device *d = booted_device(number, err, "e_ADB_Start");
    Process *p = process_of(d, n, err);
    if (!p) return 1;
    p->running = 1;
    adtest_process_started(d, n);
    return 0;
}

EXPORT int16_t e_ADB_Stop(int16_t n, int16_t number, int32_t *err)
{
    Process *p = process_of(booted_device(number, err, "e_ADB_Stop"), n, err);
    if (!p) return 1;
    p->running = 0;
    return 0;
}

EXPORT int16_t e_Clear_Process(int16_t n, int16_t number, int32_t *err)
{
    Process *p = process_of(booted_device(number, err, "e_Clear_Process"), n, err);
    if (!p) return 1;
    memset(p, 0, sizeof *p);
    return 0;
}

/* Base of the block of process data that ProcessInfo reads with e_Get_Memory_dsp. */
static int32_t process_block_base(Device *d)
{
    switch (d->processor) {
    case 1000: return 0x30000;
    case 1010: return 0x50000;
    case 1011: return 0x100000;
    default: return T12_PROCESS_BLOCK;
    }
}

static int32_t process_address(Device *d, int n) { return process_block_base(d) + 0x1000 * n; }

/* One word of device memory, made from the state of the processes. */
static int32_t memory_word(Device *d, int32_t address)
{
    int32_t base = process_block_base(d);
    int t12 = d->processor == 1012 || d->processor == 10121;
    if (address >= base && address < base + 0x1000) {
        int i = address - base;
        for (int n = 1; n <= MAX_PROCESS; n++) {
            Process *p = &d->process[n];
            int addr, delay, debug;
            if (t12) { addr = 15 * n; delay = addr + 2; debug = addr + 6; }
            else if (d->processor == 1011) { addr = n; delay = 32 + 2 * n; debug = 80 + n; }
            else { addr = n; delay = 34 + n; debug = 68 + n; }
            if (i == addr) return p->loaded ? process_address(d, n) : 0;
            if (i == delay) return p->delay;
            if (i == debug) return p->debug_code;
        }
        return 0;
    }
    for (int n = 1; n <= MAX_PROCESS; n++) {
        int32_t a = process_address(d, n);
        if (address >= a && address < a + 0x1000 && d->process[n].loaded) {
            Process *p = &d->process[n];
            int i = address - a, t12 = d->processor == 1012 || d->processor == 10121;
            int priority = t12 ? 21 : d->processor == 1011 ? 24 : 15, level = t12 ? 22 : d->processor == 1011 ? 25 : 21;
            /* Word 3 tells the trigger (on T11 non-zero for external, elsewhere zero), T12 also word 5. */
            if (i == 3) return d->processor == 1011 ? p->external : !p->external;
            if (i == 5 && t12) return p->external;
            if (i == priority) return p->low_priority;
            if (i == level) return p->level;
            return 0;
        }
    }
    return 0;
}

EXPORT int16_t e_Get_Memory_dsp(int32_t address, int32_t count, int32_t *values, int16_t number, int32_t *err)
{
    Device *d = booted_device(number, err, "e_Get_Memory_dsp");
    if (!d) return 1;
    for (int i = 0; i < count; i++) values[i] = memory_word(d, address + i);
    return 0;
}

/* ---------------------------------------------------------------- Par and FPar */

/* Parameters outside 1..80 give access to the process table. */
static int32_t *special_parameter(Device *d, int no)
{
    static int32_t value;
    int t11_shift = d->processor == 1011 && BTL_VERSION <= 3000000;
    int n;
    if (no >= -99 && no <= -90) { n = no + 100; value = d->process[n].running; return &value; }
    if (no >= -89 && no <= -80) return &d->process[no + 90].delay;
    if (no >= -49 && no <= -40) return &d->process[no + 50].debug_code;
    n = no - 4890 - t11_shift;
    if (n >= 11 && n <= MAX_PROCESS) { value = d->process[n].running; return &value; }
    if (no >= 4911 && no <= 4900 + MAX_PROCESS) return &d->process[no - 4900].delay;
    if (no >= 29001 && no <= 29000 + MAX_PROCESS) { value = 0; return &value; }
    if (no >= 29021 && no <= 29020 + MAX_PROCESS) return &d->process[no - 29020].used_stack;
    if (no == 99) return &d->stack_request;
    if (no == 30000) { value = T12_PROCESS_BLOCK; return &value; }
    return NULL;
}

EXPORT int16_t e_Set_ADBPar(int16_t no, int32_t value, int16_t number, int32_t *err)
{
    Device *d = booted_device(number, err, "e_Set_ADBPar");
    if (!d) return 1;
    if (no >= 1 && no <= MAX_PAR) { d->par[no] = value; adtest_step(d); return 0; }
    int32_t *p = special_parameter(d, no);
    if (!p) { *err = ERR_PARAMETER; return 1; }
    *p = value;
    /* A stack size request answers at once: a loaded process uses its fixed stack. */
    if (no == 99) {
        if (value >= 1 && value <= MAX_PROCESS && d->process[value].loaded) d->process[value].used_stack = PROCESS_STACK_BYTES;
        d->stack_request = 0;
    }
    return 0;
}

EXPORT int32_t e_Get_ADBPar(int16_t no, int16_t number, int32_t *err)
{
    Device *d = booted_device(number, err, "e_Get_ADBPar");
    if (!d) return 0;
    if (no >= 1 && no <= MAX_PAR) return d->par[no];
    int32_t *p = special_parameter(d, no);
    if (!p) { *err = ERR_PARAMETER; return 0; }
    return *p;
}

static Device *fpar_device(int no, int number, int32_t *err, const char *call)
{
    Device *d = booted_device(number, err, call);
    if (d && (no < 1 || no > MAX_PAR)) { *err = ERR_PARAMETER; return NULL; }
    return d;
}

EXPORT int16_t e_Set_ADBFPar(int16_t no, float value, int16_t number, int32_t *err)
{
    Device *d = fpar_device(no, number, err, "e_Set_ADBFPar");
    if (!d) return 1;
    d->fpar[no] = value;
    return 0;
}

EXPORT int16_t e_Set_ADBFPar_Double(int16_t no, double value, int16_t number, int32_t *err)
{
    Device *d = fpar_device(no, number, err, "e_Set_ADBFPar_Double");
    if (!d) return 1;
    d->fpar[no] = value;
    return 0;
}

EXPORT float e_Get_ADBFPar(int16_t no, int16_t number, int32_t *err)
{
    Device *d = fpar_device(no, number, err, "e_Get_ADBFPar");
    return d ? (float)d->fpar[no] : 0;
}

EXPORT double e_Get_ADBFPar_Double(int16_t no, int16_t number, int32_t *err)
{
    Device *d = fpar_device(no, number, err, "e_Get_ADBFPar_Double");
    return d ? d->fpar[no] : 0;
}

static Device *par_block(int start, int count, int number, int32_t *err, const char *call)
{
    Device *d = booted_device(number, err, call);
    if (d && (start < 1 || count < 0 || start + count - 1 > MAX_PAR)) { *err = ERR_PARAMETER; return NULL; }
    return d;
}

EXPORT int16_t e_Get_ADBPar_All(int16_t start, int16_t count, int32_t *values, int16_t number, int32_t *err)
{
    Device *d = par_block(start, count, number, err, "e_Get_ADBPar_All");
    if (!d) return 1;
    memcpy(values, &d->par[start], sizeof(int32_t) * (size_t)count);
    return 0;
}

EXPORT int16_t e_Get_ADBFPar_All(int16_t start, int16_t count, float *values, int16_t number, int32_t *err)
{
    Device *d = par_block(start, count, number, err, "e_Get_ADBFPar_All");
    if (!d) return 1;
    for (int i = 0; i < count; i++) values[i] = (float)d->fpar[start + i];
    return 0;
}

EXPORT int16_t e_Get_ADBFPar_All_Double(int16_t start, int16_t count, double *values, int16_t number, int32_t *err)
{
    Device *d = par_block(start, count, number, err, "e_Get_ADBFPar_All_Double");
    if (!d) return 1;
    memcpy(values, &d->fpar[start], sizeof(double) * (size_t)count);
    return 0;
}

/* ---------------------------------------------------------------- Data and fifos */

/* Bytes per element of each AlreViaType (1 Int8 .. 8 String). */
static const int element_bytes[] = {0, 1, 2, 4, 4, 4, 8, 8, 1};

static int is_float(int type) { return type == T_SINGLE || type == T_DOUBLE; }

/* Memory type that a location of CreateData means on this processor. */
static int memory_of_location(Device *d, int location)
{
    switch (d->processor) {
    case 1000: case 1010: return location == 1 ? MEM_PM : location == 2 ? MEM_DX : MEM_DM;
    case 1011: return location == 0 ? MEM_PM : location == 1 ? MEM_EM : location == 2 ? MEM_DM : MEM_DX;
    case 1012: case 10121: return location == 1 ? MEM_CM : MEM_UM;
    default: return MEM_TRANSPUTER;
    }
}

/* Memory counted in the unit of that type: bytes, 32-bit words (48 on T9/T10 PM) or KiB. */
static long memory_units(Device *d, int memory, long bytes)
{
    if (memory == MEM_TRANSPUTER) return bytes;
    if (memory == MEM_CM || memory == MEM_UM) return (bytes + 1023) / 1024;
    if (memory == MEM_PM && (d->processor == 1000 || d->processor == 1010)) return (bytes + 5) / 6;
    return (bytes + 3) / 4;
}

int create_data(Device *d, int n, int fifo, int size, int location, int type)
{
    if (n < 1 || n > MAX_DATA) return ERR_NO_DATA;
    if (type < T_INT8 || type > T_STRING || size < 1) return ERR_TYPE;
    clear_data(d, n);
    int memory = memory_of_location(d, location);
    long used = memory_units(d, memory, (long)size * element_bytes[type]);
    if (used > d->memory_free[memory]) return ERR_MEMORY;
    Data *a = &d->data[n];
    a->cells = calloc((size_t)size, sizeof(Cell));
    if (!a->cells) return ERR_MEMORY;
    a->exists = 1;
    a->fifo = fifo;
    a->type = type;
    a->size = size;
    a->memory = memory;
    a->memory_used = used;
    d->memory_free[memory] -= used;
    return 0;
}

Data *data_of(Device *d, int n, int32_t *err)
{
    if (!d) return NULL;
    if (n < 1 || n > MAX_DATA || !d->data[n].exists) { *err = ERR_NO_DATA; return NULL; }
    return &d->data[n];
}

EXPORT int32_t int_e_CreateData(int16_t n, int16_t fifo, int32_t size, int16_t location, int16_t type, int16_t number, int32_t *err)
{
    Device *d = booted_device(number, err, "int_e_CreateData");
    if (!d) return 1;
    *err = create_data(d, n, fifo, size, location, type);
    return *err ? 1 : 0;
}

/* Length as the device reports it: the array is created with one element more than its length. */
EXPORT int32_t e_GetDataLength(int16_t n, int16_t number, int32_t *err)
{
    Device *d = booted_device(number, err, "e_GetDataLength");
    if (!d || n < 1 || n > MAX_DATA || !d->data[n].exists) return 0;
    return d->data[n].size - 1;
}

EXPORT int16_t e_GetDataTyp(int16_t n, int16_t number, int32_t *err)
{
    Data *a = data_of(booted_device(number, err, "e_GetDataTyp"), n, err);
    return a ? (int16_t)a->type : 0;
}

EXPORT int32_t e_Ist_Data_Fifo(int16_t n, int16_t number, int32_t *err)
{
    Data *a = data_of(booted_device(number, err, "e_Ist_Data_Fifo"), n, err);
    return a ? a->fifo : 0;
}

/* Element types of the transfer calls: 10 Byte, 1 Int16, 2 Int32, 5 Single, 6 Double, 7 Int64. */
static int transfer_bytes(int t) { return t == 10 ? 1 : t == 1 ? 2 : t == 2 || t == 5 ? 4 : t == 6 || t == 7 ? 8 : 0; }

static void cell_from_buffer(Data *a, Cell *c, const void *buf, int t, int i)
{
    double v;
    switch (t) {
    case 10: v = ((const uint8_t *)buf)[i]; break;
    case 1: v = ((const int16_t *)buf)[i]; break;
    case 2: v = ((const int32_t *)buf)[i]; break;
    case 5: v = ((const float *)buf)[i]; break;
    case 6: v = ((const double *)buf)[i]; break;
    default: c->i = ((const int64_t *)buf)[i]; if (is_float(a->type)) c->d = (double)((const int64_t *)buf)[i]; return;
    }
    if (is_float(a->type)) c->d = a->type == T_SINGLE ? (float)v : v;
    else c->i = (int64_t)v;
}

static void cell_to_buffer(const Data *a, const Cell *c, void *buf, int t, int i)
{
    double v = is_float(a->type) ? c->d : (double)c->i;
    int64_t l = is_float(a->type) ? (int64_t)c->d : c->i;
    switch (t) {
    case 10: ((uint8_t *)buf)[i] = (uint8_t)l; break;
    case 1: ((int16_t *)buf)[i] = (int16_t)l; break;
    case 2: ((int32_t *)buf)[i] = (int32_t)l; break;
    case 5: ((float *)buf)[i] = (float)v; break;
    case 6: ((double *)buf)[i] = v; break;
    default: ((int64_t *)buf)[i] = l;
    }
}

static Data *array_range(Device *d, int n, int t, int start, int count, int32_t *err)
{
    Data *a = data_of(d, n, err);
    if (!a) return NULL;
    if (!transfer_bytes(t) || a->type == T_STRING) { *err = ERR_TYPE; return NULL; }
    if (start < 0 || count < 0 || start + count > a->size) { *err = ERR_INDEX; return NULL; }
    return a;
}

EXPORT int16_t e_Get_Data(void *buf, int16_t t, int16_t n, int32_t start, int32_t count, int16_t number, int32_t *err)
{
    Data *a = array_range(booted_device(number, err, "e_Get_Data"), n, t, start, count, err);
    if (!a) return 1;
    for (int i = 0; i < count; i++) cell_to_buffer(a, &a->cells[start + i], buf, t, i);
    return 0;
}

EXPORT int16_t e_Set_Data(void *buf, int16_t t, int16_t n, int32_t start, int32_t count, int16_t number, int32_t *err)
{
    Device *d = booted_device(number, err, "e_Set_Data");
    Data *a = array_range(d, n, t, start, count, err);
    if (!a) return 1;
    for (int i = 0; i < count; i++) cell_from_buffer(a, &a->cells[start + i], buf, t, i);
    adtest_step(d);
    return 0;
}

static Data *fifo_of(Device *d, int n, int t, int32_t *err)
{
    Data *a = data_of(d, n, err);
    if (!a) return NULL;
    if (!a->fifo) { *err = ERR_NOT_FIFO; return NULL; }
    if (t >= 0 && !transfer_bytes(t)) { *err = ERR_TYPE; return NULL; }
    return a;
}

/* A fifo of size s holds at most s - 1 values, as a Data array of that size has length s - 1. */
static int fifo_free(const Data *a) { return a->size - 1 - a->count; }

EXPORT int16_t e_Set_Fifo(void *buf, int16_t t, int16_t n, int32_t count, int16_t number, int32_t *err)
{
    Data *a = fifo_of(booted_device(number, err, "e_Set_Fifo"), n, t, err);
    if (!a) return 1;
    if (count < 0 || count > fifo_free(a)) { *err = ERR_FIFO; return 1; }
    for (int i = 0; i < count; i++) {
        cell_from_buffer(a, &a->cells[(a->head + a->count) % a->size], buf, t, i);
        a->count++;
    }
    return 0;
}

EXPORT int16_t e_Get_Fifo(void *buf, int16_t t, int16_t n, int32_t count, int16_t number, int32_t *err)
{
    Data *a = fifo_of(booted_device(number, err, "e_Get_Fifo"), n, t, err);
    if (!a) return 1;
    if (count < 0 || count > a->count) { *err = ERR_FIFO; return 1; }
    for (int i = 0; i < count; i++) {
        cell_to_buffer(a, &a->cells[a->head], buf, t, i);
        a->head = (a->head + 1) % a->size;
        a->count--;
    }
    return 0;
}

EXPORT int32_t e_Get_Fifo_Count(int16_t n, int16_t number, int32_t *err)
{
    Data *a = fifo_of(booted_device(number, err, "e_Get_Fifo_Count"), n, -1, err);
    return a ? a->count : 0;
}

EXPORT int32_t e_Get_Fifo_Empty(int16_t n, int16_t number, int32_t *err)
{
    Data *a = fifo_of(booted_device(number, err, "e_Get_Fifo_Empty"), n, -1, err);
    return a ? fifo_free(a) : 0;
}

EXPORT int16_t e_Clear_Fifo(int16_t n, int16_t number, int32_t *err)
{
    Data *a = fifo_of(booted_device(number, err, "e_Clear_Fifo"), n, -1, err);
    if (!a) return 1;
    a->head = a->count = 0;
    return 0;
}

/* ---------------------------------------------------------------- strings */

static Data *string_of(Device *d, int n, int32_t *err)
{
    Data *a = data_of(d, n, err);
    if (a && a->type != T_STRING) { *err = ERR_TYPE; return NULL; }
    return a;
}

int set_string(Data *a, const char *text)
{
    size_t len = strlen(text);
    if ((long)len >= a->size) return ERR_INDEX;
    for (size_t i = 0; i <= len; i++) a->cells[i].i = (unsigned char)text[i];
    a->string_set = 1;
    return 0;
}

/* -1 for an array that holds no string, so the caller can tell it from an empty one. */
EXPORT int32_t e_Get_Data_String_Length(int16_t n, int16_t number, int32_t *err)
{
    Data *a = data_of(booted_device(number, err, "e_Get_Data_String_Length"), n, err);
    if (!a) return 0;
    if (a->type != T_STRING || !a->string_set) return -1;
    int len = 0;
    while (len < a->size && a->cells[len].i) len++;
    return len;
}

EXPORT int16_t e_Get_Data_String(char *text, int32_t count, int32_t n, int16_t number, int32_t *err)
{
    Data *a = string_of(booted_device(number, err, "e_Get_Data_String"), n, err);
    if (!a) return 1;
    int i = 0;
    for (; i < count - 1 && i < a->size && a->cells[i].i; i++) text[i] = (char)a->cells[i].i;
    text[i] = 0;
    return 0;
}

EXPORT int16_t e_Set_Data_String(char *text, int32_t n, int16_t number, int32_t *err)
{
    Data *a = string_of(booted_device(number, err, "e_Set_Data_String"), n, err);
    if (!a) return 1;
    *err = set_string(a, text);
    return *err ? 1 : 0;
}

/* ---------------------------------------------------------------- files */

/* Writes count values from start, one per line; mode 1 appends. */
EXPORT int16_t e_SaveFast(char *file, int16_t n, int32_t start, int32_t count, int16_t mode, int16_t number, int32_t *err)
{
    Data *a = data_of(booted_device(number, err, "e_SaveFast"), n, err);
    if (!a) return 1;
    if (a->type == T_STRING) { *err = ERR_TYPE; return 1; }
    if (start < 0 || count < 0 || start + count > a->size) { *err = ERR_INDEX; return 1; }
    char p[600];
    native_path(file, p, sizeof p);
    FILE *f = fopen(p, mode == 1 ? "a" : "w");
    if (!f) { *err = ERR_FILE; return 1; }
    for (int i = start; i < start + count; i++) {
        if (is_float(a->type)) fprintf(f, a->type == T_SINGLE ? "%.9g\n" : "%.17g\n", a->cells[i].d);
        else fprintf(f, "%lld\n", (long long)a->cells[i].i);
    }
    fclose(f);
    return 0;
}

/* Reads one value per line into the array from start; answers the error number (0: done). */
EXPORT int16_t File2Data(char *file, int16_t t, int16_t n, int32_t start, int16_t number)
{
    int32_t err = 0;
    Data *a = data_of(booted_device(number, &err, "File2Data"), n, &err);
    if (!a) return (int16_t)err;
    if (!transfer_bytes(t) || a->type == T_STRING) return ERR_TYPE;
    char p[600], line[128];
    native_path(file, p, sizeof p);
    FILE *f = fopen(p, "r");
    if (!f) return ERR_FILE;
    int i = start;
    while (fgets(line, sizeof line, f)) {
        if (line[0] == '\n' || line[0] == '\r' || !line[0]) continue;
        if (i < 0 || i >= a->size) { err = ERR_INDEX; break; }
        if (is_float(t)) { double v = strtod(line, NULL); cell_from_buffer(a, &a->cells[i++], &v, 6, 0); }
        else { int64_t v = strtoll(line, NULL, 10); cell_from_buffer(a, &a->cells[i++], &v, 7, 0); }
    }
    fclose(f);
    return (int16_t)err;
}
