/* Stand-in for the Windows DLLs that Main calls: shell32 (ExtractIconEx), user32 (DestroyIcon)
   and uxtheme (SetWindowTheme), built as libshell32.so, libuser32.so and libuxtheme.so.
   Under Mono an icon handle is a libgdiplus image, which Icon.FromHandle accepts. */
#include <iconv.h>
#include <string.h>

extern int GdipLoadImageFromFile(const char *utf16path, void **image);
extern int GdipDisposeImage(void *image);

/* Loads the icon file named (Declare Auto passes it as UTF-8, backslashes read as slashes)
   and hands it back as the small icon. Returns the number of icons extracted. */
int ExtractIconEx(const char *file, int index, void **large, void **small, unsigned int count)
{
    char path[4096], wide[8192] = {0};
    char *in = path, *out = wide;
    size_t inleft, outleft = sizeof wide - 2;
    iconv_t cd;
    if (!small || !count || strlen(file) >= sizeof path)
        return 0;
    strcpy(path, file);
    for (char *p = path; *p; p++)
        if (*p == '\\')
            *p = '/';
    inleft = strlen(path);
    cd = iconv_open("UTF-16LE", "UTF-8");
    iconv(cd, &in, &inleft, &out, &outleft);
    iconv_close(cd);
    *small = 0;
    return GdipLoadImageFromFile(wide, small) == 0 ? 1 : 0;
}

int DestroyIcon(void *icon)
{
    return GdipDisposeImage(icon) == 0;
}

/* There are no visual styles to choose from here. */
int SetWindowTheme(void *window, const char *app, const char *list)
{
    return 0;
}
