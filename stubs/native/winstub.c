/*
 * Stand-in for the Windows DLLs the program declares (KERNEL32.DLL, user32, winmm.dll), for
 * running it under Mono on Linux. Mono loads this library through the <dllmap> entries that
 * build.sh writes into bin/mono.config (handed to mono as MONO_CONFIG).
 *
 * - KERNEL32: GetPrivateProfileStringA / WritePrivateProfileStringA do the real work on real ini
 *   files, as Windows does: section and key names match without regard to ASCII case, a missing
 *   section or key gives the default, writing creates the file, section and key, or rewrites the
 *   value of an existing key. Strings arrive as Mono marshals Ansi strings (UTF-8) and are kept
 *   byte for byte. Backslashes in the file path are turned into '/' (MONO_IOMAP does not reach
 *   native code).
 * - user32 / winmm: plain stand-ins returning neutral values. No window manager or sound device
 *   is rebuilt. A window has no scroll range and its position is 0, so the callers see it both
 *   at the top and at the bottom.
 */
#include <strings.h>
#include <pthread.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define EXPORT __attribute__((visibility("default")))

/* ---------------------------------------------------------------- KERNEL32: ini files */

/* Windows serialises profile access; so does this. */
static pthread_mutex_t profile_lock = PTHREAD_MUTEX_INITIALIZER;

typedef struct {
    char **lines; /* without line ends */
    size_t count;
} ini_t;

static char *unix_path(const char *path)
{
    char *p = strdup(path), *c;
    for (c = p; *c; c++)
        if (*c == '\\')
            *c = '/';
    return p;
}

static void ini_free(ini_t *ini)
{
    size_t i;
    for (i = 0; i < ini->count; i++)
        free(ini->lines[i]);
    free(ini->lines);
    ini->lines = NULL;
    ini->count = 0;
}

/* Reads the file into lines; a missing file reads as empty. */
static void ini_load(ini_t *ini, const char *path)
{
    FILE *f = fopen(path, "rb");
    char *data = NULL, *start, *end;
    size_t len = 0, cap = 0, n;

    ini->lines = NULL;
    ini->count = 0;
    if (!f)
        return;
    for (;;) {
        if (len + 4096 + 1 > cap) {
            cap = (len + 4096 + 1) * 2;
            data = realloc(data, cap);
        }
        n = fread(data + len, 1, 4096, f);
        len += n;
        if (n == 0)
            break;
    }
    fclose(f);
    data[len] = '\0';

    for (start = data; start < data + len; start = end + 1) {
        size_t l;
        end = memchr(start, '\n', data + len - start);
        if (!end)
            end = data + len;
        l = end - start;
        if (l > 0 && start[l - 1] == '\r')
            l--;
        ini->lines = realloc(ini->lines, (ini->count + 1) * sizeof(char *));
        ini->lines[ini->count] = strndup(start, l);
        ini->count++;
    }
    free(data);
}

/* Writes the lines back with CRLF line ends, as Windows does. Returns 0 when it cannot. */
static int ini_save(const ini_t *ini, const char *path)
{
    FILE *f = fopen(path, "wb");
    size_t i;
    if (!f)
        return 0;
    for (i = 0; i < ini->count; i++)
        fprintf(f, "%s\r\n", ini->lines[i]);
    return fclose(f) == 0;
}

static void ini_insert(ini_t *ini, size_t at, char *line)
{
    ini->lines = realloc(ini->lines, (ini->count + 1) * sizeof(char *));
    memmove(ini->lines + at + 1, ini->lines + at, (ini->count - at) * sizeof(char *));
    ini->lines[at] = line;
    ini->count++;
}

static void ini_remove(ini_t *ini, size_t at, size_t n)
{
    size_t i;
    for (i = at; i < at + n; i++)
        free(ini->lines[i]);
    memmove(ini->lines + at, ini->lines + at + n, (ini->count - at - n) * sizeof(char *));
    ini->count -= n;
}

static const char *skip_blank(const char *s)
{
    while (*s == ' ' || *s == '\t')
        s++;
    return s;
}

