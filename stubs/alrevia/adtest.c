/*
 * Stand-in for ADtest's device processes (processes/adtest<Type>.*, loaded into slots 11 to 13).
 *
 * Part of the device stand-in (alrevia.c), not the real process. Once the ADtest process is started
 * in slot 11 the device answers ADtest's handshake and runs its I/O on the stand-in's wiring:
 * analog output c drives analog inputs c and c + 8, digital outputs read back on the inputs of ports
 * set to output, counter n (1 to 4) counts the XA20 window's outputs DIO(32+2n-2) (A/CLK) and
 * DIO(32+2n-1) (B/DIR) and clears on DIO40 (CLR/LATCH), the XA20 comparators compare the inputs with
 * the 12-bit outputs 3 and 4. An external voltage source replaces the loopback of the inputs it
 * names: ALREVIA_SOURCE names a text file of lines "input volts" (e.g. "1 9.375"), read on every
 * step; no file or no line keeps the loopback. Calibration moves each requested state on as ADtest's
 * calibration form waits for it, drives a DAC under calibration to the voltage the form announces
 * (0 V, +9.375 V, -9.375 V) and keeps its results in the device's EEPROM. The bootloader process
 * that BootloaderT121 loads into slot 14 programs the device's flash and reads it back through
 * Data 224. Every value is computed on each call from what the program wrote.
 */
#include "alrevia.h"

#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <time.h>

/* Numbers that AlreViaController uses for its Par, Data and states. */
enum { P_STATE = 1, P_CAL_STATE = 11, P_CAL_MODE, P_CAL_CHANNEL, P_CAL_ADC, P_CAL_OFFSET, P_CAL_GAIN, P_CNT_CLEAR = 20 };
enum { D_CONFIG = 2, D_INPUT, D_OUTPUT, D_EEPROM, D_MEASURED, D_SERIAL, D_DATE_READ, D_DATE_WRITE, D_CNT, D_CNT_PW };
enum { C_TYPE = 1, C_MODULES, C_ANYBUS, C_TICO, C_WATCH, C_PGA, C_DIO, C_DIO_EXT, C_CNT1 };
enum { S_WAIT_FOR_GUI = 5, S_RUN_INIT, S_RUN, S_END, S_INIT_COUNTER, S_CLEAR_COUNTER };
enum { GOLD_REVB = 2, LIGHT16_REVB = 6, PRO_T11 = 20, GOLD_II = 21, XA20 = 22, PRO_T12 = 23, GOLD_III = 24 };
enum { K_START_INIT = 2, K_READY_CHANNEL, K_CHANNEL_INIT, K_DAC_OFFSET = 6, K_DAC_OFFSET_SET, K_DAC_MAX_INIT,
       K_DAC_MAX, K_DAC_MIN_INIT, K_DAC_MIN, K_DAC_GAIN_SET, K_EEPROM, K_UNDO_CHANNEL, K_UNDO_ALL,
       K_ADC_OFFSET_INPUT = 17, K_ADC_OFFSET_MEASURE, K_ADC_OFFSET_CALC, K_ADC_OFFSET_SET, K_ADC_MAX_INPUT,
       K_ADC_MAX_MEASURE, K_ADC_MAX_CALC, K_ADC_MIN_INPUT, K_ADC_MIN_MEASURE, K_ADC_MIN_CALC, K_ADC_GAIN_SET,
       K_DONE = 29, K_RESTORE };

#define MEASUREMENTS 100
#define DAC_GAIN_ONE 32767
#define ADC_GAIN_ONE 65536

static int32_t get(Device *d, int n, int i) { return d->data[n].exists && i < d->data[n].size ? (int32_t)d->data[n].cells[i].i : 0; }
static void put(Device *d, int n, int i, int64_t v) { if (d->data[n].exists && i < d->data[n].size) d->data[n].cells[i].i = v; }

static double now(void)
{
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return t.tv_sec + t.tv_nsec / 1e9;
}

/* ---------------------------------------------------------------- calibration EEPROM */

static int pga_count(Device *d) { return d->adtest.system_type == XA20 ? 2 : 4; }

/* EEPROM layout: DAC channel c offset and gain at 2c-1 and 2c; ADC a at PGA step p from 17 on. */
static int dac_slot(int channel) { return 2 * channel - 1; }
static int adc_slot(Device *d, int adc, int pga_step) { return 17 + ((adc - 1) * pga_count(d) + pga_step) * 2; }

