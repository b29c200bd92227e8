/* Stand-in for GetTickCount of kernel32.dll, for Mono on Linux: milliseconds since this
   machine started, wrapping at 32 bits like the Windows call. */
#include <stdint.h>
#include <time.h>

uint32_t GetTickCount(void)
{
    struct timespec now;
    clock_gettime(CLOCK_BOOTTIME, &now);
    return (uint32_t)(now.tv_sec * 1000ULL + now.tv_nsec / 1000000);
}
