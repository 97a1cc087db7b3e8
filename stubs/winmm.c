/* Stand-in for the one function the program takes from Windows' winmm.dll: timeGetTime, the
   milliseconds since an arbitrary start. Form64 declares it As Long, so it returns 64 bits.
   Built as libwinmm.so beside the program, where Mono looks for "winmm.dll". */
#include <stdint.h>
#include <time.h>

int64_t timeGetTime(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return (int64_t)ts.tv_sec * 1000 + ts.tv_nsec / 1000000;
}
