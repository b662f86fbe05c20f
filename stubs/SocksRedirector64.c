/* Stand-in for the native SOCKS redirector SocksRedirector64.dll (a driver, not to be had here).
 * It redirects nothing: each SrApi entry point prints its call with its arguments to standard
 * output, or appends it to the file that SOCKSREDIRECTOR_LOG names, and returns 0. */
#include <stdarg.h>
#include <stdio.h>
#include <stdlib.h>

static void say(const char *format, ...)
{
    const char *path = getenv("SOCKSREDIRECTOR_LOG");
    FILE *out = path ? fopen(path, "a") : stdout;
    va_list args;
    if (!out)
        return;
    va_start(args, format);
    vfprintf(out, format, args);
    va_end(args);
    fputc('\n', out);
    if (path)
        fclose(out);
    else
        fflush(out);
}

int Initialize(const char *key, const char *ipport, const char *username, const char *password,
               const char *monitor_processname)
{
    say("Initialize(%s, %s, %s, %s, %s)", key, ipport, username, password, monitor_processname);
    return 0;
}

void PushMonitorProcess(const char *monitor_processname) { say("PushMonitorProcess(%s)", monitor_processname); }
void SkipIP(const char *ipmask) { say("SkipIP(%s)", ipmask); }
void SkipPort(int port) { say("SkipPort(%d)", port); }
int SRStart(void) { say("SRStart()"); return 0; }
void SRStop(void) { say("SRStop()"); }
void ProxyPort(int port) { say("ProxyPort(%d)", port); }
void ProxyIP(const char *ipv4) { say("ProxyIP(%s)", ipv4); }
void ProxyDomain(const char *domain) { say("ProxyDomain(%s)", domain); }
void EnableIPV6(void) { say("EnableIPV6()"); }
void ResetProxyChain(void) { say("ResetProxyChain()"); }

void AddAProxy(const char *ipport, const char *username, const char *password)
{
    say("AddAProxy(%s, %s, %s)", ipport, username, password);
}
