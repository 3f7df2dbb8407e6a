/* Stand-in for coousb.dll, the driver DLL of the USB front panel (not the vendor's DLL).
   It offers a display panel (200x64 LCD, four keys, an encoder with push) at device number 0 (each
   open gives a new handle). The DVI processor (1), SDI processor (2) and EDID Link (3) are there only
   when PB_COOUSB_DEVICES names them ("dvi", "sdi", "edidlink=<file>", separated by commas or
   spaces); the jog-shuttle and fader extension are absent.
   - Keys and encoder come from outside: the file that PB_COOUSB_CONTROL names holds
     "<keys> <jog>", keys a bit mask (1, 2, 4, 8 = keys 1-4, 16 = encoder push) and jog the
     encoder's absolute count; it is read at every key poll.
   - The last LCD frame is written as a PGM image to the file that PB_COOUSB_LCD names.
   - The EDID Link's monitor EDID is the 128-byte file named after "edidlink="; the presets written
     to it are kept and read back.
   - LED levels and contrast are kept; every call is recorded with stub_log. */
#include <stdint.h>
#include <string.h>
#include "stublog.h"

#define MAX_HANDLES 256
#define MAX_W 256
#define MAX_H 64

enum { DISPLAY = 1, DVI, SDI, EDIDLINK };
static const char *const device_names[] = { "", "display", "dvi", "sdi", "edidlink" };

/* Each open gives a handle of its own, holding the kind of its device; closing one leaves the
   others open. */
static unsigned char open_handles[MAX_HANDLES];
static int next_handle = 1;
static float leds[256];
static float contrast;
static unsigned char lcd[MAX_W * MAX_H];
static unsigned char presets[16][128];

/* The kind of the device an open handle belongs to, 0 for any other handle. */
static int kind_of(int64_t h) { return h > 0 && h < MAX_HANDLES ? open_handles[h] : 0; }
static int is_kind(int32_t h, int kind) { return kind_of(h) == kind; }
static int is_display(int32_t h) { return is_kind(h, DISPLAY); }

/* The value after "<name>" in PB_COOUSB_DEVICES ("" when it has none), or NULL when it is not named. */
static const char *device_setting(int kind)
{
    static char value[4096];
    const char *list = getenv("PB_COOUSB_DEVICES");
    size_t n = strlen(device_names[kind]);
    for (const char *p = list; p && *p; p += strcspn(p, ", ")) {
        p += strspn(p, ", ");
        if (strncmp(p, device_names[kind], n) == 0 && strchr(", =", p[n])) {
            size_t len = p[n] == '=' ? strcspn(p + n + 1, ", ") : 0;
            if (len >= sizeof value)
                len = sizeof value - 1;
            memcpy(value, p + n + 1, len);
            value[len] = 0;
            return value;
        }
    }
    return NULL;
}

int coousb_open(int32_t number, int64_t *handle)
{
    int kind = number + 1;
    int ok = kind == DISPLAY || (kind <= EDIDLINK && device_setting(kind));
    if (ok) {
        *handle = next_handle;
        open_handles[next_handle] = kind;
        next_handle = next_handle % (MAX_HANDLES - 1) + 1;
    }
    stub_log("coousb_open %d -> %d", number, ok);
    return ok;
}

int coousb_close(int64_t handle)
{
    int ok = kind_of(handle) != 0;
    if (ok)
        open_handles[handle] = 0;
    stub_log("coousb_close %lld -> %d", (long long)handle, ok);
    return ok;
}

int32_t coousb_version(void)
{
    stub_log("coousb_version");
    return 0x0203;
}

int coousb_device_version(int32_t handle, uint16_t *version)
{
    int ok = kind_of(handle) != 0;
    if (ok)
        *version = 0x0100;
    stub_log("coousb_device_version %d -> %d", (int)handle, ok);
    return ok;
}

