/* Stand-in for the preview host (Windows' screen saver settings dialog): opens a window of
   152 by 112 at 10,20, starts the command it is given with that window's id appended as the
   last argument, and ends when that command ends, with its exit code. */
#include <X11/Xlib.h>
#include <stdio.h>
#include <sys/wait.h>
#include <unistd.h>

int main(int argc, char **argv)
{
    Display *dpy = XOpenDisplay(NULL);
    char id[16], *args[argc + 1];
    int status;
    pid_t pid;
    if (!dpy || argc < 2) {
        fprintf(stderr, "usage: preview-host command [argument...]\n");
        return 2;
    }
    Window w = XCreateSimpleWindow(dpy, DefaultRootWindow(dpy), 10, 20, 152, 112, 0, 0,
                                   WhitePixel(dpy, DefaultScreen(dpy)));
    XMapWindow(dpy, w);
    XSync(dpy, False);
    snprintf(id, sizeof id, "%lu", w);
    for (int i = 1; i < argc; i++)
        args[i - 1] = argv[i];
    args[argc - 1] = id;
    args[argc] = NULL;
    pid = fork();
    if (pid == 0) {
        execvp(args[0], args);
        perror(args[0]);
        _exit(127);
    }
    waitpid(pid, &status, 0);
    return WIFEXITED(status) ? WEXITSTATUS(status) : 1;
}
