/* Stand-in for the Pocket PC's Coredll library, with only the calls that the programs make:
   the device's language comes from the locale, and sounds and resets are only logged. */
#include <stdlib.h>
#include <string.h>
#include "device.h"

#define IOCTL_HAL_REBOOT 0x101003C

int GetUserDefaultLangID(void)
{
    const char *locale = getenv("LC_ALL");
    int id;
    if (!locale || !*locale)
        locale = getenv("LANG");
    id = locale && strncmp(locale, "de", 2) == 0 ? 0x407 : 0x409;
    devlog("GetUserDefaultLangID %#x", id);
    return id;
}

int PlaySound(const char *sound, void *module, int flags)
{
    devlog("PlaySound %s", sound);
    return 1;
}

int KernelIoControl(int code, const char *in, int in_size, const char *out, int out_size, int returned)
{
    if (code != IOCTL_HAL_REBOOT) {
        devlog("KernelIoControl %#x", code);
        return 0;
    }
    devlog("KernelIoControl IOCTL_HAL_REBOOT: soft reset");
    return 1;
}
