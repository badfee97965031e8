/* Stand-in for the two hot-key calls of User32.dll (a Windows DLL), built as libUser32.so beside
   TrainingInv2020.exe: both report success; no key is delivered. */
#include <stdint.h>

int RegisterHotKey(intptr_t hwnd, int id, int fsModifiers, int vk)
{
    return 1;
}

int UnregisterHotKey(intptr_t hwnd, int id)
{
    return 1;
}
