/* Stand-in for user32.DLL's GetAsyncKeyState, which Mono lacks. Mono finds it as
 * libuser32.DLL.so in the program's folder. It answers from the X server's keyboard:
 * negative while the key is down, 1 if it went down since the previous call for that
 * key, else 0. A thread records the key events from the moment the library is loaded,
 * so the start command loads it with LD_PRELOAD. */
#include <pthread.h>
#include <stdlib.h>
#include <unistd.h>
#include <X11/Xlib.h>
#include <X11/Xproto.h>
#include <X11/keysym.h>
#include <X11/extensions/record.h>

static volatile int key_down[256];
static volatile int went_down[256];
static Display *query_display;

static void record_event(XPointer closure, XRecordInterceptData *data)
{
    if (data->category == XRecordFromServer) {
        int type = data->data[0] & 0x7f;
        int code = data->data[1];
        if (type == KeyPress) {
            key_down[code] = 1;
            went_down[code] = 1;
        } else if (type == KeyRelease) {
            key_down[code] = 0;
        }
    }
    XRecordFreeData(data);
}

static void *watch_keyboard(void *unused)
{
    Display *control = XOpenDisplay(NULL);
    Display *events = XOpenDisplay(NULL);
    XRecordClientSpec clients = XRecordAllClients;
    XRecordRange *range;
    XRecordContext context;

    if (!control || !events)
        return NULL;
    range = XRecordAllocRange();
    range->device_events.first = KeyPress;
    range->device_events.last = KeyRelease;
    context = XRecordCreateContext(control, 0, &clients, 1, &range, 1);
    XSync(control, False);
    XRecordEnableContext(events, context, record_event, NULL);
    return NULL;
}

__attribute__((constructor)) static void start_watching(void)
{
    pthread_t thread;
    if (getenv("DISPLAY")) {
        pthread_create(&thread, NULL, watch_keyboard, NULL);
        pthread_detach(thread);
    }
}

/* vKey is a Windows virtual-key code: the left and right Shift, Ctrl and Alt keys. */
short GetAsyncKeyState(int vKey)
{
    KeySym sym;
    KeyCode code;
    short state;

    switch (vKey) {
    case 0xA0: sym = XK_Shift_L; break;
    case 0xA1: sym = XK_Shift_R; break;
    case 0xA2: sym = XK_Control_L; break;
    case 0xA3: sym = XK_Control_R; break;
    case 0xA4: sym = XK_Alt_L; break;
    case 0xA5: sym = XK_Alt_R; break;
    default: return 0;
    }
    if (!query_display)
        query_display = XOpenDisplay(NULL);
    if (!query_display)
        return 0;
    code = XKeysymToKeycode(query_display, sym);
    /* The program asks while handling a key event, which the recording thread may not have
     * seen yet: wait a moment for it before answering that the key is up. */
    for (int i = 0; i < 30 && !key_down[code] && !went_down[code]; i++)
        usleep(1000);
    state = key_down[code] ? (short)0x8000 : (went_down[code] ? 1 : 0);
    went_down[code] = 0;
    return state;
}
