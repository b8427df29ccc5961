/*
 * Stand-in of winmm: replaces the three calls CALRIVIK makes into Windows' winmm.dll, so its
 * millisecond timing works on Linux.
 */
#include <time.h>

/* Milliseconds of a monotonic clock; wraps like the Windows call does. */
unsigned int timeGetTime(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return (unsigned int)(ts.tv_sec * 1000u + ts.tv_nsec / 1000000);
}

/* The timer resolution needs no change here; 0 is success. */
unsigned int timeBeginPeriod(unsigned int period)
{
    (void)period;
    return 0;
}

unsigned int timeEndPeriod(unsigned int period)
{
    (void)period;
    return 0;
}
