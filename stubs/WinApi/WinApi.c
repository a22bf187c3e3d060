/* Stand-in for the Windows API calls the program makes (kernel32, shfolder, shell32, shlwapi,
   user32), for Linux. Mono reaches it through the dllmap in each assembly's .config file.
   Only the called functions, doing the real work here: ini files, folders, disk space, processes.
   Windows paths arrive as given: the drive letter goes, backslashes become slashes, and each part
   is matched without regard to case, as MONO_IOMAP=all does for the managed code. */
#define _GNU_SOURCE
#include <ctype.h>
#include <dirent.h>
#include <errno.h>
#include <fcntl.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/stat.h>
#include <sys/statfs.h>
#include <sys/statvfs.h>
#include <sys/wait.h>
#include <time.h>
#include <unistd.h>

#define MAX_PATH 260

static void unix_path(const char *win, char *out, size_t size)
{
    char *part, *end, saved, first;
    struct stat st;
    DIR *dir;
    struct dirent *entry;
    if (isalpha((unsigned char)win[0]) && win[1] == ':') win += 2;
    snprintf(out, size, "%s", win);
    for (char *c = out; *c; c++) if (*c == '\\') *c = '/';
    for (part = out; *part; part = end) {
        while (*part == '/') part++;
        end = part + strcspn(part, "/");
        if (end == part) break;
        saved = *end;
        *end = 0;
        if (stat(out, &st) != 0) {
            first = *part;
            *part = 0;
            dir = opendir(part == out ? "." : out);
            *part = first;
            entry = NULL;
            while (dir && (entry = readdir(dir)) && strcasecmp(entry->d_name, part) != 0) ;
            if (entry) memcpy(part, entry->d_name, end - part);
            if (dir) closedir(dir);
            if (!entry) { *end = saved; return; }
        }
        *end = saved;
    }
}

/* ---- ini files: kernel32 GetPrivateProfileStringA, GetPrivateProfileIntA, WritePrivateProfileStringA ---- */

typedef struct { char **lines; int count; int crlf; } IniFile;

static void ini_load(const char *file, IniFile *ini, char *path)
{
    char *line = NULL;
    size_t cap = 0;
    ssize_t len;
    FILE *f;
    ini->lines = NULL; ini->count = 0; ini->crlf = 1;
    unix_path(file, path, 4096);
    if (!(f = fopen(path, "r"))) return;
    while ((len = getline(&line, &cap, f)) >= 0) {
        if (len && line[len - 1] == '\n') { line[--len] = 0; if (ini->count == 0) ini->crlf = 0; }
        if (len && line[len - 1] == '\r') { line[--len] = 0; if (ini->count == 0) ini->crlf = 1; }
        ini->lines = realloc(ini->lines, (ini->count + 1) * sizeof(char *));
        ini->lines[ini->count++] = strdup(line);
    }
    free(line);
    fclose(f);
}

static int ini_save(const char *path, IniFile *ini)
{
    FILE *f = fopen(path, "w");
    if (!f) return 0;
    for (int i = 0; i < ini->count; i++) fprintf(f, "%s%s", ini->lines[i], ini->crlf ? "\r\n" : "\n");
    return fclose(f) == 0;
}

static void ini_free(IniFile *ini)
{
    for (int i = 0; i < ini->count; i++) free(ini->lines[i]);
    free(ini->lines);
}

/* The name of a "[section]" line, or NULL; the text is the line's own, up to the ']'. */
static char *section_name(const char *line, char *name, size_t size)
{
    const char *end;
    while (isspace((unsigned char)*line)) line++;
    if (*line != '[') return NULL;
    line++;
    end = strchr(line, ']');
    if (!end) end = line + strlen(line);
    snprintf(name, size, "%.*s", (int)(end - line), line);
    return name;
}

/* Splits "key = value" into trimmed key and value; 0 for blank lines, comments and sections. */
static int key_line(const char *line, char *key, size_t size, const char **value)
{
    const char *eq, *end;
    while (isspace((unsigned char)*line)) line++;
    if (!*line || *line == ';' || *line == '[') return 0;
    eq = strchr(line, '=');
    end = eq ? eq : line + strlen(line);
    while (end > line && isspace((unsigned char)end[-1])) end--;
    snprintf(key, size, "%.*s", (int)(end - line), line);
    *value = "";
    if (eq) for (*value = eq + 1; isspace((unsigned char)**value); (*value)++) ;
    return 1;
}

