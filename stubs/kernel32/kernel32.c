/*
 * Stand-in for Windows' kernel32, which has no place here: only Sleep, which the updater declares,
 * suspending the calling thread for the given milliseconds. The build lays it beside dalvifen.exe
 * as libkernel32.so, where Mono finds it.
 */
#include <time.h>

void Sleep(int dwMilliseconds)
{
	struct timespec ts;
	ts.tv_sec = dwMilliseconds / 1000;
	ts.tv_nsec = (long)(dwMilliseconds % 1000) * 1000000L;
	nanosleep(&ts, NULL);
}
