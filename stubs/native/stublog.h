/* Call log of the native stand-ins in stubs/native: one line per call, naming the call and its
   arguments, to the file named by STUB_LOG, or to standard output when it is unset. */
#include <stdarg.h>
#include <stdio.h>
#include <stdlib.h>

static void stub_log(const char *format, ...)
{
    const char *path = getenv("STUB_LOG");
    FILE *out = (path && *path) ? fopen(path, "a") : stdout;
    va_list args;
    if (!out)
        return;
    va_start(args, format);
    vfprintf(out, format, args);
    va_end(args);
    fputc('\n', out);
    if (out == stdout)
        fflush(out);
    else
        fclose(out);
}
