/* Stands in for the Windows kernel32 function that NACServerCtrl calls (Sleep). */
#include <stdint.h>
#include <unistd.h>

void Sleep(unsigned int dwMilliseconds)
{
    if (dwMilliseconds > 0)
        usleep((useconds_t)dwMilliseconds * 1000);
}
