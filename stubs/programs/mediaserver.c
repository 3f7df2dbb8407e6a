/* Stand-in for the media server program (master and client are built from this one source, under
   the names 021's shortcuts start), which 021 starts through its shortcut and watches. It records
   its start in $PB_STUB_LOG and, until it is ended, sends the health packet 021's watchdog waits for once a second to
   239.0.0.11:8992, one per local IPv4 address: "PB_EN_HEALTH", the address reversed at bytes 16-19,
   then FPS (2 bytes), VMem and SMem (4 bytes each), big-endian, 30 bytes in all. At start it writes
   its engine log, logs/engine_log.txt beside itself, anew with the line "engine initialized" (CRLF),
   from which 021 reads that the engine runs windowed. */
#include <arpa/inet.h>
#include <libgen.h>
#include <ifaddrs.h>
#include <netinet/in.h>
#include <stdint.h>
#include <string.h>
#include <sys/socket.h>
#include <sys/stat.h>
#include <unistd.h>
#include "../native/stublog.h"

int main(int argc, char **argv)
{
    const char *name = strrchr(argv[0], '/');
    stub_log("%s started", name ? name + 1 : argv[0]);
    char dir[4096] = "", path[4200];
    if (readlink("/proc/self/exe", dir, sizeof dir - 1) > 0) {
        snprintf(path, sizeof path, "%s/logs", dirname(dir));
        mkdir(path, 0755);
        strcat(path, "/engine_log.txt");
        FILE *f = fopen(path, "w");
        if (f) {
            fputs("engine initialized\r\n", f);
            fclose(f);
        }
    }
    int s = socket(AF_INET, SOCK_DGRAM, 0);
    struct sockaddr_in group = { .sin_family = AF_INET, .sin_port = htons(8992) };
    inet_pton(AF_INET, "239.0.0.11", &group.sin_addr);
    for (;;) {
        struct ifaddrs *list, *a;
        if (getifaddrs(&list) == 0) {
            for (a = list; a; a = a->ifa_next) {
                if (!a->ifa_addr || a->ifa_addr->sa_family != AF_INET)
                    continue;
                unsigned char p[30] = "PB_EN_HEALTH";
                uint8_t *ip = (uint8_t *)&((struct sockaddr_in *)a->ifa_addr)->sin_addr;
                for (int i = 0; i < 4; i++)
                    p[16 + i] = ip[3 - i];
                uint16_t fps = htons(60);
                uint32_t vmem = htonl(512), smem = htonl(1024);
                memcpy(p + 20, &fps, 2);
                memcpy(p + 22, &vmem, 4);
                memcpy(p + 26, &smem, 4);
                sendto(s, p, sizeof p, 0, (struct sockaddr *)&group, sizeof group);
            }
            freeifaddrs(list);
        }
        sleep(1);
    }
}
