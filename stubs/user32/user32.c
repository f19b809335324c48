/* Stand-in for Windows' user32.dll, built into libuser32.so beside Note.exe, where Mono finds it.
   Windows is the host and is not rebuilt: SetForegroundWindow only reports success, so the last
   line of Form1_Load runs under Mono. */
int SetForegroundWindow(void *hwnd)
{
    (void)hwnd;
    return 1;
}
