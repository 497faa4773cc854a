/* Stand-in for Windows' user32.dll, which cannot be had here: only the two calls the Updater
   declares. Each returns success and writes one line to stderr. Built as libuser32.dll.so,
   which Mono loads for Lib "user32.dll". */
#include <stdio.h>

int ReleaseCapture(void)
{
    fprintf(stderr, "user32: ReleaseCapture\n");
    return 1;
}

int SendMessage(void *hWnd, int msg, int wParam, int lParam)
{
    fprintf(stderr, "user32: SendMessage msg=0x%X wParam=%d lParam=%d\n", msg, wParam, lParam);
    return 0;
}
