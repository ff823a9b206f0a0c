/* Stand-in for the Windows calls the program makes (kernel32 GetPrivateProfileStringA and
 * WritePrivateProfileStringA, user32 SendMessageA and LockWindowUpdate), for Mono on Linux/X11.
 * LORRIREL.exe.config sends kernel32.dll, user32.dll and user32 here with <dllmap>.
 * Built by src/LORRIREL.vbproj: gcc -shared -fPIC win32.c -o libwin32.so -lX11 -ldl */
#include <ctype.h>
#include <dlfcn.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <X11/Xlib.h>
#include <X11/keysym.h>

/* ---- INI files: "[section]" headers and "key=value" lines, names compared without case ---- */

/* The program joins paths with backslashes; they are separators here. */
static char *unix_path(const char *file)
{
    char *p = strdup(file), *c;
    for (c = p; *c; c++)
        if (*c == '\\') *c = '/';
    return p;
}

/* The whole file, NUL-terminated; NULL when it cannot be read. */
static char *read_file(const char *path, size_t *len)
{
    FILE *f = fopen(path, "rb");
    char *buf;
    long n;
    if (!f) return NULL;
    fseek(f, 0, SEEK_END);
    n = ftell(f);
    fseek(f, 0, SEEK_SET);
    buf = malloc(n + 1);
    *len = fread(buf, 1, n, f);
    buf[*len] = 0;
    fclose(f);
    return buf;
}

/* s..e without the spaces and tabs at both ends. */
static void trim(const char **s, const char **e)
{
    while (*s < *e && (**s == ' ' || **s == '\t')) (*s)++;
    while (*e > *s && ((*e)[-1] == ' ' || (*e)[-1] == '\t' || (*e)[-1] == '\r')) (*e)--;
}

static int same_name(const char *s, const char *e, const char *name)
{
    size_t n = strlen(name);
    if ((size_t)(e - s) != n) return 0;
    return strncasecmp(s, name, n) == 0;
}

/* One line of the file, split as the profile functions see it. */
struct line {
    const char *start, *next;         /* the line and the one after it */
    const char *name, *name_end;      /* section name ([..]) or key */
    const char *value, *value_end;    /* the value of a key line */
    int is_section, is_key;
};

static void parse_line(const char *p, struct line *l)
{
    const char *e = p, *eq;
    memset(l, 0, sizeof *l);
    l->start = p;
    while (*e && *e != '\n') e++;
    l->next = *e ? e + 1 : e;
    l->name = p;
    l->name_end = e;
    trim(&l->name, &l->name_end);
    if (l->name < l->name_end && *l->name == '[') {
        const char *close = memchr(l->name, ']', l->name_end - l->name);
        l->is_section = 1;
        l->name++;
        l->name_end = close ? close : l->name_end;
        trim(&l->name, &l->name_end);
        return;
    }
    eq = memchr(p, '=', e - p);
    if (!eq || l->name == l->name_end) return;
    l->is_key = 1;
    l->name_end = eq;
    l->value = eq + 1;
    l->value_end = e;
    trim(&l->name, &l->name_end);
    trim(&l->value, &l->value_end);
}

/* Where the section's first line after its header starts, or NULL. A UTF-8 byte order mark
 * (Mono's Encoding.Default writes one) is passed over, as Windows does. */
static const char *find_section(const char *text, const char *section)
{
    const char *p = strncmp(text, "\xEF\xBB\xBF", 3) ? text : text + 3;
    struct line l;
    while (*p) {
        parse_line(p, &l);
        if (l.is_section && same_name(l.name, l.name_end, section)) return l.next;
        p = l.next;
    }
    return NULL;
}

/* Copies at most size-1 bytes (not splitting a UTF-8 character) and a NUL; returns the bytes copied. */
static int copy_out(char *buf, int size, const char *s, size_t n)
{
    if (!buf || size <= 0) return 0;
    if (n > (size_t)size - 1) {
        n = size - 1;
        while (n > 0 && ((unsigned char)s[n] & 0xC0) == 0x80) n--;
    }
    memcpy(buf, s, n);
    buf[n] = 0;
    return (int)n;
}