static void eeprom_defaults(Device *d)
{
    memset(d->keep.eeprom, 0, sizeof d->keep.eeprom);
    for (int c = 1; c <= 8; c++) d->keep.eeprom[dac_slot(c) + 1] = DAC_GAIN_ONE;
    for (int a = 1; a <= 8; a++)
        for (int p = 0; p < pga_count(d); p++)
            if (adc_slot(d, a, p) + 1 <= d->adtest.eeprom_length) d->keep.eeprom[adc_slot(d, a, p) + 1] = ADC_GAIN_ONE;
    d->keep.eeprom_written = 1;
}

static int32_t eeprom(Device *d, int i, int32_t fallback)
{
    return d->data[D_EEPROM].exists && i <= d->adtest.eeprom_length ? d->keep.eeprom[i] : fallback;
}

/* Writes the EEPROM, mirrors it in Data 5 and stamps it with the date in Data 9. */
static void eeprom_store(Device *d)
{
    for (int i = 1; i <= d->adtest.eeprom_length; i++) put(d, D_EEPROM, i, d->keep.eeprom[i]);
    if (get(d, D_DATE_WRITE, 1)) {
        for (int i = 1; i <= 3; i++) d->keep.cal_date[i] = get(d, D_DATE_WRITE, i);
        d->keep.cal_date[4] = 1;
    }
    for (int i = 1; i <= 4; i++) put(d, D_DATE_READ, i, d->keep.cal_date[i]);
}

/* ---------------------------------------------------------------- analog and digital wiring */

static int adc_bits(Device *d) { int t = d->adtest.system_type; return t == GOLD_II || t == XA20 || t == GOLD_III ? 18 : 16; }

static int cal_state(Device *d) { return d->par[P_CAL_STATE]; }

/* Output digits after the DAC calibration; while a DAC is being calibrated it drives the raw value
 * of the step's voltage: 0 V, +9.375 V, -9.375 V. */
static double dac_digits(Device *d, int channel)
{
    if (channel == d->par[P_CAL_CHANNEL]) {
        if (cal_state(d) == K_DAC_OFFSET) return 32768;
        if (cal_state(d) == K_DAC_MAX) return 32768 + 30720;
        if (cal_state(d) == K_DAC_MIN) return 32768 - 30720;
    }
    double raw = get(d, D_OUTPUT, channel);
    return 32768 + (raw - 32768) * eeprom(d, dac_slot(channel) + 1, DAC_GAIN_ONE) / DAC_GAIN_ONE + eeprom(d, dac_slot(channel), 0);
}

static double volt(Device *d, int channel) { return (dac_digits(d, channel) - 32768) / 32768 * 10; }

static int adc_of_input(Device *d, int input) { return d->adtest.system_type == XA20 ? input : (input - 1) % 2 + 1; }

/* Reads the external voltage source (ALREVIA_SOURCE) into the inputs it names. */
static void read_source(Adtest *a)
{
    memset(a->sourced, 0, sizeof a->sourced);
    const char *name = getenv("ALREVIA_SOURCE");
    FILE *f = name ? fopen(name, "r") : NULL;
    int input;
    double v;
    while (f && fscanf(f, "%d %lf", &input, &v) == 2)
        if (input >= 1 && input <= 16) a->sourced[input] = 1, a->source[input] = v;
    if (f) fclose(f);
}

/* 18-bit reading of an analog input without calibration: the ADC sees its source or output times
 * the gain. */
static double raw18(Device *d, int input)
{
    Adtest *a = &d->adtest;
    double v = (a->sourced[input] ? a->source[input] : volt(d, (input - 1) % 8 + 1)) * (1 << (get(d, D_CONFIG, C_PGA) & 3));
    if (v > 10) v = 10;
    if (v < -10) v = -10;
    double digits = (v + 10) / 20 * 262144;
    return digits > 262143 ? 262143 : digits;
}

static int64_t input18(Device *d, int input)
{
    int adc = adc_of_input(d, input), slot = adc_slot(d, adc, get(d, D_CONFIG, C_PGA) & 3);
    double v = (raw18(d, input) - 131072) * eeprom(d, slot + 1, ADC_GAIN_ONE) / ADC_GAIN_ONE + 131072 + eeprom(d, slot, 0);
    return v < 0 ? 0 : v > 262143 ? 262143 : (int64_t)v;
}

