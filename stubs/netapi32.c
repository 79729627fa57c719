/* Stand-in for Windows' netapi32, which these machines lack: built as libnetapi32.so only off
   Windows. NetServerEnum lists the computers named in $STUBS_ROOT/etc/hosts (STUBS_ROOT defaults
   to /): the first name on each line that is neither blank nor a comment, in file order. */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

/* As Form1 marshals _SERVER_INFO_100: an Int32 platform id, then a pointer to a UTF-16 name. */
typedef struct {
    int32_t platform_id;
    uint16_t *name;
} server_info_100;

int NetServerEnum(void *servername, int level, void **bufptr, int prefmaxlen, int *entriesread,
                  int *totalentries, int servertype, void *domain, void *resumehandle)
{
    char path[4096], line[4096], names[256][256];
    const char *root = getenv("STUBS_ROOT");
    int count = 0, i;
    size_t size = 0, j;
    snprintf(path, sizeof path, "%s/etc/hosts", root && *root ? root : "/");
    FILE *hosts = fopen(path, "r");
    if (!hosts)
        return 53; /* ERROR_BAD_NETPATH */
    while (count < 256 && fgets(line, sizeof line, hosts)) {
        line[strcspn(line, "#")] = '\0';
        if (strtok(line, " \t\r\n") == NULL) /* the address */
            continue;
        char *name = strtok(NULL, " \t\r\n");
        if (name == NULL)
            continue;
        snprintf(names[count], sizeof names[count], "%s", name);
        size += sizeof(server_info_100) + (strlen(names[count]) + 1) * sizeof(uint16_t);
        count++;
    }
    fclose(hosts);
    /* One buffer: the array of entries, then the names that they point to. */
    server_info_100 *entries = malloc(size ? size : 1);
    uint16_t *text = (uint16_t *)(entries + count);
    for (i = 0; i < count; i++) {
        entries[i].platform_id = 500;
        entries[i].name = text;
        for (j = 0; j <= strlen(names[i]); j++)
            *text++ = (unsigned char)names[i][j];
    }
    *bufptr = entries;
    *entriesread = *totalentries = count;
    return 0;
}

/* Frees a buffer that NetServerEnum returned. */
long long NetApiBufferFree(void *buffer)
{
    free(buffer);
    return 0;
}
