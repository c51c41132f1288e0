/* Stand-in for the handheld's beeper library (Beep.dll), for running the program off the
 * device: PlayTone makes no sound and reports success. */
int PlayTone(int frequency, int volume, int durationMs)
{
    (void)frequency; (void)volume; (void)durationMs;
    return 1;
}