/* Line of the section header (or -1) and the line where the section ends. */
static int find_section(IniFile *ini, const char *section, int *end)
{
    char name[1024];
    int start = -1;
    for (int i = 0; i < ini->count; i++) {
        if (!section_name(ini->lines[i], name, sizeof name)) continue;
        if (start >= 0) { *end = i; return start; }
        if (strcasecmp(name, section) == 0) start = i;
    }
    *end = ini->count;
    return start;
}

static int find_key(IniFile *ini, int start, int end, const char *key)
{
    char name[1024];
    const char *value;
    for (int i = start + 1; i < end; i++)
        if (key_line(ini->lines[i], name, sizeof name, &value) && strcasecmp(name, key) == 0) return i;
    return -1;
}

/* A cut text ends before a character, not inside its UTF-8 bytes. */
static size_t whole_characters(const char *text, size_t len)
{
    while (len && (text[len] & 0xC0) == 0x80) len--;
    return len;
}

/* Appends a name to a list of null-terminated names. What does not fit is cut off at size - 2,
   followed by two nulls. */
static int list_add(char *buffer, unsigned int size, unsigned int *used, const char *name)
{
    size_t len = strlen(name);
    if (*used + len + 2 > size) {
        if (size >= 2) {
            size_t room = *used < size - 2 ? whole_characters(name, size - 2 - *used) : 0;
            memcpy(buffer + *used, name, room);
            memset(buffer + *used + room, 0, size - *used - room);
            *used = size - 2;
        }
        return 0;
    }
    memcpy(buffer + *used, name, len + 1);
    *used += len + 1;
    buffer[*used] = 0;
    return 1;
}

unsigned int GetPrivateProfileStringA(const char *section, const char *key, const char *fallback,
                                      char *buffer, unsigned int size, const char *file)
{
    IniFile ini;
    char path[4096], name[1024];
    const char *value = NULL;
    unsigned int used = 0;
    size_t len;
    int start, end, line;
    if (!buffer || size == 0) return 0;
    buffer[0] = 0;
    if (size > 1) buffer[1] = 0;
    ini_load(file ? file : "", &ini, path);
    if (!section) {
        for (int i = 0; i < ini.count; i++)
            if (section_name(ini.lines[i], name, sizeof name) && !list_add(buffer, size, &used, name)) break;
        ini_free(&ini);
        return used;
    }
    start = find_section(&ini, section, &end);
    if (!key) {
        for (int i = start + 1; start >= 0 && i < end; i++)
            if (key_line(ini.lines[i], name, sizeof name, &value) && !list_add(buffer, size, &used, name)) break;
        ini_free(&ini);
        return used;
    }
    line = start >= 0 ? find_key(&ini, start, end, key) : -1;
    if (line >= 0) {
        key_line(ini.lines[line], name, sizeof name, &value);
        len = strlen(value);
        while (len && isspace((unsigned char)value[len - 1])) len--;
        if (len >= 2 && (value[0] == '"' || value[0] == '\'') && value[len - 1] == value[0]) { value++; len -= 2; }
    } else {
        value = fallback ? fallback : "";
        len = strlen(value);
        while (len && value[len - 1] == ' ') len--;
    }
    if (len > size - 1) len = whole_characters(value, size - 1);
    memcpy(buffer, value, len);
    buffer[len] = 0;
    ini_free(&ini);
    return (unsigned int)len;
}

unsigned int GetPrivateProfileIntA(const char *section, const char *key, int fallback, const char *file)
{
    char text[64], *c = text;
    long value;
    if (!section || !key || GetPrivateProfileStringA(section, key, "", text, sizeof text, file) == 0)
        return (unsigned int)fallback;
    while (isspace((unsigned char)*c)) c++;
    if ((c[0] == '0' && (c[1] == 'x' || c[1] == 'X')) || ((c[0] == '-' || c[0] == '+') && c[1] == '0' && (c[2] == 'x' || c[2] == 'X')))
        value = strtol(c, NULL, 16);
    else
        value = strtol(c, NULL, 10);
    return (unsigned int)value;
}

/* A null section (with null key and value) flushes: writes are on disk at once here. A null key
   removes the section, a null value the key. */
