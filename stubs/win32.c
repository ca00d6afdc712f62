/* Stand-in for the Windows DLLs kernel32 and shell32, which are not here: only the entries that
 * Junk Cleaner declares, done with the Linux mount table, statvfs and plain file calls.
 * src/app.config maps the DLL names to this library for Mono. */
#define _GNU_SOURCE
#include <dirent.h>
#include <errno.h>
#include <fcntl.h>
#include <ftw.h>
#include <libgen.h>
#include <mntent.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <sys/statvfs.h>
#include <unistd.h>

/* ---- kernel32 ---- */

static int in_list(const char *s, const char *const *list) {
    for (; *list; list++)
        if (strcmp(s, *list) == 0) return 1;
    return 0;
}

/* 1 when the block device behind a mount says it is removable. */
static int removable(const char *dev) {
    char name[256], path[300];
    if (strncmp(dev, "/dev/", 5) != 0) return 0;
    snprintf(name, sizeof name, "%s", dev + 5);
    for (int n = strlen(name); n > 0; n--) {
        snprintf(path, sizeof path, "/sys/block/%.*s/removable", n, name);
        FILE *f = fopen(path, "r");
        if (f) {
            int c = fgetc(f);
            fclose(f);
            return c == '1';
        }
    }
    return 0;
}

int GetDriveTypeA(const char *root) {
    static const char *const pseudo[] = {"proc", "sysfs", "cgroup", "cgroup2", "devpts", "devtmpfs",
        "mqueue", "debugfs", "securityfs", "pstore", "bpf", "tracefs", "configfs", "fusectl",
        "hugetlbfs", "autofs", "binfmt_misc", "nsfs", "rpc_pipefs", "efivarfs", 0};
    static const char *const network[] = {"nfs", "nfs4", "cifs", "smbfs", "smb3", "ncpfs", "afs",
        "9p", "fuse.sshfs", "ceph", "glusterfs", 0};
    static const char *const cd[] = {"iso9660", "udf", 0};
    static const char *const ram[] = {"tmpfs", "ramfs", 0};
    char dir[4096];
    int type = 1;
    if (!root) return 1;
    snprintf(dir, sizeof dir, "%s", root);
    for (size_t n = strlen(dir); n > 1 && dir[n - 1] == '/'; n--) dir[n - 1] = 0;
    FILE *f = setmntent("/proc/self/mounts", "r");
    if (!f) return 0;
    struct mntent *m;
    /* The last entry for a mount point is the one in force. */
    while ((m = getmntent(f)) != NULL) {
        if (strcmp(m->mnt_dir, dir) != 0) continue;
        if (in_list(m->mnt_type, pseudo)) type = 0;
        else if (in_list(m->mnt_type, network)) type = 4;
        else if (in_list(m->mnt_type, cd)) type = 5;
        else if (in_list(m->mnt_type, ram)) type = 6;
        else if (removable(m->mnt_fsname)) type = 2;
        else type = 3;
    }
    endmntent(f);
    return type;
}

int GetDiskFreeSpaceExA(const char *dir, int64_t *freeToCaller, int64_t *total, int64_t *totalFree) {
    struct statvfs s;
    if (!dir || statvfs(dir, &s) != 0) return 0;
    if (freeToCaller) *freeToCaller = (int64_t)s.f_bavail * s.f_frsize;
    if (total) *total = (int64_t)s.f_blocks * s.f_frsize;
    if (totalFree) *totalFree = (int64_t)s.f_bfree * s.f_frsize;
    return 1;
}

/* ---- shell32 ---- */

#define FO_MOVE 1
#define FO_DELETE 3
#define FOF_ALLOWUNDO 0x40

typedef struct {
    void *hwnd;
    int32_t wFunc;
    const char *pFrom;
    const char *pTo;
    int16_t fFlags;
    int32_t fAnyOperationsAborted;
    void *hNameMappings;
    const char *lpszProgressTitle;
} SHFILEOPSTRUCTA;

typedef struct {
    int32_t cbSize;
    int32_t fMask;
    void *hwnd;
    const char *lpVerb;
    const char *lpFile;
    const char *lpParameters;
    const char *lpDirectory;
    int32_t nShow;
    void *hInstApp;
    void *lpIDList;
    const char *lpClass;
    void *hkeyClass;
    int32_t dwHotKey;
    void *hIcon;
    void *hProcess;
} SHELLEXECUTEINFOA;

static int remove_entry(const char *path, const struct stat *st, int flag, struct FTW *ftw) {
    (void)st; (void)flag; (void)ftw;
    return remove(path);
}

static int remove_tree(const char *path) {
    return nftw(path, remove_entry, 16, FTW_DEPTH | FTW_PHYS);
}

