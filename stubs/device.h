/* Shared by the stand-ins for the Pocket PC's libraries: each call that the programs make of
   the device is written as one line to device.log in the current folder and to standard error. */
#include <stdio.h>
#include <stdarg.h>

static void devlog(const char *format, ...)
{
    va_list args;
    FILE *log = fopen("device.log", "a");
    va_start(args, format);
    vfprintf(stderr, format, args);
    va_end(args);
    fputc('\n', stderr);
    if (log) {
        va_start(args, format);
        vfprintf(log, format, args);
        va_end(args);
        fputc('\n', log);
        fclose(log);
    }
}
