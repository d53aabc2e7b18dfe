/* Stand-in for the game, built as PlantsVsZombies.exe. It maps read-write memory over the fixed
   addresses that Trainner's Modify writes (0x400000 up to 0x6A5000), reserves a region below 2 GB
   for the kernel32 stand-in's VirtualAllocEx, shown in /proc/PID/maps as /memfd:VirtualAllocEx,
   and, when a display is there, shows a window titled by its first argument (the window comes
   first, so once the region is in maps the window is there too). It computes
   nothing and runs until it is killed. */
#define _GNU_SOURCE
#include <X11/Xatom.h>
#include <X11/Xlib.h>
#include <stdio.h>
#include <string.h>
#include <sys/mman.h>
#include <unistd.h>

int main(int argc, char **argv)
{
    const char *title = argc > 1 ? argv[1] : "Plants vs. Zombies";
    Display *d = XOpenDisplay(NULL);
    if (d) {
        Window w = XCreateSimpleWindow(d, DefaultRootWindow(d), 0, 0, 320, 200, 0, 0, WhitePixel(d, 0));
        long pid = getpid();
        XChangeProperty(d, w, XInternAtom(d, "_NET_WM_NAME", False), XInternAtom(d, "UTF8_STRING", False), 8,
                        PropModeReplace, (const unsigned char *)title, strlen(title));
        XChangeProperty(d, w, XInternAtom(d, "_NET_WM_PID", False), XA_CARDINAL, 32, PropModeReplace,
                        (const unsigned char *)&pid, 1);
        XMapWindow(d, w);
        XSync(d, False);
    }
    int fd = memfd_create("VirtualAllocEx", 0);
    if (mmap((void *)0x400000, 0x6A5000 - 0x400000, PROT_READ | PROT_WRITE,
             MAP_PRIVATE | MAP_ANONYMOUS | MAP_FIXED_NOREPLACE, -1, 0) == MAP_FAILED ||
        fd < 0 || ftruncate(fd, 1 << 20) < 0 ||
        mmap((void *)0x10000000, 1 << 20, PROT_READ | PROT_WRITE, MAP_SHARED | MAP_FIXED_NOREPLACE, fd, 0) == MAP_FAILED) {
        perror("PlantsVsZombies");
        return 1;
    }
    for (;;) {
        XEvent e;
        if (d)
            XNextEvent(d, &e);
        else
            pause();
    }
}
