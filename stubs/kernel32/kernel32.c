/* Stand-in for the one call of Windows' kernel32 that the programs declare: Sleep, which
 * Mono does not map. Built as libkernel32.so, found by Mono through LD_LIBRARY_PATH. */
#include <unistd.h>

void Sleep(unsigned int milliseconds)
{
    usleep(milliseconds * 1000u);
}
