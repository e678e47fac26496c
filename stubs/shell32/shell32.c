/* Stand-in for Windows' Shell32.dll: SHChangeNotify alone, which tells the shell that icons
   changed. Here it writes the event and flags it receives to stderr and returns 0. Built with gcc
   into libShell32.so beside the program, where Mono finds it for Shell32.dll. */
#include <stdio.h>

int SHChangeNotify(int wEventID, int uFlags, int dwItem1, int dwItem2)
{
    fprintf(stderr, "SHChangeNotify: event 0x%X, flags 0x%X\n", (unsigned) wEventID, (unsigned) uFlags);
    return 0;
}
