/* Stand-in for Windows' kernel32, which can't be had under Mono: only GetTickCount, which
   src/Msec.vb declares. Milliseconds from a monotonic clock, as an unsigned 32-bit value. */
#include <time.h>

unsigned int GetTickCount(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return (unsigned int)(ts.tv_sec * 1000ULL + ts.tv_nsec / 1000000);
}
