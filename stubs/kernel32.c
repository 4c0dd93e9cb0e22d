/* Stand-in for the one kernel32.dll call the program makes, GetVolumeInformation: it answers
   with this machine's real serial of the file system that holds "/" (statvfs f_fsid) and that
   file system's longest name; the volume and file-system name buffers are left as given.
   Mapped from "kernel32.dll" by the <dllmap> lines of App.config. */
#include <sys/statvfs.h>

static int volume(int *serial, int *maxcomp, int *flags)
{
    struct statvfs s;
    if (statvfs("/", &s) != 0)
        return 0;
    if (serial)
        *serial = (int)(unsigned int)s.f_fsid;
    if (maxcomp)
        *maxcomp = (int)s.f_namemax;
    if (flags)
        *flags = 0;
    return 1;
}

int GetVolumeInformation(const char *root, char *volname, int volsize, int *serial,
                         int *maxcomp, int *flags, char *fsname, int fssize)
{
    return volume(serial, maxcomp, flags);
}

int GetVolumeInformationA(const char *root, char *volname, int volsize, int *serial,
                          int *maxcomp, int *flags, char *fsname, int fssize)
{
    return volume(serial, maxcomp, flags);
}
