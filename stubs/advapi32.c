/* Stand-in for the three registry functions of Windows' advapi32 that frmAbout declares
 * (RegOpenKeyExA, RegQueryValueExA, RegCloseKey); Windows' registry is not to be had here.
 * Values under HKEY_LOCAL_MACHINE are read from the text file named by REGISTRY_FILE, one a
 * line: key path|value name|data. Data written dword:XXXXXXXX is a REG_DWORD, any other a REG_SZ.
 * Keys and names match without regard to case. The file is only read, as HKEY_LOCAL_MACHINE is by a
 * user without administrator rights, so a key asked for with any write right is refused. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

#define HKEY_LOCAL_MACHINE ((int)0x80000002)
#define ERROR_FILE_NOT_FOUND 2
#define ERROR_ACCESS_DENIED 5
#define ERROR_INVALID_HANDLE 6
#define ERROR_MORE_DATA 234
#define REG_SZ 1
#define REG_DWORD 4
#define MAX_KEYS 16
/* KEY_SET_VALUE, KEY_CREATE_SUB_KEY, KEY_CREATE_LINK, DELETE, WRITE_DAC and WRITE_OWNER */
#define WRITE_RIGHTS 0xD0026

static char *open_keys[MAX_KEYS];

/* The key path that a handle stands for, or NULL for a handle that is not open. */
static char *open_key(int hKey)
{
    return hKey >= 1 && hKey <= MAX_KEYS ? open_keys[hKey - 1] : NULL;
}

/* Looks for the line of key (and of name, unless NULL), copies its data; says whether found. */
static int find_value(const char *key, const char *name, char *data, size_t size)
{
    const char *path = getenv("REGISTRY_FILE");
    FILE *file = path ? fopen(path, "r") : NULL;
    char line[2048];
    int found = 0;
    if (!file)
        return 0;
    while (!found && fgets(line, sizeof line, file)) {
        char *line_name, *line_data;
        line[strcspn(line, "\r\n")] = '\0';
        line_name = strchr(line, '|');
        if (!line_name || !(line_data = strchr(line_name + 1, '|')))
            continue;
        *line_name++ = '\0';
        *line_data++ = '\0';
        if (strcasecmp(line, key) == 0 && (!name || strcasecmp(line_name, name) == 0)) {
            found = 1;
            if (data)
                snprintf(data, size, "%s", line_data);
        }
    }
    fclose(file);
    return found;
}

int RegOpenKeyExA(int hKey, const char *lpSubKey, int ulOptions, int samDesired, int *phkResult)
{
    int i;
    if (hKey != HKEY_LOCAL_MACHINE || !lpSubKey || !find_value(lpSubKey, NULL, NULL, 0))
        return ERROR_FILE_NOT_FOUND;
    if (samDesired & WRITE_RIGHTS)
        return ERROR_ACCESS_DENIED;
    for (i = 0; i < MAX_KEYS; i++) {
        if (!open_keys[i]) {
            open_keys[i] = strdup(lpSubKey);
            *phkResult = i + 1;
            return 0;
        }
    }
    return ERROR_FILE_NOT_FOUND;
}

int RegQueryValueExA(int hKey, const char *lpValueName, int lpReserved, int *lpType, char *lpData, int *lpcbData)
{
    char data[2048];
    unsigned char bytes[2048];
    int size, type;
    if (!open_key(hKey))
        return ERROR_INVALID_HANDLE;
    if (!find_value(open_key(hKey), lpValueName ? lpValueName : "", data, sizeof data))
        return ERROR_FILE_NOT_FOUND;
    if (strncasecmp(data, "dword:", 6) == 0) {
        unsigned long value = strtoul(data + 6, NULL, 16);
        type = REG_DWORD;
        size = 4;
        for (int i = 0; i < 4; i++)
            bytes[i] = (unsigned char)(value >> (8 * i));
    } else {
        type = REG_SZ;
        size = (int)strlen(data) + 1;
        memcpy(bytes, data, size);
    }
    if (lpType)
        *lpType = type;
    if (lpData && *lpcbData < size) {
        *lpcbData = size;
        return ERROR_MORE_DATA;
    }
    if (lpData)
        memcpy(lpData, bytes, size);
    *lpcbData = size;
    return 0;
}

int RegCloseKey(int hKey)
{
    if (!open_key(hKey))
        return ERROR_INVALID_HANDLE;
    free(open_keys[hKey - 1]);
    open_keys[hKey - 1] = NULL;
    return 0;
}
