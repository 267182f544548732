/* Stand-in for the Windows DLLs that the forms' Declares call (winmm.dll, kernel32.dll), mapped
   by dllmap in App.config. There is no MIDI device here: each short message is printed as a hex
   line on standard error, so a run shows what would sound. */
#include <stdint.h>
#include <stdio.h>
#include <time.h>

int32_t midiOutOpen(int32_t *handle, int32_t device, int32_t callback, int32_t instance, int32_t flags)
{
    *handle = 1;
    return 0;
}

int32_t midiOutShortMsg(int32_t handle, int32_t message)
{
    fprintf(stderr, "%06X\n", (uint32_t)message);
    return 0;
}

int32_t midiOutClose(int32_t handle)
{
    fprintf(stderr, "midiOutClose\n");
    return 0;
}

int32_t timeBeginPeriod(int32_t period)
{
    return 0;
}

int32_t timeEndPeriod(int32_t period)
{
    return 0;
}

uint32_t GetTickCount(void)
{
    struct timespec now;
    clock_gettime(CLOCK_MONOTONIC, &now);
    return (uint32_t)(now.tv_sec * 1000 + now.tv_nsec / 1000000);
}