/* Compares s[0..len) with name, ignoring ASCII case and blanks around s. */
static int name_equals(const char *s, size_t len, const char *name)
{
    while (len > 0 && (*s == ' ' || *s == '\t')) {
        s++;
        len--;
    }
    while (len > 0 && (s[len - 1] == ' ' || s[len - 1] == '\t'))
        len--;
    return strlen(name) == len && strncasecmp(s, name, len) == 0;
}

/* Section name of a "[name]" line, or NULL. */
static const char *section_of(const char *line, size_t *len)
{
    const char *s = skip_blank(line), *e;
    if (*s != '[')
        return NULL;
    e = strchr(s + 1, ']');
    *len = e ? (size_t)(e - s - 1) : strlen(s + 1);
    return s + 1;
}

/* Finds [section]: index of its header line, and end = index of the next section header. */
static int find_section(const ini_t *ini, const char *section, size_t *head, size_t *end)
{
    size_t i, len;
    const char *name;
    for (i = 0; i < ini->count; i++) {
        name = section_of(ini->lines[i], &len);
        if (name && name_equals(name, len, section)) {
            *head = i;
            for (i++; i < ini->count && !section_of(ini->lines[i], &len); i++)
                ;
            *end = i;
            return 1;
        }
    }
    return 0;
}

/* Finds key in lines (head, end): index of its line. */
static int find_key(const ini_t *ini, size_t head, size_t end, const char *key, size_t *at)
{
    size_t i;
    const char *eq;
    for (i = head + 1; i < end; i++) {
        eq = strchr(ini->lines[i], '=');
        if (eq && name_equals(ini->lines[i], eq - ini->lines[i], key)) {
            *at = i;
            return 1;
        }
    }
    return 0;
}

/* Copies value into buffer (nSize bytes with its NUL), returns the characters copied. */
static uint32_t copy_out(const char *value, size_t len, char *buffer, uint32_t size)
{
    if (len > size - 1)
        len = size - 1;
    memcpy(buffer, value, len);
    buffer[len] = '\0';
    return (uint32_t)len;
}

EXPORT uint32_t GetPrivateProfileStringA(const char *lpAppName, const char *lpKeyName,
                                         const char *lpDefault, char *lpReturnedString,
                                         uint32_t nSize, const char *lpFileName)
{
    ini_t ini;
    size_t head, end, at, len;
    const char *value;
    char *path;
    uint32_t copied;

    if (!lpReturnedString || nSize == 0)
        return 0;
    if (!lpDefault)
        lpDefault = "";

    pthread_mutex_lock(&profile_lock);
    path = unix_path(lpFileName ? lpFileName : "");
    ini_load(&ini, path);
    free(path);

    if (lpAppName && lpKeyName && find_section(&ini, lpAppName, &head, &end) &&
        find_key(&ini, head, end, lpKeyName, &at)) {
        /* The value without blanks around it, and without one pair of enclosing quotes. */
        value = skip_blank(strchr(ini.lines[at], '=') + 1);
        len = strlen(value);
        while (len > 0 && (value[len - 1] == ' ' || value[len - 1] == '\t'))
            len--;
        if (len >= 2 && (value[0] == '"' || value[0] == '\'') && value[len - 1] == value[0]) {
            value++;
            len -= 2;
        }
        copied = copy_out(value, len, lpReturnedString, nSize);
    } else {
        /* The default loses its trailing blanks. */
        len = strlen(lpDefault);
        while (len > 0 && lpDefault[len - 1] == ' ')
            len--;
        copied = copy_out(lpDefault, len, lpReturnedString, nSize);
    }

    ini_free(&ini);
    pthread_mutex_unlock(&profile_lock);
    return copied;
}

