/* Stand-in for the Windows API functions that the code declares (user32, gdi32, winmm).
   Built with gcc as libwinapi.so and mapped with Mono dllmap entries. */
static int last_region = 0;

/* gdi32: hands out a new region handle; the shape is not kept. */
int CreateRoundRectRgn(int x1, int y1, int x2, int y2, int w, int h) { return ++last_region; }

/* user32: accepts the region for the window. */
int SetWindowRgn(int hwnd, int hrgn, int redraw) { return 1; }

/* gdi32: zero physical offsets; 100 dots per inch for the resolutions (LOGPIXELSX 88, LOGPIXELSY 90). */
int GetDeviceCaps(void *hdc, int index) { return (index == 88 || index == 90) ? 100 : 0; }

/* winmm: there is no sound device here; the call succeeds. */
int PlaySound(void *sound, void *module, int flags) { return 1; }
