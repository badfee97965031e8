/* Stand-in for the two hot-key calls of User32.dll (a Windows DLL), built as libUser32.so beside
   TrainingInv2020.exe. It keeps the table of registered keys: a combination already registered is
   refused (0), and UnregisterHotKey frees the keys registered under that window and id (0 when
   there are none). No key is delivered. */
#include <stdint.h>

#define MAX_KEYS 256

static struct { intptr_t hwnd; int id, modifiers, vk; } keys[MAX_KEYS];
static int count;

int RegisterHotKey(intptr_t hwnd, int id, int fsModifiers, int vk)
{
    for (int i = 0; i < count; i++)
        if (keys[i].modifiers == fsModifiers && keys[i].vk == vk)
            return 0;
    if (count == MAX_KEYS)
        return 0;
    keys[count].hwnd = hwnd;
    keys[count].id = id;
    keys[count].modifiers = fsModifiers;
    keys[count].vk = vk;
    count++;
    return 1;
}

int UnregisterHotKey(intptr_t hwnd, int id)
{
    int found = 0;
    for (int i = 0; i < count;) {
        if (keys[i].hwnd == hwnd && keys[i].id == id) {
            keys[i] = keys[--count];
            found = 1;
        } else {
            i++;
        }
    }
    return found;
}
