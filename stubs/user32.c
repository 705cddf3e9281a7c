/* Stand-in for Windows' user32, not the real one: only what Pho calls.
   Its windows are the class names in USER32_WINDOWS, separated by spaces; the n-th has handle n. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

int FindWindowExA(int parent, int after, const char *cls, int title)
{
    char *s = getenv("USER32_WINDOWS");
    int n = 0;
    for (char *w = strtok(strdup(s ? s : ""), " "); w; w = strtok(NULL, " "))
        if (++n && !strcmp(w, cls))
            return n;
    return 0;
}

int SetWindowPos(int hWnd, int after, int x, int y, int cx, int cy, int flags)
{
    printf("SetWindowPos(%d, %d, %d, %d, %d, %d, %d)\n", hWnd, after, x, y, cx, cy, flags);
    fflush(stdout);
    return 1;
}
