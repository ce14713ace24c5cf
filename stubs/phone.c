/* Stand-in for the phone's aygshell.dll (SndGetSound, SndSetSound) and coredll.dll
 * (waveOutSetVolume, AudioUpdateFromRegistry), which exist only on Windows Mobile.
 * gcc builds this one file into libaygshell.so and libcoredll.so. The phone's state is
 * kept as plain text files in the working directory: `sound` holds the current sound
 * type (0 on, 1 file, 2 vibrate, 3 none; no file reads as 0) and `volume` the last
 * waveOut volume. */
#include <stdint.h>
#include <stdio.h>

typedef struct {
    char szPathName[260];
    char szDisplayName[260];
    int32_t sstType;
} SNDFILEINFO;

uint32_t SndGetSound(int32_t seSoundEvent, SNDFILEINFO *pSoundFileInfo)
{
    FILE *f = fopen("sound", "r");
    pSoundFileInfo->sstType = 0;
    if (f) {
        if (fscanf(f, "%d", &pSoundFileInfo->sstType) != 1)
            pSoundFileInfo->sstType = 0;
        fclose(f);
    }
    return 0;
}

uint32_t SndSetSound(int32_t seSoundEvent, SNDFILEINFO *pSoundFileInfo, int32_t fSuppressUI)
{
    FILE *f = fopen("sound", "w");
    if (!f)
        return 1;
    fprintf(f, "%d\n", pSoundFileInfo->sstType);
    fclose(f);
    return 0;
}

uint32_t waveOutSetVolume(void *device, uint32_t volume)
{
    FILE *f = fopen("volume", "w");
    if (!f)
        return 1;
    fprintf(f, "0x%08X\n", volume);
    fclose(f);
    return 0;
}

void AudioUpdateFromRegistry(void)
{
}
