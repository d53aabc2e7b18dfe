/* Stand-in for kernel32.dll on Linux: the four functions Trainner calls, over /proc.
   A handle is the process id. VirtualAllocEx hands out pages of the region that the game
   stand-in (game.c) reserves for it; the first 8 bytes of that region keep the cursor. */
#include <fcntl.h>
#include <signal.h>
#include <stdint.h>
#include <stdio.h>
#include <string.h>
#include <unistd.h>

intptr_t OpenProcess(uint32_t access, int inherit, uint32_t pid)
{
    return kill(pid, 0) == 0 ? pid : 0;
}

int CloseHandle(intptr_t handle)
{
    return 1;
}

static int memory(intptr_t process)
{
    char path[64];
    snprintf(path, sizeof path, "/proc/%d/mem", (int)process);
    return open(path, O_RDWR);
}

int WriteProcessMemory(intptr_t process, intptr_t address, const void *buffer, size_t size, size_t *written)
{
    int fd = memory(process);
    ssize_t n = fd < 0 ? -1 : pwrite(fd, buffer, size, address);
    if (fd >= 0)
        close(fd);
    if (written)
        *written = n < 0 ? 0 : n;
    return n == (ssize_t)size;
}

intptr_t VirtualAllocEx(intptr_t process, intptr_t address, size_t size, uint32_t type, uint32_t protect)
{
    char path[64], line[512];
    unsigned long start = 0, end = 0, cursor = 0, page = sysconf(_SC_PAGESIZE);
    snprintf(path, sizeof path, "/proc/%d/maps", (int)process);
    /* A process that was just started may not have reserved the region yet: wait 5 s at most. */
    for (int tries = 0; !start && tries < 50; tries++) {
        FILE *maps = fopen(path, "r");
        while (maps && fgets(line, sizeof line, maps))
            if (strstr(line, "/memfd:VirtualAllocEx"))
                sscanf(line, "%lx-%lx", &start, &end);
        if (maps)
            fclose(maps);
        if (!start)
            usleep(100000);
    }
    int fd = start ? memory(process) : -1;
    if (fd < 0 || pread(fd, &cursor, sizeof cursor, start) != sizeof cursor) {
        if (fd >= 0)
            close(fd);
        return 0;
    }
    if (!cursor)
        cursor = start + page;
    size = (size + page - 1) / page * page;
    intptr_t result = cursor + size <= end ? (intptr_t)cursor : 0;
    cursor += size;
    if (result)
        pwrite(fd, &cursor, sizeof cursor, start);
    close(fd);
    return result;
}
