/* Stand-in for shell32.dll (Windows shell): only ShellExecuteA, which modIllus declares as
   ShellExecute (Integer handle and result, ANSI strings) for LoadFile, the update check and
   SplashPresenter. It hands the document or address to xdg-open when present (without waiting),
   otherwise reports it on standard error. It returns 33 (above 32: success) when the file exists
   or is an address, and 2 (ERROR_FILE_NOT_FOUND) when the file is missing. Windows paths are read
   as MONO_IOMAP does: backslashes become '/', and a relative or C:\ path is taken from the
   current directory. The verb, parameters, directory and show command are not used. */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/wait.h>
#include <unistd.h>

/* An address starts with a scheme of two or more characters and a colon (http:, mailto:);
   a single letter and a colon is a drive. */
static int is_address(const char *s)
{
    const char *p = s;
    if (!isalpha((unsigned char)*p)) return 0;
    while (isalnum((unsigned char)*p) || *p == '+' || *p == '-' || *p == '.') p++;
    return *p == ':' && p - s > 1;
}

int ShellExecuteA(int hwnd, const char *operation, const char *file, const char *parameters,
                  const char *directory, int show_cmd)
{
    char target[4096], message[4200];
    char *p;
    pid_t pid;

    if (file == NULL) return 2;
    snprintf(target, sizeof target, "%s", file);
    if (!is_address(file)) {
        for (p = target; *p; p++)
            if (*p == '\\') *p = '/';
        if (access(target, F_OK) != 0) return 2;
    }

    snprintf(message, sizeof message, "ShellExecute: no xdg-open to open %s\n", target);
    pid = fork();
    if (pid == 0) {
        /* The child starts xdg-open in a grandchild and leaves at once, so nothing waits for
           xdg-open and no zombie remains. */
        if (fork() == 0) {
            execlp("xdg-open", "xdg-open", target, (char *)NULL);
            ssize_t n = write(2, message, strlen(message));
            _exit(n < 0 ? 126 : 127);
        }
        _exit(0);
    }
    if (pid > 0) waitpid(pid, NULL, 0);
    return 33;
}