static void update_inputs(Device *d)
{
    int t = d->adtest.system_type;
    int block2 = t == GOLD_REVB ? 14 : 12;
    for (int k = 1; k <= 16; k++) {
        int64_t v = input18(d, k);
        put(d, D_INPUT, k, v >> (18 - adc_bits(d)));
        put(d, D_INPUT, 16 + k, v >> (18 - block2));
    }
    int32_t dout = get(d, D_OUTPUT, 9), mask = 0;
    if (t == LIGHT16_REVB) mask = 0xFFFF;
    else for (int b = 0; b < 4; b++) if (get(d, D_CONFIG, C_DIO) >> b & 1) mask |= 0xFF << 8 * b;
    put(d, D_INPUT, 33, dout & mask);
    int32_t ext = get(d, D_CONFIG, C_DIO_EXT), ext_mask = 0;
    if (ext & 1) ext_mask |= 0x0F;
    if (ext & 2) ext_mask |= 0xF0;
    if (ext & 4) ext_mask |= 0x100;
    if (ext & 8) ext_mask |= 0x200;
    int32_t din_ext = get(d, D_OUTPUT, 10) & ext_mask;
    if (t == XA20)
        for (int k = 1; k <= 12; k++)
            if (volt(d, (k - 1) % 8 + 1) > volt(d, k <= 8 ? 3 : 4)) din_ext |= 1 << (15 + k);
    put(d, D_INPUT, 34, din_ext);
}

/* ---------------------------------------------------------------- counters */

/* Records the edges of one input line for its PWM frequency and duty cycle. */
static void record_edge(Adtest *a, int line, int level, double t)
{
    if (level) {
        if (a->rise_time[line] > 0) a->period[line] = t - a->rise_time[line];
        a->rise_time[line] = t;
    } else if (a->rise_time[line] > 0) {
        a->high[line] = t - a->rise_time[line];
    }
}

static void update_counters(Device *d)
{
    Adtest *a = &d->adtest;
    int32_t dout = get(d, D_OUTPUT, 10), old = a->last_dout;
    double t = now();
    for (int line = 0; line < 32; line++)
        if ((dout ^ old) >> line & 1) record_edge(a, line, dout >> line & 1, t);
    for (int n = 1; n <= 4; n++) {
        int mode = get(d, D_CONFIG, C_CNT1 + n - 1), la = 2 * n - 2, lb = la + 1, lclr = 8;
        int a0 = (old >> la & 1) ^ !!(mode & 4), a1 = (dout >> la & 1) ^ !!(mode & 4);
        int b0 = (old >> lb & 1) ^ !!(mode & 8), b1 = (dout >> lb & 1) ^ !!(mode & 8);
        if (mode & 1) {
            /* A/B: one count per edge of either line, the direction from the other line. */
            if (a0 != a1 && b0 == b1) a->counter[n] += a1 != b1 ? 1 : -1;
            if (b0 != b1 && a0 == a1) a->counter[n] += a1 == b1 ? 1 : -1;
        } else if (!a0 && a1) {
            a->counter[n] += b1 ? -1 : 1;
        }
        if ((mode & 32) && !(old >> lclr & 1) && (dout >> lclr & 1) && !(mode & 16)) a->counter[n] = 0;
        put(d, D_CNT, n, a->counter[n]);
        int pwm = mode & 128 ? lb : mode & 256 ? lclr : la;
        double period = t - a->rise_time[pwm] > 10 ? 0 : a->period[pwm];
        double high = mode & 64 ? period - a->high[pwm] : a->high[pwm];
        float values[3] = {(float)(period > 0 ? 1 / period : 0), (float)(period > 0 ? 100 * high / period : 0), 0};
        if (!(mode & 1) && !(mode & 384)) values[2] = values[0];
        for (int i = 0; i < 3; i++) d->data[D_CNT_PW].cells[3 * n - 2 + i].d = values[i];
    }
    a->last_dout = dout;
}

/* ---------------------------------------------------------------- calibration */

static void measure(Device *d)
{
    /* ADC a reads input a: on XA20 its only input, elsewhere the first of its multiplexed ones. */
    for (int i = 1; i <= MEASUREMENTS; i++) put(d, D_MEASURED, i, (int64_t)raw18(d, d->par[P_CAL_ADC]));
}

