/* Stand-in for the Windows DLL functions the program declares, for Mono on Linux (mapped by
 * stubs/mono.config): user32's SetForegroundWindow, winmm's PlaySound and mciSendStringA (there is
 * no sound device: play nothing, report success) and kernel32's GetShortPathNameW (Linux paths have
 * no short form: the path comes back unchanged). */

/* user32: there is no window manager to ask; report success. */
int SetForegroundWindow(int hwnd) { (void)hwnd; return 1; }

/* winmm */
int PlaySound(const char *name, void *hmod, int flags) { (void)name; (void)hmod; (void)flags; return 1; }

int mciSendStringA(const char *cmd, char *ret, int retLen, void *hwnd) {
    (void)cmd; (void)hwnd;
    if (ret && retLen > 0) ret[0] = 0;
    return 0;
}

/* kernel32: Mono passes the VBByRefStr path as UTF-8; the StringBuilder wants UTF-16. Returns the
 * length written, or the size needed (with the null) when cch is too small, as Windows does. */
int GetShortPathNameW(const unsigned char *path, unsigned short *out, int cch) {
    int n = 0, k; unsigned c;
    while (path && *path) {
        c = *path++;
        k = c >= 0xF0 ? 3 : c >= 0xE0 ? 2 : c >= 0xC0 ? 1 : 0;
        if (k) c &= 0x3Fu >> k;
        for (; k && (*path & 0xC0) == 0x80; k--) c = c << 6 | (*path++ & 0x3Fu);
        if (c > 0xFFFF) {
            if (n + 1 < cch) { out[n] = (unsigned short)(0xD800 + ((c - 0x10000) >> 10)); out[n + 1] = (unsigned short)(0xDC00 + (c & 0x3FF)); }
            n += 2;
        } else {
            if (n < cch) out[n] = (unsigned short)c;
            n++;
        }
    }
    if (n >= cch) return n + 1;
    out[n] = 0;
    return n;
}
