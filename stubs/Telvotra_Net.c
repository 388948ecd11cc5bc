/* Stand-in for the Pocket PC's Telvotra_Net scheduler library: schedule.txt in the current
   folder holds one line per registered program, "<program>\t<yyyy-mm-dd hh:mm:ss>". */
#include <string.h>
#include "device.h"

/* Drops the program's line from schedule.txt and, when a time is given, adds its new one. */
static void schedule(const char *app, const char *when)
{
    char line[1024];
    size_t len = strlen(app);
    FILE *old = fopen("schedule.txt", "r"), *new = fopen("schedule.tmp", "w");
    if (!new)
        return;
    while (old && fgets(line, sizeof line, old))
        if (strncmp(line, app, len) != 0 || line[len] != '\t')
            fputs(line, new);
    if (when)
        fprintf(new, "%s\t%s\n", app, when);
    if (old)
        fclose(old);
    fclose(new);
    rename("schedule.tmp", "schedule.txt");
}

int ProgrammTimeStart(const char *app, int day, int month, int year, int hours, int minutes, int second)
{
    char when[32];
    snprintf(when, sizeof when, "%04d-%02d-%02d %02d:%02d:%02d", year, month, day, hours, minutes, second);
    schedule(app, when);
    devlog("ProgrammTimeStart %s %s", app, when);
    return 1;
}

int ProgrammTimeClear(const char *app)
{
    schedule(app, NULL);
    devlog("ProgrammTimeClear %s", app);
    return 1;
}
