/* Stand-in for Windows' user32.dll, built as libuser32.so beside the program off Windows.
 * Only SetWindowDisplayAffinity is called (WebForm and Mediaplayer keep their windows out of
 * screen capture). X11 has no capture exclusion, so it reports success and does nothing. */
unsigned int SetWindowDisplayAffinity(void *hwnd, unsigned int affinity)
{
    (void)hwnd;
    (void)affinity;
    return 1;
}