/* Copies a file or folder tree, for a move across file systems. */
static int copy_tree(const char *from, const char *to) {
    struct stat st;
    if (lstat(from, &st) != 0) return -1;
    if (S_ISDIR(st.st_mode)) {
        if (mkdir(to, st.st_mode & 07777) != 0) return -1;
        DIR *d = opendir(from);
        if (!d) return -1;
        struct dirent *e;
        int rc = 0;
        char a[4096], b[4096];
        while (rc == 0 && (e = readdir(d)) != NULL) {
            if (strcmp(e->d_name, ".") == 0 || strcmp(e->d_name, "..") == 0) continue;
            snprintf(a, sizeof a, "%s/%s", from, e->d_name);
            snprintf(b, sizeof b, "%s/%s", to, e->d_name);
            rc = copy_tree(a, b);
        }
        closedir(d);
        return rc;
    }
    int in = open(from, O_RDONLY), out = in < 0 ? -1 : open(to, O_WRONLY | O_CREAT | O_EXCL, st.st_mode & 07777);
    char buf[65536];
    ssize_t n = 0;
    while (out >= 0 && (n = read(in, buf, sizeof buf)) > 0)
        if (write(out, buf, n) != n) { n = -1; break; }
    if (in >= 0) close(in);
    if (out >= 0) close(out);
    return (in < 0 || out < 0 || n < 0) ? -1 : 0;
}

/* Moves a file or folder into a folder, keeping its name; a name taken there gets " (N)". */
static int move_into(const char *from, const char *folder) {
    char copy[4096], to[4096];
    struct stat st;
    snprintf(copy, sizeof copy, "%s", from);
    const char *name = basename(copy);
    snprintf(to, sizeof to, "%s/%s", folder, name);
    for (int i = 2; lstat(to, &st) == 0; i++)
        snprintf(to, sizeof to, "%s/%s (%d)", folder, name, i);
    if (rename(from, to) == 0) return 0;
    if (errno != EXDEV || copy_tree(from, to) != 0) return -1;
    return remove_tree(from);
}

static void trash_folder(char *out, size_t size) {
    const char *home = getenv("HOME");
    snprintf(out, size, "%s/.local/share/Trash/files", home ? home : "");
}

static void make_folders(const char *path) {
    char p[4096];
    snprintf(p, sizeof p, "%s", path);
    for (char *s = p + 1; *s; s++)
        if (*s == '/') { *s = 0; mkdir(p, 0700); *s = '/'; }
    mkdir(p, 0700);
}

/* The program builds Windows paths with "\": here they take "/". */
static void unix_path(char *out, size_t size, const char *path) {
    snprintf(out, size, "%s", path ? path : "");
    for (char *s = out; *s; s++)
        if (*s == '\\') *s = '/';
}

int SHFileOperationA(SHFILEOPSTRUCTA *op) {
    char trash[4096], from[4096], to[4096];
    struct stat st;
    if (!op) return 1;
    unix_path(from, sizeof from, op->pFrom);
    unix_path(to, sizeof to, op->pTo);
    if (lstat(from, &st) != 0) return 2;
    if (op->wFunc == FO_MOVE) {
        if (stat(to, &st) != 0 || !S_ISDIR(st.st_mode)) return 3;
        return move_into(from, to) == 0 ? 0 : 5;
    }
    if (op->wFunc != FO_DELETE) return 1;
    if (op->fFlags & FOF_ALLOWUNDO) {
        trash_folder(trash, sizeof trash);
        make_folders(trash);
        return move_into(from, trash) == 0 ? 0 : 5;
    }
    return remove_tree(from) == 0 ? 0 : 5;
}

int SHEmptyRecycleBinA(void *hwnd, const char *root, int flags) {
    char trash[4096], path[4400];
    (void)hwnd; (void)root; (void)flags;
    trash_folder(trash, sizeof trash);
    DIR *d = opendir(trash);
    if (!d) return 0;
    struct dirent *e;
    while ((e = readdir(d)) != NULL) {
        if (strcmp(e->d_name, ".") == 0 || strcmp(e->d_name, "..") == 0) continue;
        snprintf(path, sizeof path, "%s/%s", trash, e->d_name);
        remove_tree(path);
    }
    closedir(d);
    return 0;
}

/* There is no shell properties window here: the request is printed on standard output. */
int ShellExecuteExA(SHELLEXECUTEINFOA *info) {
    if (!info || !info->lpVerb || !info->lpFile || strcmp(info->lpVerb, "properties") != 0) return 0;
    printf("properties: %s\n", info->lpFile);
    fflush(stdout);
    return 1;
}
