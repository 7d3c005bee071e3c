/*
 * Stand-in for the Windows kernel32 functions that USBdownload1 declares: GetTickCount, Sleep and
 * MulDiv (which ausb.vb calls as VB_GetAddress). Built as libkernel32.so, which Mono loads for
 * Lib "kernel32".
 *
 * VB_GetAddress hands MulDiv a buffer's address and takes back an Integer, but this process is
 * 64-bit, so the address doesn't fit. MulDiv therefore remembers the full addresses it was handed;
 * kernel32_address, which the ausb stand-in calls, turns such an Integer back into the full address.
 */
#include <stdint.h>
#include <time.h>
#include <unistd.h>

#define KEPT 64

static intptr_t kept[KEPT];
static unsigned next_kept;

/* Milliseconds from a monotonic clock, wrapping as a 32-bit count. */
int GetTickCount(void)
{
    struct timespec ts;

    clock_gettime(CLOCK_MONOTONIC, &ts);
    return (int)(uint32_t)((uint64_t)ts.tv_sec * 1000u + (uint64_t)ts.tv_nsec / 1000000u);
}

void Sleep(int ms)
{
    usleep((useconds_t)ms * 1000u);
}

/* number * numerator / denominator with a 64-bit intermediate; -1 for a zero denominator. */
int MulDiv(intptr_t number, int numerator, int denominator)
{
    if (denominator == 0)
        return -1;
    kept[next_kept++ % KEPT] = number;
    return (int)((int64_t)number * numerator / denominator);
}

/* The latest full address handed to MulDiv whose low 32 bits are value; NULL when there is none. */
void *kernel32_address(int value)
{
    unsigned i;

    for (i = 1; i <= KEPT; i++) {
        intptr_t a = kept[(next_kept - i) % KEPT];
        if (a != 0 && (uint32_t)a == (uint32_t)value)
            return (void *)a;
    }
    return NULL;
}
