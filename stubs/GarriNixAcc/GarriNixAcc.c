/*
 * Stand-in for GarriNixAcc.dll, the native access library that AgendaPrep binds with Declare.
 * Written in C because Declare binds to native code; built into libGarriNixAcc.so beside
 * AgendaPrep.exe. Only the members the program calls are here.
 * It stands for a licence server and always refuses (RWGet, RwMayReset), and for the shell
 * that would open the purchase page, a billing service: that address is only logged.
 */
#include <stdio.h>
#include <string.h>
#include <sys/stat.h>

#define RWOK 0
#define RWERROR -1
#define RWCP_TOTAL_COUNT 14

static char logPath[1024];
static char values[RWCP_TOTAL_COUNT][256];

/* Windows paths arrive with backslashes, which MONO_IOMAP does not mend for native code. */
static void slashes(char *s)
{
    for (; *s; s++)
        if (*s == '\\')
            *s = '/';
}

static int writeLine(const char *kind, const char *msg)
{
    FILE *f = logPath[0] ? fopen(logPath, "a") : NULL;

    fprintf(f ? f : stderr, "%s%s\n", kind, msg ? msg : "");
    if (f)
        fclose(f);
    return RWOK;
}

int RWAccStart(const char *appName, const char *keyName, const char *resPath, const char *setPath, int bugSwitch)
{
    char dir[900];

    snprintf(dir, sizeof dir, "%s", setPath ? setPath : ".");
    slashes(dir);
    mkdir(dir, 0755);
    snprintf(logPath, sizeof logPath, "%s/%s.log", dir, appName && appName[0] ? appName : "GarriNixAcc");
    return RWOK;
}

int RWAccStop(void)
{
    logPath[0] = 0;
    return RWOK;
}

int RWBug(const char *msg)
{
    return writeLine("", msg);
}

int RWErr(const char *msg)
{
    return writeLine("ERROR: ", msg);
}

void RWSet(int index, const char *value)
{
    if (index >= 0 && index < RWCP_TOTAL_COUNT)
        snprintf(values[index], sizeof values[index], "%s", value ? value : "");
}

/* The licence check: this stand-in for a licence server always refuses. */
int RWGet(void)
{
    return RWERROR;
}

int RwMayReset(int index)
{
    return RWERROR;
}

void RWTitle(int index)
{
}

/* The UTF-16 address that the shell would open; its length is not passed, so it ends at the
   first code unit that is not printable ASCII. It is logged and nothing is contacted. */
int RWDoExecuteOpen(const unsigned char *command)
{
    char address[2048];
    size_t n = 0;

    while (command && n < sizeof address - 1 && command[2 * n + 1] == 0
           && command[2 * n] >= 0x20 && command[2 * n] < 0x7f) {
        address[n] = (char)command[2 * n];
        n++;
    }
    address[n] = 0;
    return writeLine("RWDoExecuteOpen: ", address);
}