/* The device tests: each answers whether the handle belongs to its kind of device. */
#define IS_DEVICE(name, kind) \
    int name(int32_t handle) { stub_log(#name " %d -> %d", (int)handle, is_kind(handle, kind)); return is_kind(handle, kind); }

IS_DEVICE(coousb_is_display, DISPLAY)
IS_DEVICE(coousb_is_dviprozessor, DVI)
IS_DEVICE(coousb_is_sdiprozessor, SDI)
IS_DEVICE(coousb_is_edidlink, EDIDLINK)

int coousb_display_key_get(int32_t handle, int32_t *keys, int32_t *jog)
{
    int ok = is_display(handle);
    if (ok) {
        const char *path = getenv("PB_COOUSB_CONTROL");
        FILE *f = path ? fopen(path, "r") : NULL;
        int k = 0, j = 0;
        if (f) {
            if (fscanf(f, "%d %d", &k, &j) == 2) {
                *keys = k;
                *jog = j;
            }
            fclose(f);
        } else {
            *keys = 0;
        }
    }
    stub_log("coousb_display_key_get %d -> %d keys %d jog %d", (int)handle, ok, ok ? *keys : 0, ok ? *jog : 0);
    return ok;
}

int coousb_display_led_set(int32_t handle, int32_t id, float level)
{
    int ok = is_display(handle) && id >= 0 && id < 256;
    if (ok)
        leds[id] = level;
    stub_log("coousb_display_led_set %d %d %.2f -> %d", (int)handle, id, level, ok);
    return ok;
}

int coousb_display_contrast_set(int32_t handle, float level)
{
    int ok = is_display(handle);
    if (ok)
        contrast = level;
    stub_log("coousb_display_contrast_set %d %.2f -> %d", (int)handle, level, ok);
    return ok;
}

/* One byte per pixel, rows bottom-up as the panel takes them; the image file is top-down. */
int coousb_display_lcd_set(int32_t handle, int32_t id, int32_t invert, int32_t w, int32_t h, const unsigned char *pixels)
{
    int ok = is_display(handle) && w > 0 && w <= MAX_W && h > 0 && h <= MAX_H;
    const char *path = getenv("PB_COOUSB_LCD");
    if (ok) {
        for (int y = 0; y < h; y++)
            for (int x = 0; x < w; x++) {
                unsigned char p = pixels[(h - 1 - y) * w + x];
                lcd[y * w + x] = invert ? 255 - p : p;
            }
        if (path && *path) {
            char tmp[4096];
            snprintf(tmp, sizeof tmp, "%s.tmp", path);
            FILE *f = fopen(tmp, "wb");
            if (f) {
                fprintf(f, "P5\n%d %d\n255\n", w, h);
                fwrite(lcd, 1, (size_t)w * h, f);
                fclose(f);
                rename(tmp, path);
            }
        }
    }
    stub_log("coousb_display_lcd_set %d %d %d %dx%d -> %d", (int)handle, id, invert, w, h, ok);
    return ok;
}

int coousb_edidlink_monitor_get(int32_t handle, unsigned char *buffer, int32_t size)
{
    const char *path = device_setting(EDIDLINK);
    FILE *f = is_kind(handle, EDIDLINK) && path && *path ? fopen(path, "rb") : NULL;
    int ok = f && size > 0 && fread(buffer, 1, (size_t)size, f) == (size_t)size;
    if (f)
        fclose(f);
    stub_log("coousb_edidlink_monitor_get %d %d -> %d", (int)handle, size, ok);
    return ok;
}

int coousb_edidlink_eeprom_set(int32_t handle, uint16_t nr, const unsigned char *buffer, uint16_t size)
{
    int ok = is_kind(handle, EDIDLINK) && nr < 16 && size == 128;
    if (ok)
        memcpy(presets[nr], buffer, 128);
    /* Bytes 8-17 are the EDID's maker, product, serial number and date. */
    char id[21] = "";
    for (int i = 0; ok && i < 10; i++)
        sprintf(id + 2 * i, "%02x", buffer[8 + i]);
    stub_log("coousb_edidlink_eeprom_set %d %d %d -> %d id %s", (int)handle, nr, size, ok, id);
    return ok;
}

int coousb_edidlink_eeprom_get(int32_t handle, uint16_t nr, unsigned char *buffer, uint16_t size)
{
    int ok = is_kind(handle, EDIDLINK) && nr < 16 && size == 128;
    if (ok)
        memcpy(buffer, presets[nr], 128);
    stub_log("coousb_edidlink_eeprom_get %d %d %d -> %d", (int)handle, nr, size, ok);
    return ok;
}

/* The processors' registers, EEPROM and configuration (nothing in this version reaches them) and
   the devices that are absent: every test answers no and every access fails. */
#define ABSENT(name, params, args) \
    int name params { stub_log(#name " %d -> 0", (int)handle); args; return 0; }

ABSENT(coousb_is_jogshuttle, (int32_t handle), (void)0)
ABSENT(coousb_is_faderextension, (int32_t handle), (void)0)
ABSENT(coousb_dviprozessor_fpgaregister_read, (int32_t handle, int32_t address, unsigned char *data, int32_t size), (void)address; (void)data; (void)size)
ABSENT(coousb_dviprozessor_fpgaregister_write, (int32_t handle, int32_t address, const unsigned char *data, int32_t size), (void)address; (void)data; (void)size)
ABSENT(coousb_dviprozessor_fpga_update, (int32_t handle, const unsigned char *data, int32_t size), (void)data; (void)size)
ABSENT(coousb_dviprozessor_saveconfig, (int32_t handle), (void)0)
ABSENT(coousb_eeprom_set, (int32_t handle, const unsigned char *data, uint16_t size), (void)data; (void)size)
ABSENT(coousb_eeprom_get, (int32_t handle, unsigned char *data, uint16_t size), (void)data; (void)size)
ABSENT(coousb_jogshuttle_get, (int32_t handle, void *data), (void)data)
ABSENT(coousb_faderextension_get_polling, (int32_t handle, void *data), (void)data)
ABSENT(coousb_faderjog_trigger, (int32_t handle), (void)0)
ABSENT(coousb_faderjog_led_set, (int32_t handle, uint16_t id, unsigned char a, unsigned char b, unsigned char c, unsigned char d, unsigned char e, unsigned char f),
       (void)id; (void)a; (void)b; (void)c; (void)d; (void)e; (void)f)
