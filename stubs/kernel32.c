/* Stand-in for kernel32.dll's two INI calls, for Mono on Linux, on GLib's GKeyFile. */
#include <glib.h>
#include <string.h>

int GetPrivateProfileStringA(const char *section, const char *key, const char *def, char *buf, int size, const char *file)
{
    GKeyFile *kf = g_key_file_new();
    gchar *value = g_key_file_load_from_file(kf, file, 0, NULL) ? g_key_file_get_value(kf, section, key, NULL) : NULL;
    const char *found = value ? value : def;
    int n = MIN((int) strlen(found), size - 1);
    memcpy(buf, found, n);
    buf[n] = 0;
    g_free(value);
    g_key_file_free(kf);
    return n;
}

int WritePrivateProfileStringA(const char *section, const char *key, const char *value, const char *file)
{
    GKeyFile *kf = g_key_file_new();
    int ok = !g_file_test(file, G_FILE_TEST_EXISTS) || g_key_file_load_from_file(kf, file, G_KEY_FILE_KEEP_COMMENTS, NULL);
    if (ok) {
        g_key_file_set_value(kf, section, key, value);
        ok = g_key_file_save_to_file(kf, file, NULL);
    }
    g_key_file_free(kf);
    return ok;
}
