/* Stand-in for the three Windows API functions that the program declares (user32: LockWindowUpdate,
   GetDesktopWindow; kernel32: SetProcessWorkingSetSize), which don't exist under Mono on Linux.
   Window painting is not locked here and the working set is left to the kernel: each call only reports success.
   stubs/bin/environment.sh maps the two DLL names onto this library for Mono. */
long LockWindowUpdate(long hwndLock) { (void)hwndLock; return 1; }
long GetDesktopWindow(void) { return 0; }
int SetProcessWorkingSetSize(void *process, int minimum, int maximum) { (void)process; (void)minimum; (void)maximum; return 1; }
