/* Stand-in for winmm.dll (Windows multimedia library): only timeGetTime, which CMMTimer declares.
   Returns milliseconds from a monotonic clock, wrapping at 32 bits as Windows' does. */
#include <stdint.h>
#include <time.h>

uint32_t timeGetTime(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return (uint32_t)((uint64_t)ts.tv_sec * 1000u + (uint64_t)ts.tv_nsec / 1000000u);
}
