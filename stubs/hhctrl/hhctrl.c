/*
 * Stand-in for the HTML Help control, hhctrl.ocx, a Windows DLL that is not to be had here.
 * It shows no window: each HtmlHelp call writes one line, "HtmlHelp <file> <command> <param>",
 * to standard output, or appends it to the file that HHCTRL_LOG names, and returns 0.
 * Mono binds the export HtmlHelpA and passes strings as UTF-8.
 */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>

/* The first fields of the QUERY, KEYWORD and ALINK structures, up to the text the call carries. */
struct query { int cbStruct; int fUniCodeStrings; const char *pszSearchQuery; };
struct keyword { int cbStruct; int fReserved; const char *pszKeywords; };

int HtmlHelpA(void *hwnd, const char *file, unsigned command, uintptr_t param)
{
    const char *log = getenv("HHCTRL_LOG");
    FILE *out = log ? fopen(log, "a") : stdout;
    char number[16];
    const char *text;

    if (out == NULL)
        return 0;
    switch (command) {
    case 0: text = (const char *)param; break;
    case 3: text = ((const struct query *)param)->pszSearchQuery; break;
    case 13: case 19: text = ((const struct keyword *)param)->pszKeywords; break;
    default: snprintf(number, sizeof number, "%u", (unsigned)param); text = number;
    }
    fprintf(out, "HtmlHelp %s %u %s\n", file ? file : "(null)", command, text ? text : "(null)");
    if (out == stdout)
        fflush(out);
    else
        fclose(out);
    return 0;
}