int GetPrivateProfileStringA(const char *section, const char *key, const char *def,
                             char *buf, int size, const char *file)
{
    const char *d = def ? def : "", *de = d + strlen(d), *p;
    char *path, *text;
    size_t len;
    struct line l;

    /* Windows drops the default's trailing spaces. */
    while (de > d && de[-1] == ' ') de--;
    if (!section || !key || !file) return copy_out(buf, size, d, de - d);
    path = unix_path(file);
    text = read_file(path, &len);
    free(path);
    if (text && (p = find_section(text, section))) {
        for (; *p; p = l.next) {
            parse_line(p, &l);
            if (l.is_section) break;
            if (l.is_key && same_name(l.name, l.name_end, key)) {
                const char *v = l.value, *ve = l.value_end;
                int n;
                /* A value in matching quotes is given without them. */
                if (ve - v >= 2 && (*v == '"' || *v == '\'') && ve[-1] == *v) { v++; ve--; }
                n = copy_out(buf, size, v, ve - v);
                free(text);
                return n;
            }
        }
    }
    free(text);
    return copy_out(buf, size, d, de - d);
}

/* Writes head, then the middle text, then tail, as the new file. */
static int write_parts(const char *path, const char *text, size_t head, const char *mid, size_t tail_at, size_t len)
{
    FILE *f = fopen(path, "wb");
    int ok;
    if (!f) return 0;
    fwrite(text, 1, head, f);
    fputs(mid, f);
    fwrite(text + tail_at, 1, len - tail_at, f);
    ok = fclose(f) == 0;
    return ok;
}

/* A NULL key removes the section, a NULL value removes the key, as on Windows. */
int WritePrivateProfileStringA(const char *section, const char *key, const char *value, const char *file)
{
    char *path, *text, *mid;
    const char *p, *sec, *at, *end, *nl;
    size_t len = 0;
    struct line l;
    int ok;

    if (!section || !file) return 0;
    path = unix_path(file);
    text = read_file(path, &len);
    if (!text) { text = strdup(""); len = 0; }
    /* New lines end as the file's lines do; a new file's as on Windows. */
    nl = (!strchr(text, '\n') || strstr(text, "\r\n")) ? "\r\n" : "\n";
    while (value && (*value == ' ' || *value == '\t')) value++;
    mid = malloc(strlen(section) + (key ? strlen(key) : 0) + (value ? strlen(value) : 0) + 16);
    sec = find_section(text, section);
    if (!sec) {
        /* A new section goes at the end, after a line break if the file lacks one. */
        if (!key || !value) { free(text); free(mid); free(path); return 1; }
        sprintf(mid, "%s[%s]%s%s=%s%s", (len && text[len - 1] != '\n') ? nl : "", section, nl, key, value, nl);
        ok = write_parts(path, text, len, mid, len, len);
    } else if (!key) {
        /* Remove the header line and the section's lines. */
        const char *header = sec;
        do header--; while (header > text && header[-1] != '\n');
        for (p = sec; *p; p = l.next) { parse_line(p, &l); if (l.is_section) break; }
        mid[0] = 0;
        ok = write_parts(path, text, header - text, mid, p - text, len);
    } else {
        /* The key's line is replaced; a new key goes after the section's last non-blank line. */
        at = end = sec;
        for (p = sec; *p; p = l.next) {
            parse_line(p, &l);
            if (l.is_section) break;
            if (l.is_key && same_name(l.name, l.name_end, key)) break;
            if (l.name != l.name_end) end = l.next;
        }
        if (*p && !l.is_section) {
            at = l.start;
            end = l.next;
            if (value) sprintf(mid, "%.*s=%s%s", (int)(l.name_end - l.name), l.name, value, nl);
            else mid[0] = 0;
        } else {
            at = end;
            if (value) sprintf(mid, "%s%s=%s%s", (end > text && end[-1] != '\n') ? nl : "", key, value, nl);
            else mid[0] = 0;
        }
        ok = write_parts(path, text, at - text, mid, end - text, len);
    }
    free(text);
    free(mid);
    free(path);
    return ok;
}

/* ---- Windows: LockWindowUpdate locks one window's drawing at a time. X has no such lock; the
 * answer is Windows' own: nonzero, or zero while another window holds the lock. ---- */

static int locked_window;

/* The program's handles are 32-bit Integers (X window ids fit). */
int LockWindowUpdate(int hwnd)
{
    if (hwnd && locked_window && locked_window != hwnd) return 0;
    locked_window = hwnd;
    return 1;
}