int WritePrivateProfileStringA(const char *section, const char *key, const char *value, const char *file)
{
    IniFile ini;
    char path[4096], name[1024], *line;
    const char *old;
    int start, end, at, changed = 1, ok = 1;
    if (!section) return !key && !value;
    if (!file) return 0;
    ini_load(file, &ini, path);
    start = find_section(&ini, section, &end);
    at = start >= 0 && key ? find_key(&ini, start, end, key) : -1;
    if (!key || !value) {
        int from = !key ? start : at, to = !key ? end : at + 1;
        changed = from >= 0;
        if (changed) {
            for (int i = from; i < to; i++) free(ini.lines[i]);
            memmove(ini.lines + from, ini.lines + to, (ini.count - to) * sizeof(char *));
            ini.count -= to - from;
        }
    } else {
        if (at >= 0) key_line(ini.lines[at], name, sizeof name, &old);
        line = malloc(strlen(at >= 0 ? name : key) + strlen(value) + 2);
        sprintf(line, "%s=%s", at >= 0 ? name : key, value);
        ini.lines = realloc(ini.lines, (ini.count + 2) * sizeof(char *));
        if (at >= 0) {
            free(ini.lines[at]);
            ini.lines[at] = line;
        } else if (start >= 0) {
            for (at = end; at > start + 1 && strspn(ini.lines[at - 1], " \t") == strlen(ini.lines[at - 1]); at--) ;
            memmove(ini.lines + at + 1, ini.lines + at, (ini.count - at) * sizeof(char *));
            ini.lines[at] = line;
            ini.count++;
        } else {
            ini.lines[ini.count] = malloc(strlen(section) + 3);
            sprintf(ini.lines[ini.count++], "[%s]", section);
            ini.lines[ini.count++] = line;
        }
    }
    if (changed) ok = ini_save(path, &ini);
    ini_free(&ini);
    return ok;
}

/* ---- folders and disks: shfolder/shell32 SHGetFolderPath(A), shlwapi PathIsNetworkPathA,
   kernel32 GetDiskFreeSpaceExA ---- */

#define CSIDL_COMMON_APPDATA 0x23
#define E_INVALIDARG ((long)(int)0x80070057)

/* Common application data is where Mono's Environment.GetFolderPath puts it on Linux. */
long SHGetFolderPathA(void *owner, int folder, void *token, unsigned int flags, char *path)
{
    if ((folder & 0xff) != CSIDL_COMMON_APPDATA) { if (path) path[0] = 0; return E_INVALIDARG; }
    snprintf(path, MAX_PATH, "%s", "/usr/share");
    return 0;
}
long SHGetFolderPath(void *owner, int folder, void *token, unsigned int flags, char *path)
    __attribute__((alias("SHGetFolderPathA")));

long PathIsNetworkPathA(const char *path)
{
    char local[4096];
    struct statfs fs;
    if (!path) return 0;
    if (path[0] == '\\' && path[1] == '\\') return 1;
    unix_path(path, local, sizeof local);
    if (statfs(local, &fs) != 0) return 0;
    switch ((unsigned int)fs.f_type) {
    case 0x6969: case 0x517B: case 0xFF534D42: case 0xFE534D42: case 0x564C: case 0x65735546:
        return 1; /* NFS, SMB, CIFS, SMB2, NCP, FUSE (sshfs and the like) */
    }
    return 0;
}

int GetDiskFreeSpaceExA(const char *directory, unsigned long long *available,
                        unsigned long long *total, unsigned long long *free_bytes)
{
    char local[4096];
    struct statvfs fs;
    unix_path(directory && *directory ? directory : ".", local, sizeof local);
    if (statvfs(local, &fs) != 0) return 0;
    if (available) *available = (unsigned long long)fs.f_bavail * fs.f_frsize;
    if (total) *total = (unsigned long long)fs.f_blocks * fs.f_frsize;
    if (free_bytes) *free_bytes = (unsigned long long)fs.f_bfree * fs.f_frsize;
    return 1;
}

/* ---- windows: user32 FindWindow, PostMessage. No Windows window exists here. ---- */

void *FindWindowA(const char *class_name, const char *window_name) { return NULL; }
void *FindWindow(const char *class_name, const char *window_name) __attribute__((alias("FindWindowA")));
int PostMessageA(void *window, unsigned int message, void *wparam, void *lparam) { return 0; }
int PostMessage(void *window, unsigned int message, void *wparam, void *lparam) __attribute__((alias("PostMessageA")));

/* ---- processes: kernel32 CreateProcessA, WaitForSingleObject, GetExitCodeProcess, CloseHandle,
   Sleep. The process handle is the child's pid. The caller declares PROCESS_INFORMATION as four
   32-bit integers. ---- */

typedef struct { int process, thread, process_id, thread_id; } ProcessInformation;
typedef struct { pid_t pid; int done, status; } Child;

#define THREAD_HANDLE 0x40000000
#define STILL_ACTIVE 259
#define INFINITE 0xFFFFFFFFu
#define WAIT_TIMEOUT 0x102
#define WAIT_FAILED 0xFFFFFFFFu

static Child children[64];

static Child *find_child(int handle)
{
    for (int i = 0; i < 64; i++) if (handle > 0 && children[i].pid == handle) return &children[i];
    return NULL;
}

