/* Stand-in for USBMeter.dll, the Windows driver library of the USB temperature/humidity sensor.
   The "sensor" is a text file that the user makes: its path in the environment variable
   USBMETER_FILE, its first line "temperature humidity" (e.g. "23.456 45.67"), read anew on each call.
   Only the three functions that frmMain calls; the names Windows gives them are mapped in Project1.exe.config. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

/* The device is the reading file; "" when it does not exist (no sensor plugged in). */
char *FindUSB(int *index)
{
    const char *path = getenv("USBMETER_FILE");
    FILE *f = path ? fopen(path, "r") : NULL;
    if (f == NULL)
        return strdup("");
    fclose(f);
    return strdup(path);
}

int SetHeater(const char *dev, int val)
{
    return dev != NULL && *dev ? 0 : 1;
}

/* 0 with both values filled when the device's line parses, nonzero otherwise. */
int GetTempHumidTrue(const char *dev, double *temp, double *humid)
{
    FILE *f;
    int fields;
    if (dev == NULL || *dev == '\0' || (f = fopen(dev, "r")) == NULL)
        return 1;
    fields = fscanf(f, "%lf %lf", temp, humid);
    fclose(f);
    return fields == 2 ? 0 : 1;
}
