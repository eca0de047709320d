/*
 * Stand-in for the Windows library user32.dll, which the program declares for SendMessageA,
 * LockWindowUpdate and GetDesktopWindow. Mono loads it as libuser32.so.
 *
 * SendMessageA answers the edit-control line messages for real, from the RichTextBox whose
 * handle it is given: the control is found through Control.FromHandle and asked through the
 * Mono runtime that hosts the program. LockWindowUpdate and GetDesktopWindow are plain
 * stand-ins, since Mono draws the screen itself.
 */
#include <stdint.h>
#include <stddef.h>

typedef struct _MonoObject MonoObject;
typedef struct _MonoString MonoString;

extern void *mono_image_loaded(const char *name);
extern void *mono_class_from_name(void *image, const char *name_space, const char *name);
extern void *mono_class_get_method_from_name(void *klass, const char *name, int param_count);
extern void *mono_class_get_parent(void *klass);
extern void *mono_object_get_class(MonoObject *obj);
extern MonoObject *mono_runtime_invoke(void *method, void *obj, void **params, MonoObject **exc);
extern void *mono_object_unbox(MonoObject *obj);
extern uint16_t *mono_string_chars(MonoString *s);
extern int mono_string_length(MonoString *s);

#define EM_GETLINECOUNT 186
#define EM_LINEINDEX 187
#define EM_LINELENGTH 193
#define EM_LINEFROMCHAR 201
#define EM_GETFIRSTVISIBLELINE 206

/* Invokes the instance method or property getter name of obj, looking in its class and then
   in each base class. */
static MonoObject *invoke(MonoObject *obj, const char *name, int argc, void **args)
{
    MonoObject *exc = NULL;
    void *method = NULL;
    for (void *klass = mono_object_get_class(obj); klass && !method; klass = mono_class_get_parent(klass))
        method = mono_class_get_method_from_name(klass, name, argc);
    if (!method)
        return NULL;
    MonoObject *result = mono_runtime_invoke(method, obj, args, &exc);
    return exc ? NULL : result;
}

static int invoke_int(MonoObject *obj, const char *name, int argc, void **args)
{
    MonoObject *result = invoke(obj, name, argc, args);
    return result ? *(int *)mono_object_unbox(result) : 0;
}

static MonoObject *control_from_handle(int hwnd)
{
    void *image = mono_image_loaded("System.Windows.Forms");
    if (!image)
        return NULL;
    void *control = mono_class_from_name(image, "System.Windows.Forms", "Control");
    void *from_handle = mono_class_get_method_from_name(control, "FromHandle", 1);
    intptr_t handle = (intptr_t)hwnd;
    void *args[1] = { &handle };
    MonoObject *exc = NULL;
    MonoObject *result = mono_runtime_invoke(from_handle, NULL, args, &exc);
    return exc ? NULL : result;
}

static int line_from_char(MonoObject *box, int index)
{
    if (index == -1)
        index = invoke_int(box, "get_SelectionStart", 0, NULL);
    void *args[1] = { &index };
    return invoke_int(box, "GetLineFromCharIndex", 1, args);
}

static int line_index(MonoObject *box, int line)
{
    if (line == -1)
        line = line_from_char(box, -1);
    if (line >= line_from_char(box, invoke_int(box, "get_TextLength", 0, NULL)) + 1)
        return -1;
    void *args[1] = { &line };
    return invoke_int(box, "GetFirstCharIndexFromLine", 1, args);
}

/* Characters of the line that holds index, up to its line break. */
static int line_length(MonoObject *box, int index)
{
    int start = line_index(box, line_from_char(box, index));
    MonoString *text = (MonoString *)invoke(box, "get_Text", 0, NULL);
    if (!text || start < 0)
        return 0;
    uint16_t *chars = mono_string_chars(text);
    int length = mono_string_length(text), end = start;
    while (end < length && chars[end] != '\n' && chars[end] != '\r')
        end++;
    return end - start;
}

static int first_visible_line(MonoObject *box)
{
    struct { int x, y; } point = { 1, 1 };
    void *args[1] = { &point };
    return line_from_char(box, invoke_int(box, "GetCharIndexFromPosition", 1, args));
}

int SendMessageA(int hwnd, int msg, int wparam, int lparam)
{
    (void)lparam;
    MonoObject *box = control_from_handle(hwnd);
    if (!box)
        return 0;
    switch (msg) {
    case EM_GETLINECOUNT:
        return line_from_char(box, invoke_int(box, "get_TextLength", 0, NULL)) + 1;
    case EM_LINEINDEX:
        return line_index(box, wparam);
    case EM_LINELENGTH:
        return line_length(box, wparam);
    case EM_LINEFROMCHAR:
        return line_from_char(box, wparam);
    case EM_GETFIRSTVISIBLELINE:
        return first_visible_line(box);
    }
    return 0;
}

int LockWindowUpdate(int hwnd)
{
    (void)hwnd;
    return 1;
}

int GetDesktopWindow(void)
{
    return 0;
}
