/* Windows' file-name rules for the native stand-ins: see winpath.c. */
#include <dirent.h>
#include <stdio.h>
#include <string.h>
#include <strings.h>
#include <sys/stat.h>

/* Writes into out the path with "\" turned into "/" and each existing part of it spelled as on
 * disk; a part that does not exist (a file to be created) is kept as written. */
static void win_path(const char *in, char *out, size_t size)
{
    char buf[4096];
    size_t n = strlen(in);
    if (n >= sizeof buf || n >= size) { snprintf(out, size, "%s", in); return; }
    for (size_t i = 0; i <= n; i++) buf[i] = in[i] == '\\' ? '/' : in[i];
    out[0] = '\0';
    char *save = NULL, *part = strtok_r(buf, "/", &save);
    int found = 1;
    if (buf[0] != '/' && in[0] != '\\' && in[0] != '/') strcpy(out, ".");
    while (part) {
        char cand[4096];
        snprintf(cand, sizeof cand, "%s/%s", out, part);
        struct stat st;
        if (found && stat(cand, &st) != 0) {
            DIR *d = opendir(out[0] ? out : "/");
            struct dirent *e;
            found = 0;
            while (d && (e = readdir(d))) {
                if (strcasecmp(e->d_name, part) == 0) { part = e->d_name; found = 1; break; }
            }
            snprintf(cand, sizeof cand, "%s/%s", out, part);
            if (d) closedir(d);
        }
        snprintf(out, size, "%s", cand);
        part = strtok_r(NULL, "/", &save);
    }
    if (strncmp(out, "./", 2) == 0) memmove(out, out + 2, strlen(out + 2) + 1);
}

