/* Stand-in for Disk_VC.dll, the disk-id reader 004 and 014 declare (GetDiskID() As String), for Mono on Linux.
   It answers the id of the file system that holds "/" (statvfs f_fsid; ext4 derives it from the file system's
   UUID), or /etc/machine-id where that id is 0, as an upper-case hex string. It only reads the id: it has no part
   in the registration check. Built as an ELF shared object named Disk_VC.dll, the file name 004's frmLogin looks for
   beside the exe and the name Mono loads for Declare ... Lib "Disk_VC.dll". The string is malloc'ed: Mono frees a
   returned string with free(). */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/statvfs.h>

char *GetDiskID(void)
{
    char id[64] = "";
    struct statvfs st;
    size_t i;
    if (statvfs("/", &st) == 0 && st.f_fsid != 0) {
        snprintf(id, sizeof id, "%lX", (unsigned long)st.f_fsid);
    } else {
        FILE *f = fopen("/etc/machine-id", "r");
        if (f) {
            if (!fgets(id, sizeof id, f)) id[0] = 0;
            fclose(f);
        }
        id[strcspn(id, "\r\n")] = 0;
        for (i = 0; id[i]; i++) id[i] = (char)toupper((unsigned char)id[i]);
    }
    return strdup(id);
}
