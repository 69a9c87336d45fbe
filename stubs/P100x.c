/* Stand-in for the PCI-1002 card and its native driver P100x.dll, which cannot be had here.
   It serves the calls that the two programs make, reading each channel's signal from the
   text file named by P100X_INPUT (line n is channel n: offset [amplitude frequency], in volts
   and Hz) and reporting P100X_BOARDS cards (default 1). Readings pass through the card's
   12-bit converter for the chosen input range.
   Build: gcc -shared -fPIC -o stubs/libP100x.so stubs/P100x.c -lm */
#include <math.h>
#include <stdio.h>
#include <stdlib.h>
#include <time.h>

typedef unsigned short WORD;
typedef unsigned int DWORD;

#define MAX_CHANNELS 32

static double offset[MAX_CHANNELS], amplitude[MAX_CHANNELS], frequency[MAX_CHANNELS];
static WORD total_boards, board_active, channel, config, scan_on, scan_count;
static WORD scan_channels[MAX_CHANNELS], scan_configs[MAX_CHANNELS];
static struct timespec started;

static double now(void)
{
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return (t.tv_sec - started.tv_sec) + (t.tv_nsec - started.tv_nsec) / 1e9;
}

static double range_of(WORD code)
{
    if (code <= 3)
        return 10.0 / (1 << code);
    if (code >= 16 && code <= 19)
        return 10.0 / pow(10, code - 16);
    return 0;
}

/* The signal at time t on channel ch, through the converter for range code cfg. */
static WORD read_code(WORD ch, WORD cfg, double t)
{
    double r = range_of(cfg), v = 0, c;
    if (ch < MAX_CHANNELS)
        v = offset[ch] + amplitude[ch] * sin(2 * M_PI * frequency[ch] * t);
    if (v > r) v = r;
    if (v < -r) v = -r;
    c = round((v + r) * 4096 / (2 * r));
    return c > 4095 ? 4095 : (WORD)c;
}

static float to_volts(WORD code, WORD cfg)
{
    return (float)((code - 2048) * range_of(cfg) / 2048);
}

WORD P100X_DriverInit(WORD *boards)
{
    const char *b = getenv("P100X_BOARDS"), *path = getenv("P100X_INPUT");
    char line[256];
    FILE *f;
    int i;

    clock_gettime(CLOCK_MONOTONIC, &started);
    for (i = 0; i < MAX_CHANNELS; i++)
        offset[i] = amplitude[i] = frequency[i] = 0;
    if (path && (f = fopen(path, "r"))) {
        for (i = 0; i < MAX_CHANNELS && fgets(line, sizeof line, f); i++)
            sscanf(line, "%lf %lf %lf", &offset[i], &amplitude[i], &frequency[i]);
        fclose(f);
    }
    total_boards = b ? (WORD)atoi(b) : 1;
    board_active = 0;
    scan_on = 0;
    *boards = total_boards;
    return total_boards == 0;
}

WORD P100X_DriverClose(void)
{
    board_active = 0;
    return 0;
}

WORD P100X_ActiveBoard(WORD board)
{
    board_active = board < total_boards;
    return !board_active;
}

WORD P100X_SetChConfig(WORD ch, WORD cfg)
{
    if (ch >= MAX_CHANNELS || range_of(cfg) == 0)
        return 1;
    channel = ch;
    config = cfg;
    return 0;
}

WORD P100X_AdPollingH(WORD *code)
{
    if (!board_active)
        return 1;
    *code = read_code(channel, config, now());
    return 0;
}

WORD P100X_AdPollingF(float *volts)
{
    if (!board_active)
        return 1;
    *volts = to_volts(read_code(channel, config, now()), config);
    return 0;
}

WORD P100X_AdMultiPollingF(float *buffer, DWORD count)
{
    DWORD i;
    if (!board_active)
        return 1;
    for (i = 0; i < count; i++)
        buffer[i] = to_volts(read_code(channel, config, now()), config);
    return 0;
}

WORD P100X_ChScanEnable(void)
{
    scan_on = 1;
    return 0;
}

WORD P100X_ChScanDisable(void)
{
    scan_on = 0;
    return 0;
}

WORD P100X_SetChannelScan(WORD *channels, WORD *configs, WORD count)
{
    WORD k;
    if (count == 0 || count > MAX_CHANNELS)
        return 1;
    for (k = 0; k < count; k++) {
        if (channels[k] >= MAX_CHANNELS || range_of(configs[k]) == 0)
            return 1;
        scan_channels[k] = channels[k];
        scan_configs[k] = configs[k];
    }
    scan_count = count;
    return 0;
}

WORD P100X_AdMultiPacerF(float *buffer, WORD count, WORD divider)
{
    WORD k, i, n = scan_on ? scan_count : 1;
    if (!board_active || divider == 0)
        return 1;
    for (k = 0; k < n; k++) {
        WORD ch = scan_on ? scan_channels[k] : channel, cfg = scan_on ? scan_configs[k] : config;
        for (i = 0; i < count; i++)
            buffer[k * count + i] = to_volts(read_code(ch, cfg, i * divider / 4e6), cfg);
    }
    return 0;
}
