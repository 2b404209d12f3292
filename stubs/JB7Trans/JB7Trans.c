/*
 * Stand-in for the native translation engine "JB7Trans" that COMJB7_Lib.vb declares: the engine is a
 * Windows DLL that can't be had here. It holds only the functions that the add-in calls, and its
 * translation is plain: the clipboard's text, unchanged, marked with its direction ("[54]" before
 * it). The clipboard is the Windows Forms clipboard of the same Mono process, reached through Mono's
 * embedding functions, which the mono executable exports.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

extern void *mono_image_loaded(const char *name);
extern void *mono_class_from_name(void *image, const char *name_space, const char *name);
extern void *mono_class_get_method_from_name(void *klass, const char *name, int param_count);
extern void *mono_runtime_invoke(void *method, void *obj, void **params, void **exc);
extern char *mono_string_to_utf8(void *string);
extern void *mono_string_new(void *domain, const char *text);
extern void *mono_domain_get(void);
extern void mono_free(void *p);

#define MAX_KEPT 16

static char opened[3];                 /* the direction the engine is open for, or "" */
static struct { char name[32]; int value; } kept[MAX_KEPT];
static int kept_count;

/* A direction is two different digits from 1 to 5: the source language, then the target. */
static int is_direction(const char *dir)
{
    return dir && strlen(dir) == 2 && dir[0] >= '1' && dir[0] <= '5'
        && dir[1] >= '1' && dir[1] <= '5' && dir[0] != dir[1];
}

/* Calls a static method of System.Windows.Forms.Clipboard; returns 0 when it fails. */
static int clipboard(const char *method, void **args, int count, void **result)
{
    void *image = mono_image_loaded("System.Windows.Forms");
    void *klass = image ? mono_class_from_name(image, "System.Windows.Forms", "Clipboard") : NULL;
    void *found = klass ? mono_class_get_method_from_name(klass, method, count) : NULL;
    void *exc = NULL;
    if (!found)
        return 0;
    *result = mono_runtime_invoke(found, NULL, args, &exc);
    return exc == NULL;
}

int JSWordStart(void)
{
    opened[0] = '\0';
    kept_count = 0;
    return 1;
}

int JSWordEnd(void)
{
    opened[0] = '\0';
    return 1;
}

int JSWordAppInitial(const char *dir, int arg)
{
    if (!is_direction(dir))
        return -1;
    strcpy(opened, dir);
    return 1;
}

int JSWordClose(const char *dir)
{
    if (!is_direction(dir) || strcmp(dir, opened) != 0)
        return -1;
    opened[0] = '\0';
    return 1;
}

/* "Set" keeps value under name; "Get" returns the value kept under name, 0 when there is none. */
int JSWordKjdllState(const char *dir, const char *mode, const char *name, int value)
{
    int i;
    if (!mode || !name || strlen(name) >= sizeof kept[0].name)
        return -1;
    for (i = 0; i < kept_count && strcmp(kept[i].name, name) != 0; i++)
        ;
    if (strcmp(mode, "Get") == 0)
        return i < kept_count ? kept[i].value : 0;
    if (strcmp(mode, "Set") != 0 || i == MAX_KEPT)
        return -1;
    if (i == kept_count)
        strcpy(kept[kept_count++].name, name);
    kept[i].value = value;
    return 1;
}

/* Translates the clipboard's text for the direction and puts the result back on the clipboard. */
int JSWordClipTransClip(const char *dir, int bmRet, int nComm)
{
    void *text = NULL, *args[1];
    char *source, *result;
    size_t size;
    int ok;

    if (!is_direction(dir) || strcmp(dir, opened) != 0 || !clipboard("GetText", NULL, 0, &text) || !text)
        return -1;
    source = mono_string_to_utf8(text);
    ok = source[0] != '\0';
    if (ok) {
        size = strlen(source) + sizeof "[54]";
        result = malloc(size);
        snprintf(result, size, "[%s]%s", dir, source);
        args[0] = mono_string_new(mono_domain_get(), result);
        free(result);
        ok = clipboard("SetText", args, 1, &text);
    }
    mono_free(source);
    return ok ? 1 : -1;
}
