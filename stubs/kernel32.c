/* Stand-in for the one kernel32 call the program makes (GetLocalTime): fills a Win32 SYSTEMTIME
   from this machine's local clock. Mono loads it as libkernel32.so from the program's folder. */
#include <sys/time.h>
#include <time.h>

typedef struct {
    short wYear, wMonth, wDayOfWeek, wDay, wHour, wMinute, wSecond, wMilliseconds;
} SYSTEMTIME;

void GetLocalTime(SYSTEMTIME *t)
{
    struct timeval tv;
    struct tm lt;
    gettimeofday(&tv, 0);
    localtime_r(&tv.tv_sec, &lt);
    t->wYear = (short)(lt.tm_year + 1900);
    t->wMonth = (short)(lt.tm_mon + 1);
    t->wDayOfWeek = (short)lt.tm_wday;
    t->wDay = (short)lt.tm_mday;
    t->wHour = (short)lt.tm_hour;
    t->wMinute = (short)lt.tm_min;
    t->wSecond = (short)lt.tm_sec;
    t->wMilliseconds = (short)(tv.tv_usec / 1000);
}
