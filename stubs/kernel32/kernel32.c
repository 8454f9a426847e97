/* Stand-in for kernel32.dll's SetLocalTime under Mono (Mono maps kernel32.dll to its own process,
   so this library, preloaded with LD_PRELOAD, provides the symbol). It does not touch the clock:
   it prints the SYSTEMTIME it was given on standard output and returns TRUE. With the environment
   variable SETLOCALTIME_NO_PRIVILEGE set, it answers as Windows does for a process without the
   privilege to change the time: nothing is printed and it returns FALSE. */
#include <stdio.h>
#include <stdlib.h>

typedef struct {
    unsigned short wYear, wMonth, wDayOfWeek, wDay, wHour, wMinute, wSecond, wMilliseconds;
} SYSTEMTIME;

int SetLocalTime(const SYSTEMTIME *t)
{
    if (getenv("SETLOCALTIME_NO_PRIVILEGE"))
        return 0;
    printf("SetLocalTime %04u-%02u-%02u %02u:%02u:%02u.%03u\n", t->wYear, t->wMonth, t->wDay,
           t->wHour, t->wMinute, t->wSecond, t->wMilliseconds);
    fflush(stdout);
    return 1;
}
