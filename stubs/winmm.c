/* Stand-in for the Windows sound API (winmm.dll) under Mono: there is no sound device
   here, so PlaySound plays nothing and returns 0, as the call does when it can't play. */
int PlaySound(const char *sound, int module, int flags)
{
    (void)sound; (void)module; (void)flags;
    return 0;
}
