/* Stand-in for the AlreVia device and its driver library: shared declarations (see alrevia.c). */
#ifndef ALREVIA_H
#define ALREVIA_H

#include <stddef.h>
#include <stdint.h>
#include <strings.h>

#define EXPORT __attribute__((visibility("default")))

#define MAX_DEVICES 16
#define MAX_DATA 255
#define MAX_PROCESS 16
#define MAX_PAR 80
#define BTL_VERSION 6
#define PROCESS_EVENT_TICKS 3000
#define PROCESS_STACK_BYTES 4096
#define T12_PROCESS_BLOCK 0x200000

/* The stand-in's own error numbers. */
enum {
    ERR_UNKNOWN_DEVICE = 100, ERR_NOT_BOOTED, ERR_BOOT_FILE, ERR_PROCESS_FILE, ERR_PROCESS_NUMBER,
    ERR_NO_DATA, ERR_INDEX, ERR_TYPE, ERR_MEMORY, ERR_FIFO, ERR_PARAMETER, ERR_FILE, ERR_NOT_FIFO,
    ERR_MEMORY_TYPE, ERR_PROCESS_NOT_LOADED, ERR_NOT_ETHERNET
};

/* Memory types as MemoryTypes.Type numbers them. */
enum { MEM_TRANSPUTER, MEM_PM, MEM_EM, MEM_DM, MEM_DX, MEM_CM, MEM_UM, MEM_TYPES };

/* Element types as DataTypes.AlreViaType numbers them. */
enum { T_INT8 = 1, T_INT16, T_INT32, T_LONG, T_SINGLE, T_DOUBLE, T_INT64, T_STRING };

typedef union { int64_t i; double d; } Cell;

typedef struct {
    int exists, fifo, type, size, memory, string_set;
    long memory_used;
    int head, count;
    Cell *cells;
} Data;

typedef struct {
    int loaded, running, delay, debug_code, used_stack, external, low_priority, level;
    char name[128];
} Process;

#define EEPROM_SIZE 72

/* What the device keeps across boots: its calibration EEPROM with the date of the last calibration
 * (day, month, year, source 1 user / 2 factory), and the flash that the bootloader process programs. */
typedef struct {
    int eeprom_written;
    int32_t eeprom[EEPROM_SIZE + 1];
    int32_t cal_date[5];
    int32_t *flash;
} Keep;

/* State of the ADtest device processes that the stand-in plays (adtest.c). */
typedef struct {
    int active, system_type, eeprom_length, last_cal_state, bootloader;
    int32_t last_dout;
    int32_t counter[8];
    double rise_time[32], period[32], high[32];
    int sourced[17];
    double source[17];
    int32_t undo[EEPROM_SIZE + 1], undo_channel[EEPROM_SIZE + 1];
} Adtest;

typedef struct {
    int number, connection, hardware_type, processor;
    int32_t modules;
    Keep keep;
    long memory_total[MEM_TYPES], memory_free[MEM_TYPES];
    int32_t par[MAX_PAR + 1];
    double fpar[MAX_PAR + 1];
    int32_t stack_request;
    Process process[MAX_PROCESS + 1];
    Data data[MAX_DATA + 1];
    Adtest adtest;
} Device;

void native_path(const char *in, char *out, size_t size);
Device *booted_device(int number, int32_t *err, const char *call);
Data *data_of(Device *d, int n, int32_t *err);
int create_data(Device *d, int n, int fifo, int size, int location, int type);
void clear_data(Device *d, int n);
int set_string(Data *a, const char *text);

void adtest_process_started(Device *d, int n);
void adtest_step(Device *d);

#endif
