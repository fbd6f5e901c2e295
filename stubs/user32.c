/* Stand-in for Windows' user32 SendMessage, for the messages frmEdit sends under Mono.
 * EM_FORMATRANGE lays nothing out and draws nothing: with a fixed character cell it works out
 * how many characters the rectangle rc holds, and returns the first character left over.
 * Every other message returns 0. */
#include <stdint.h>

#define EM_FORMATRANGE (0x400 + 57)
#define CELL_WIDTH 120  /* twips: 12 characters to the inch */
#define CELL_HEIGHT 240 /* twips: 6 lines to the inch */

typedef struct { int32_t left, top, right, bottom; } RECT;
typedef struct { int32_t cpMin, cpMax; } CHARRANGE;
typedef struct { void *hdc, *hdcTarget; RECT rc, rcPage; CHARRANGE chrg; } FORMATRANGE;

int SendMessage(void *hWnd, int msg, int wParam, FORMATRANGE *lParam)
{
    if (msg != EM_FORMATRANGE || lParam == 0)
        return 0;
    int64_t columns = (lParam->rc.right - lParam->rc.left) / CELL_WIDTH;
    int64_t lines = (lParam->rc.bottom - lParam->rc.top) / CELL_HEIGHT;
    int64_t next = lParam->chrg.cpMin + columns * lines;
    return next < lParam->chrg.cpMax ? (int)next : lParam->chrg.cpMax;
}