static int calibration_step(Device *d, int state)
{
    int channel = d->par[P_CAL_CHANNEL], adc = d->par[P_CAL_ADC], slot;
    switch (state) {
    case K_START_INIT:
        memcpy(d->adtest.undo, d->keep.eeprom, sizeof d->adtest.undo);
        return K_READY_CHANNEL;
    case K_CHANNEL_INIT:
        memcpy(d->adtest.undo_channel, d->keep.eeprom, sizeof d->adtest.undo_channel);
        return d->par[P_CAL_MODE] == 1 ? K_DAC_OFFSET : K_ADC_OFFSET_INPUT;
    case K_DAC_OFFSET_SET:
        d->keep.eeprom[dac_slot(channel)] = d->par[P_CAL_OFFSET];
        eeprom_store(d);
        return K_DAC_MAX;
    case K_DAC_MAX_INIT: return K_DAC_MAX;
    case K_DAC_MIN_INIT: return K_DAC_MIN;
    case K_DAC_GAIN_SET:
        d->keep.eeprom[dac_slot(channel) + 1] = d->par[P_CAL_GAIN];
        eeprom_store(d);
        return K_DONE;
    case K_ADC_OFFSET_MEASURE: measure(d); return K_ADC_OFFSET_CALC;
    case K_ADC_MAX_MEASURE: measure(d); return K_ADC_MAX_CALC;
    case K_ADC_MIN_MEASURE: measure(d); return K_ADC_MIN_CALC;
    case K_ADC_OFFSET_SET:
        slot = adc_slot(d, adc, get(d, D_CONFIG, C_PGA));
        d->keep.eeprom[slot] = d->par[P_CAL_OFFSET];
        eeprom_store(d);
        return K_ADC_MAX_INPUT;
    case K_ADC_GAIN_SET:
        slot = adc_slot(d, adc, get(d, D_CONFIG, C_PGA));
        d->keep.eeprom[slot + 1] = d->par[P_CAL_GAIN];
        eeprom_store(d);
        return K_DONE;
    case K_UNDO_CHANNEL: case K_UNDO_ALL:
        memcpy(d->keep.eeprom, state == K_UNDO_ALL ? d->adtest.undo : d->adtest.undo_channel, sizeof d->adtest.undo);
        eeprom_store(d);
        return K_DONE;
    case K_EEPROM: eeprom_store(d); return K_DONE;
    case K_RESTORE:
        for (int i = 1; i <= d->adtest.eeprom_length; i++) d->keep.eeprom[i] = get(d, D_EEPROM, i);
        eeprom_store(d);
        return K_DONE;
    default: return state;
    }
}

/* ---------------------------------------------------------------- the bootloader process */

/* Data 224 as BootloaderT121 reads it: globals 1 to 10, then the flash from element 100 on. */
enum { B_STATE = 1, B_MAX_SECTOR, B_VERSION, B_MAGIC, B_CURRENT_SECTOR, B_SECTOR_SIZE, B_FLASH_SIZE,
       B_TABLE_LENGTH, B_TABLE_START, B_AVAILABLE, B_FLASH = 100, D_BOOTLOADER = 224 };
enum { IDLE = 1, START_WRITE, START_READ_INFO, START_READ_ALL, START_DISABLE, START_ENABLE, START_DETECT };
#define FLASH_BYTES 10616832
#define FLASH_INTS (FLASH_BYTES / 4)
#define TABLE_INTS (65536 / 4)

static void bootloader_started(Device *d)
{
    if (create_data(d, D_BOOTLOADER, 0, B_FLASH + FLASH_INTS + 1, 0, T_INT32)) return;
    if (!d->keep.flash) d->keep.flash = calloc(FLASH_INTS, sizeof(int32_t));
    static const int32_t globals[] = {0, IDLE, 0, 9, 1559370273, 0, 65536, FLASH_BYTES, 11, B_FLASH, 1};
    for (int i = B_STATE; i <= B_AVAILABLE; i++) put(d, D_BOOTLOADER, i, globals[i]);
    d->adtest.bootloader = 1;
}

static void bootloader_step(Device *d)
{
    int state = get(d, D_BOOTLOADER, B_STATE), count = 0, to_flash = state == START_WRITE;
    if (state == START_WRITE) count = get(d, D_BOOTLOADER, B_MAX_SECTOR) / 4;
    else if (state == START_READ_INFO) count = TABLE_INTS;
    else if (state == START_READ_ALL) count = FLASH_INTS;
    else if (state < START_DISABLE || state > START_DETECT) return;
    if (count > FLASH_INTS) count = FLASH_INTS;
    for (int i = 0; i < count; i++) {
        if (to_flash) d->keep.flash[i] = get(d, D_BOOTLOADER, B_FLASH + i);
        else put(d, D_BOOTLOADER, B_FLASH + i, d->keep.flash[i]);
    }
    put(d, D_BOOTLOADER, B_CURRENT_SECTOR, count * 4);
    put(d, D_BOOTLOADER, B_STATE, IDLE);
}

