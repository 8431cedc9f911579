/* Stand-in for the few user32/shell32 calls of both programs (mapped by dllmap in each
   program's .exe.config). Mono's windows have no system menu, so removing its Close item
   has nothing to do; IsUserAnAdmin answers from the real user's groups. */
#include <grp.h>
#include <string.h>
#include <unistd.h>

void *GetSystemMenu(void *hWnd, int bRevert) { return hWnd; }

int RemoveMenu(void *hMenu, int nPosition, int wFlags) { return hMenu != 0; }

int IsUserAnAdmin(void)
{
    static const char *admins[] = { "root", "sudo", "adm", "wheel" };
    gid_t groups[256];
    int n = getgroups(256, groups);
    if (geteuid() == 0) return 1;
    for (int i = 0; i < n; i++) {
        struct group *g = getgrgid(groups[i]);
        for (int j = 0; g && j < 4; j++)
            if (strcmp(g->gr_name, admins[j]) == 0) return 1;
    }
    return 0;
}
