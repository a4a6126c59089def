/* Stand-in for the Windows MIDI output (winmm.dll), not a device: it sounds nothing.
 * It reports one device, hands back a handle, returns 0 (MMSYSERR_NOERROR) from every call,
 * and writes each call as one line to the file named by MIDI_OUT_LOG, else to standard error.
 * Built into libwinmm.so beside the program, where Mono finds it for winmm.dll. */
#include <stdio.h>
#include <stdlib.h>

static void midi_log(const char *line)
{
    const char *path = getenv("MIDI_OUT_LOG");
    FILE *f = (path && *path) ? fopen(path, "a") : NULL;
    fprintf(f ? f : stderr, "%s\n", line);
    if (f)
        fclose(f);
    else
        fflush(stderr);
}

int midiOutGetNumDevs(void)
{
    midi_log("midiOutGetNumDevs");
    return 1;
}

int midiOutOpen(int *lphMidiOut, int uDeviceID, int dwCallback, int dwInstance, int dwFlags)
{
    *lphMidiOut = 1;
    midi_log("midiOutOpen");
    return 0;
}

int midiOutShortMsg(int hMidiOut, int dwMsg)
{
    char line[40];
    snprintf(line, sizeof line, "midiOutShortMsg %06X", (unsigned)dwMsg);
    midi_log(line);
    return 0;
}

int midiOutReset(int hMidiOut)
{
    midi_log("midiOutReset");
    return 0;
}

int midiOutClose(int hMidiOut)
{
    midi_log("midiOutClose");
    return 0;
}