/* ---------------------------------------------------------------- the process */

static int type_of_process(const char *name)
{
    static const struct { const char *name; int type; } types[] = {
        {"GoldIII.", GOLD_III}, {"GoldII.", GOLD_II}, {"Gold.", GOLD_REVB}, {"Light16.", LIGHT16_REVB}, {"XA20.", XA20}};
    if (strncasecmp(name, "adtest", 6)) return 0;
    for (size_t i = 0; i < sizeof types / sizeof types[0]; i++)
        if (!strncasecmp(name + 6, types[i].name, strlen(types[i].name))) return types[i].type;
    return 0;
}

void adtest_process_started(Device *d, int n)
{
    if (n == 14 && !strcasecmp(d->process[n].name, "AlreVia-X-Bootloader.TC1D")) bootloader_started(d);
    int type = n == 11 ? type_of_process(d->process[n].name) : 0;
    if (!type) return;
    Adtest *a = &d->adtest;
    int bootloader = a->bootloader;
    memset(a, 0, sizeof *a);
    a->bootloader = bootloader;
    a->system_type = type;
    a->eeprom_length = type == GOLD_II ? 72 : type == XA20 ? 60 : 0;
    int32_t err = 0;
    static const int sizes[] = {0, 0, 16, 35, 11, 0, MEASUREMENTS + 1, 33, 5, 4, 8, 22};
    for (int i = D_CONFIG; i <= D_CNT_PW; i++)
        if (i == D_EEPROM ? a->eeprom_length : sizes[i])
            err |= create_data(d, i, 0, i == D_EEPROM ? a->eeprom_length + 1 : sizes[i], 0,
                               i == D_SERIAL ? T_STRING : i == D_CNT_PW ? T_SINGLE : T_INT32);
    if (err) return;
    if (a->eeprom_length && !d->keep.eeprom_written) eeprom_defaults(d);
    if (a->eeprom_length) eeprom_store(d);
    char serial[16];
    snprintf(serial, sizeof serial, "AV%06d", d->number);
    set_string(&d->data[D_SERIAL], serial);
    for (int c = 1; c <= 8; c++) put(d, D_OUTPUT, c, 32768);
    /* The process reads the type from the hardware; an unsupported Pro II ends it. */
    int hardware = d->hardware_type ? d->hardware_type : type;
    put(d, D_CONFIG, C_TYPE, hardware);
    put(d, D_CONFIG, C_MODULES, d->modules);
    d->par[P_STATE] = hardware == PRO_T11 || hardware == PRO_T12 ? S_END : S_WAIT_FOR_GUI;
    a->active = 1;
}

/* The other processes ADtest may find: its own in slots 11 to 13, nothing else. */
static int processes_watch(Device *d)
{
    for (int n = 1; n <= MAX_PROCESS; n++) {
        Process *p = &d->process[n];
        if (n >= 11 && n <= 13) {
            if (p->loaded && strncasecmp(p->name, "adtest", 6)) return 1;
        } else if (p->loaded) {
            return 1;
        }
    }
    return 0;
}

void adtest_step(Device *d)
{
    Adtest *a = &d->adtest;
    if (a->bootloader && d->process[14].running) bootloader_step(d);
    if (!a->active || !d->process[11].running) return;
    switch (d->par[P_STATE]) {
    case S_RUN_INIT: d->par[P_STATE] = S_RUN; break;
    case S_INIT_COUNTER: memset(a->period, 0, sizeof a->period); d->par[P_STATE] = S_RUN; break;
    case S_CLEAR_COUNTER:
        if (d->par[P_CNT_CLEAR] >= 1 && d->par[P_CNT_CLEAR] <= 7) a->counter[d->par[P_CNT_CLEAR]] = 0;
        d->par[P_STATE] = S_RUN;
        break;
    }
    put(d, D_CONFIG, C_WATCH, processes_watch(d));
    read_source(a);
    if (a->eeprom_length && cal_state(d) != a->last_cal_state) d->par[P_CAL_STATE] = calibration_step(d, cal_state(d));
    a->last_cal_state = cal_state(d);
    update_counters(d);
    update_inputs(d);
}
