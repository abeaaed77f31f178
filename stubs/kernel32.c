/* Stand-in for Windows' kernel32, built as libkernel32.so for Mono. It carries only the functions
   PentaChrome calls and does their work through /proc: a handle is the process id with, when
   memory reading was asked for, an open /proc/PID/mem. */
#include <fcntl.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <unistd.h>

#define PROCESS_VM_READ 0x10

struct handle { int pid; int mem; };

void *OpenProcess(unsigned desiredAccess, int inherit, int pid)
{
    char path[64];
    struct handle *h;
    snprintf(path, sizeof path, "/proc/%d", pid);
    if (pid <= 0 || access(path, F_OK) != 0)
        return NULL;
    h = malloc(sizeof *h);
    h->pid = pid;
    h->mem = -1;
    if (desiredAccess & PROCESS_VM_READ) {
        snprintf(path, sizeof path, "/proc/%d/mem", pid);
        if ((h->mem = open(path, O_RDONLY)) < 0) {
            free(h);
            return NULL;
        }
    }
    return h;
}

int QueryFullProcessImageName(struct handle *h, int flags, char *exeName, int *size)
{
    char path[64];
    ssize_t n;
    if (!h || *size <= 0)
        return 0;
    snprintf(path, sizeof path, "/proc/%d/exe", h->pid);
    if ((n = readlink(path, exeName, *size - 1)) < 0)
        return 0;
    exeName[n] = 0;
    *size = (int)n;
    return 1;
}

int ReadProcessMemory(struct handle *h, void *address, void *buffer, size_t size, size_t *read)
{
    ssize_t n;
    if (!h || h->mem < 0)
        return 0;
    n = pread(h->mem, buffer, size, (off_t)(uintptr_t)address);
    if (read)
        *read = n < 0 ? 0 : (size_t)n;
    return n == (ssize_t)size;
}

int CloseHandle(struct handle *h)
{
    if (!h)
        return 0;
    if (h->mem >= 0)
        close(h->mem);
    free(h);
    return 1;
}