/* ---- SendMessageA for key messages: under Mono a control's Handle is its X window, so the key
 * goes to that window as an X key event, which Mono gives to the focused control. ---- */

#define WM_KEYDOWN 0x100
#define WM_KEYUP 0x101
#define WM_CHAR 0x102

static Display *display;
static int ctrl_down;
static void *doevents;
static void *(*invoke)(void *, void *, void **, void **);

/* Windows virtual-key codes (those the program sends) as X keysyms. */
static KeySym vk_to_keysym(int vk)
{
    if (vk == 0x2E) return XK_Delete;
    if (vk == 0x11) return XK_Control_L;
    if (vk >= 'A' && vk <= 'Z') return XK_a + (vk - 'A');
    if (vk >= '0' && vk <= '9') return XK_0 + (vk - '0');
    return NoSymbol;
}

/* Under Mono, through its embedding API: Windows Forms' own X connection (XplatUIX11.DisplayHandle)
 * and Application.DoEvents. Sending on that connection and syncing puts the event in Mono's queue,
 * and DoEvents then handles it, so SendMessage returns once the window has handled the message.
 * Elsewhere a connection of our own is opened and nothing is pumped. */
static void find_mono(void)
{
    void *(*assembly_load)(const char *, int *) = dlsym(RTLD_DEFAULT, "mono_assembly_load_with_partial_name");
    void *(*get_image)(void *) = dlsym(RTLD_DEFAULT, "mono_assembly_get_image");
    void *(*class_from_name)(void *, const char *, const char *) = dlsym(RTLD_DEFAULT, "mono_class_from_name");
    void *(*method_from_name)(void *, const char *, int) = dlsym(RTLD_DEFAULT, "mono_class_get_method_from_name");
    void *(*field_from_name)(void *, const char *) = dlsym(RTLD_DEFAULT, "mono_class_get_field_from_name");
    void *(*domain_get)(void) = dlsym(RTLD_DEFAULT, "mono_domain_get");
    void *(*class_vtable)(void *, void *) = dlsym(RTLD_DEFAULT, "mono_class_vtable");
    void (*static_get)(void *, void *, void *) = dlsym(RTLD_DEFAULT, "mono_field_static_get_value");
    void *assembly, *image, *klass, *field;

    invoke = dlsym(RTLD_DEFAULT, "mono_runtime_invoke");
    if (!invoke || !assembly_load || !get_image || !class_from_name || !method_from_name ||
        !field_from_name || !domain_get || !class_vtable || !static_get) return;
    if (!(assembly = assembly_load("System.Windows.Forms", NULL))) return;
    image = get_image(assembly);
    if ((klass = class_from_name(image, "System.Windows.Forms", "Application")))
        doevents = method_from_name(klass, "DoEvents", 0);
    if ((klass = class_from_name(image, "System.Windows.Forms", "XplatUIX11")) &&
        (field = field_from_name(klass, "DisplayHandle")))
        static_get(class_vtable(domain_get(), klass), field, &display);
}

int SendMessageA(int hwnd, int msg, int wparam, const char *lparam)
{
    XKeyEvent ev;
    KeySym sym;
    (void)lparam;

    /* The character of WM_CHAR comes with the key press itself under X (Mono translates it), so
     * only key down and key up are sent. */
    if (msg != WM_KEYDOWN && msg != WM_KEYUP) return 0;
    sym = vk_to_keysym((int)wparam);
    if (sym == NoSymbol) return 0;
    if (!display) find_mono();
    if (!display && !(display = XOpenDisplay(NULL))) return 0;
    memset(&ev, 0, sizeof ev);
    ev.type = msg == WM_KEYDOWN ? KeyPress : KeyRelease;
    ev.display = display;
    ev.window = (Window)(unsigned int)hwnd;
    ev.root = DefaultRootWindow(display);
    ev.subwindow = None;
    ev.time = CurrentTime;
    ev.same_screen = True;
    ev.keycode = XKeysymToKeycode(display, sym);
    ev.state = ctrl_down ? ControlMask : 0;
    if (sym == XK_Control_L) ctrl_down = msg == WM_KEYDOWN;
    /* An empty event mask sends it to the client that made the window: the program. */
    XSendEvent(display, ev.window, False, 0, (XEvent *)&ev);
    XSync(display, False);
    if (doevents) {
        void *exc = NULL;
        invoke(doevents, NULL, NULL, &exc);
    }
    return 0;
}
