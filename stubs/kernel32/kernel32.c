/*
 * Stand-in for the two kernel32 functions that AgendaPrep calls, built into libkernel32.so
 * beside AgendaPrep.exe.
 */
#include <time.h>
#include <unistd.h>

void Sleep(int milliseconds)
{
    usleep((useconds_t)milliseconds * 1000);
}

/* Milliseconds since the machine started. */
int GetTickCount(void)
{
    struct timespec t;

    clock_gettime(CLOCK_MONOTONIC, &t);
    return (int)(t.tv_sec * 1000 + t.tv_nsec / 1000000);
}