/* lpKeyName NULL deletes the section, lpString NULL deletes the key. Nonzero on success. */
EXPORT int WritePrivateProfileStringA(const char *lpAppName, const char *lpKeyName,
                                      const char *lpString, const char *lpFileName)
{
    ini_t ini;
    size_t head, end, at, keylen;
    char *path, *line;
    const char *eq;
    int ok;

    if (!lpAppName || !lpFileName)
        return 0;

    pthread_mutex_lock(&profile_lock);
    path = unix_path(lpFileName);
    ini_load(&ini, path);

    if (!find_section(&ini, lpAppName, &head, &end)) {
        if (!lpKeyName || !lpString) {
            /* Nothing to delete. */
            ok = 1;
            goto done;
        }
        line = malloc(strlen(lpAppName) + 3);
        sprintf(line, "[%s]", lpAppName);
        ini_insert(&ini, ini.count, line);
        head = ini.count - 1;
        end = ini.count;
    }
    if (!lpKeyName) {
        ini_remove(&ini, head, end - head);
    } else if (find_key(&ini, head, end, lpKeyName, &at)) {
        if (!lpString) {
            ini_remove(&ini, at, 1);
        } else {
            /* Keep the key as it is written in the file, put the new value after it. */
            eq = strchr(ini.lines[at], '=');
            keylen = eq - ini.lines[at];
            while (keylen > 0 && (ini.lines[at][keylen - 1] == ' ' || ini.lines[at][keylen - 1] == '\t'))
                keylen--;
            line = malloc(keylen + strlen(lpString) + 2);
            memcpy(line, ini.lines[at], keylen);
            sprintf(line + keylen, "=%s", lpString);
            free(ini.lines[at]);
            ini.lines[at] = line;
        }
    } else if (lpString) {
        /* A new key goes after the last non-blank line of its section. */
        while (end > head + 1 && *skip_blank(ini.lines[end - 1]) == '\0')
            end--;
        line = malloc(strlen(lpKeyName) + strlen(lpString) + 2);
        sprintf(line, "%s=%s", lpKeyName, lpString);
        ini_insert(&ini, end, line);
    }

    ok = ini_save(&ini, path);
done:
    free(path);
    ini_free(&ini);
    pthread_mutex_unlock(&profile_lock);
    return ok;
}

/* ---------------------------------------------------------------- user32: neutral stand-ins */

/* Every message is answered with 0 (for EM_GETWORDBREAKPROC: no previous procedure). */
EXPORT intptr_t SendMessageA(void *hWnd, uint32_t msg, uintptr_t wParam, intptr_t lParam)
{
    return 0;
}

EXPORT intptr_t SendMessageW(void *hWnd, uint32_t msg, uintptr_t wParam, intptr_t lParam)
{
    return 0;
}

EXPORT int PostMessageA(void *hWnd, uint32_t msg, uintptr_t wParam, intptr_t lParam)
{
    return 1;
}

/* No foreground window. */
EXPORT void *GetForegroundWindow(void)
{
    return NULL;
}

/* Succeeds; SPI_GETSCREENSAVERRUNNING (0x72) reports no screen saver running. */
EXPORT int SystemParametersInfoA(uint32_t uiAction, uint32_t uiParam, void *pvParam, uint32_t fWinIni)
{
    if (uiAction == 0x72 && pvParam)
        *(int *)pvParam = 0;
    return 1;
}

EXPORT int SetForegroundWindow(void *hWnd)
{
    return 1;
}

EXPORT int ShowWindowAsync(void *hWnd, int nCmdShow)
{
    return 1;
}

/* Never minimised. */
EXPORT int IsIconic(void *hWnd)
{
    return 0;
}

EXPORT int GetScrollPos(void *hWnd, int nBar)
{
    return 0;
}

/* Nothing is scrolled; the previous position, 0, is returned. */
EXPORT int SetScrollPos(void *hWnd, int nBar, int nPos, int bRedraw)
{
    return 0;
}

/* No scroll range: 0..0, as Windows reports for a window without a scroll bar. */
EXPORT int GetScrollRange(void *hWnd, int nBar, int *lpMinPos, int *lpMaxPos)
{
    if (lpMinPos)
        *lpMinPos = 0;
    if (lpMaxPos)
        *lpMaxPos = 0;
    return 1;
}

EXPORT int HideCaret(void *hWnd)
{
    return 1;
}

EXPORT int ShowCaret(void *hWnd)
{
    return 1;
}

/* The window was not highlighted before. */
EXPORT int FlashWindowEx(void *pfwi)
{
    return 0;
}

/* ---------------------------------------------------------------- winmm: neutral stand-in */

/* Every command succeeds (0). */
EXPORT uint32_t mciSendString(const char *lpszCommand, char *lpszReturnString, uint32_t cchReturn,
                              void *hwndCallback)
{
    return 0;
}