/* Splits the command line by the Windows rules into argv[1..]; argv[0] is left free for mono. */
static char **split_command_line(const char *line)
{
    char **argv = calloc(strlen(line) / 2 + 3, sizeof(char *)), *arg;
    int argc = 1;
    while (*line) {
        int quoted = 0, slashes;
        while (*line == ' ' || *line == '\t') line++;
        if (!*line) break;
        arg = argv[argc++] = calloc(strlen(line) + 1, 1);
        while (*line && (quoted || (*line != ' ' && *line != '\t'))) {
            for (slashes = 0; *line == '\\'; line++) slashes++;
            if (*line == '"') {
                memset(arg, '\\', slashes / 2);
                arg += slashes / 2;
                if (slashes % 2) *arg++ = '"'; else quoted = !quoted;
                line++;
            } else {
                memset(arg, '\\', slashes);
                arg += slashes;
                if (*line) *arg++ = *line++;
            }
        }
    }
    return argv;
}

/* An .exe program is run with mono. */
int CreateProcessA(const char *application, char *command_line, int process_attributes,
                   int thread_attributes, int inherit_handles, unsigned int flags, int environment,
                   const char *directory, void *startup_info, ProcessInformation *information)
{
    char **argv = split_command_line(command_line ? command_line : ""), program[4096], folder[4096];
    size_t len;
    int pipe_ends[2], error = 0, slot;
    pid_t pid = -1;
    for (slot = 0; slot < 64 && children[slot].pid; slot++) ;
    if (slot < 64 && (application || argv[1]) && pipe2(pipe_ends, O_CLOEXEC) == 0) {
        unix_path(application ? application : argv[1], program, sizeof program);
        if (directory) unix_path(directory, folder, sizeof folder);
        len = strlen(program);
        if (!argv[1]) argv[1] = strdup(program);
        pid = fork();
        if (pid == 0) {
            if (directory && chdir(folder) != 0) error = errno;
            if (!error && len > 4 && strcasecmp(program + len - 4, ".exe") == 0) {
                argv[0] = "mono";
                argv[1] = program;
                if (access(program, R_OK) == 0) execvp("mono", argv);
            } else if (!error) {
                execvp(program, argv + 1);
            }
            if (!error) error = errno;
            if (write(pipe_ends[1], &error, sizeof error) < 0) _exit(127);
            _exit(127);
        }
        close(pipe_ends[1]);
        if (pid > 0 && read(pipe_ends[0], &error, sizeof error) > 0) {
            waitpid(pid, NULL, 0);
            pid = -1;
        }
        close(pipe_ends[0]);
    }
    for (int i = 1; argv[i]; i++) free(argv[i]);
    free(argv);
    if (pid <= 0) return 0;
    children[slot].pid = pid;
    children[slot].done = 0;
    information->process = pid;
    information->thread = pid | THREAD_HANDLE;
    information->process_id = information->thread_id = pid;
    return 1;
}

unsigned int WaitForSingleObject(int handle, unsigned int milliseconds)
{
    Child *child = find_child(handle);
    if (!child) return WAIT_FAILED;
    for (unsigned int waited = 0; !child->done; ) {
        pid_t done = waitpid(child->pid, &child->status, milliseconds == INFINITE ? 0 : WNOHANG);
        if (done == child->pid) child->done = 1;
        else if (done < 0 && errno != EINTR) return WAIT_FAILED;
        else if (done == 0 && waited >= milliseconds) return WAIT_TIMEOUT;
        else if (done == 0) { usleep(10000); waited += 10; }
    }
    return 0;
}

int GetExitCodeProcess(int handle, unsigned int *exit_code)
{
    Child *child = find_child(handle);
    if (!child) return 0;
    if (!child->done && waitpid(child->pid, &child->status, WNOHANG) == child->pid) child->done = 1;
    *exit_code = !child->done ? STILL_ACTIVE
               : WIFEXITED(child->status) ? (unsigned int)WEXITSTATUS(child->status) : 128u + WTERMSIG(child->status);
    return 1;
}

/* A process handle is let go once its process has ended. */
int CloseHandle(int handle)
{
    Child *child;
    if (handle & THREAD_HANDLE) return find_child(handle & ~THREAD_HANDLE) != NULL;
    if (!(child = find_child(handle))) return 0;
    if (child->done || waitpid(child->pid, &child->status, WNOHANG) == child->pid) child->pid = 0;
    return 1;
}

void Sleep(unsigned int milliseconds)
{
    struct timespec time = { milliseconds / 1000, (milliseconds % 1000) * 1000000L };
    nanosleep(&time, NULL);
}
