/* Stand-in for the one function the program takes from Windows' winmm.dll: timeGetTime, the
   milliseconds since an arbitrary start, as a 32-bit DWORD. Form64 declares it As Integer.
   Built as libwinmm.so beside the program, where Mono looks for "winmm.dll". */
#include <stdint.h>
#include <time.h>

uint32_t timeGetTime(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return (uint32_t)(ts.tv_sec * 1000 + ts.tv_nsec / 1000000);
}
