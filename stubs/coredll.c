/*
 * Stand-in for the handheld device's coredll.dll: just the three registry calls that
 * Registry.WinApi declares, over a folder instead of the device registry. The folder named by
 * the environment variable COREDLL_REGISTRY holds one sub-folder a root key
 * (HKEY_CURRENT_USER, ...), keys are sub-folders below it, and each value is a file holding
 * its raw bytes. Built as libcoredll.so, which Mono loads for coredll.dll through
 * LD_LIBRARY_PATH.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>

#define ERROR_SUCCESS 0
#define ERROR_FILE_NOT_FOUND 2
#define ERROR_INVALID_HANDLE 6
#define ERROR_MORE_DATA 234
#define REG_BINARY 3
#define MAX_KEYS 64

static char *keys[MAX_KEYS];

static const char *root_folder(int hKey)
{
    switch ((unsigned int)hKey) {
    case 0x80000000: return "HKEY_CLASSES_ROOT";
    case 0x80000001: return "HKEY_CURRENT_USER";
    case 0x80000002: return "HKEY_LOCAL_MACHINE";
    case 0x80000003: return "HKEY_USERS";
    }
    return NULL;
}

int RegOpenKeyEx(int hKey, const char *lpSubKey, int ulOptions, int samDesired, int *phkResult)
{
    const char *base = getenv("COREDLL_REGISTRY");
    const char *root = root_folder(hKey);
    struct stat st;
    char *path, *p;
    int i;

    if (base == NULL || root == NULL)
        return ERROR_INVALID_HANDLE;
    path = malloc(strlen(base) + strlen(root) + strlen(lpSubKey ? lpSubKey : "") + 3);
    sprintf(path, "%s/%s/%s", base, root, lpSubKey ? lpSubKey : "");
    for (p = path; *p; p++)
        if (*p == '\\')
            *p = '/';
    for (i = 0; i < MAX_KEYS && keys[i] != NULL; i++)
        ;
    if (i == MAX_KEYS || stat(path, &st) != 0 || !S_ISDIR(st.st_mode)) {
        free(path);
        return ERROR_FILE_NOT_FOUND;
    }
    keys[i] = path;
    *phkResult = i + 1;
    return ERROR_SUCCESS;
}

/* The folder of a key that RegOpenKeyEx opened, or NULL for any other handle. */
static const char *key_path(int hKey)
{
    return hKey < 1 || hKey > MAX_KEYS ? NULL : keys[hKey - 1];
}

int RegCloseKey(int hKey)
{
    if (key_path(hKey) == NULL)
        return ERROR_INVALID_HANDLE;
    free(keys[hKey - 1]);
    keys[hKey - 1] = NULL;
    return ERROR_SUCCESS;
}

/* With no buffer, gives the value's size in lpcbData; with a buffer, fills it. */
int RegQueryValueEx(int hKey, const char *lpValueName, int lpReserved, int *lpType,
                    unsigned char *lpData, int *lpcbData)
{
    char path[4096];
    struct stat st;
    FILE *file;
    int size;

    if (key_path(hKey) == NULL)
        return ERROR_INVALID_HANDLE;
    snprintf(path, sizeof path, "%s/%s", key_path(hKey), lpValueName ? lpValueName : "");
    if (stat(path, &st) != 0 || !S_ISREG(st.st_mode))
        return ERROR_FILE_NOT_FOUND;
    size = (int)st.st_size;
    if (lpType != NULL)
        *lpType = REG_BINARY;
    if (lpData == NULL) {
        *lpcbData = size;
        return ERROR_SUCCESS;
    }
    if (*lpcbData < size) {
        *lpcbData = size;
        return ERROR_MORE_DATA;
    }
    file = fopen(path, "rb");
    if (file == NULL)
        return ERROR_FILE_NOT_FOUND;
    *lpcbData = (int)fread(lpData, 1, size, file);
    fclose(file);
    return ERROR_SUCCESS;
}
