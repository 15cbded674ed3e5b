/*
 * Stand-in for the Windows DLLs that USB Logic Tool calls, and for its USB HID board, so that
 * the program runs under Mono on Linux. It is not part of the program.
 *
 * One library serves kernel32 (CreateFile, AllocConsole: Mono maps kernel32.dll to __Internal,
 * so the library is loaded with LD_PRELOAD), hid.dll, setupapi.dll and user32.dll (found as
 * libhid.so, libsetupapi.so and libuser32.so, links to this library). Strings are one byte a
 * character, as CharSet.Auto is under Mono on Linux.
 *
 * The board is plugged in while the file named by $BOARD exists. Its lines are NAME=VALUE:
 * Vdd in mV (3300 when absent) and, for a pin RB4..RB7 or RC0..RC7, the voltage in mV applied
 * to it; Held=1 says that another program holds the board, so that opening it for reading and
 * writing fails. $OTHER_HIDS other HID devices, which cannot be opened, are listed before it.
 * Mono's FileStream takes only descriptors that Mono opened, so CreateFile opens /dev/null
 * through Mono, and read, write and close are interposed for that descriptor: a
 * write hands the 65-byte output report to the board, the next read returns its input report.
 * After each report the board writes $BOARD.state (one NAME=VALUE line a register); its
 * EEPROM is $BOARD.eeprom. A thread posts WM_DEVICECHANGE to the window registered through
 * RegisterDeviceNotification when $BOARD appears or goes.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <math.h>
#include <pthread.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/types.h>
#include <unistd.h>
#include <mono/jit/jit.h>
#include <mono/metadata/assembly.h>
#include <mono/metadata/threads.h>

/* Exported by the mono executable, though no public header declares them: they let a thread
   that runs native code (GC safe) use the runtime, and give it back. */
void *mono_threads_attach_coop(MonoDomain *domain, void **dummy);
void mono_threads_detach_coop(void *cookie, void **dummy);

typedef int BOOL;
typedef unsigned char BOOLEAN;
typedef void *HANDLE;
typedef struct { uint32_t Data1; uint16_t Data2, Data3; uint8_t Data4[8]; } GUID;
typedef struct { uint32_t Size; uint16_t VendorID, ProductID, VersionNumber; } HIDD_ATTRIBUTES;
typedef struct { int16_t Usage, UsagePage, InputReportByteLength, OutputReportByteLength, FeatureReportByteLength, Rest[27]; } HIDP_CAPS;
typedef struct { uint32_t cbSize; GUID InterfaceClassGuid; uint32_t Flags; uintptr_t Reserved; } SP_DEVICE_INTERFACE_DATA;

#define REPORT 65
#define INVALID_HANDLE_VALUE ((HANDLE)(intptr_t)-1)
#define WM_DEVICECHANGE 0x219
#define DBT_DEVICEARRIVAL 0x8000
#define DBT_DEVICEREMOVECOMPLETE 0x8004
#define DBT_DEVTYP_DEVICEINTERFACE 5

static const GUID hid_guid = {0x4D1E55B2, 0xF16F, 0x11CF, {0x88, 0xCB, 0x00, 0x11, 0x11, 0x00, 0x00, 0x30}};
static const char device_path[] = "\\\\?\\hid#vid_1234&pid_0002#stand-in#{4d1e55b2-f16f-11cf-88cb-001111000030}";

/* The registers of input report bytes 3-15 and 45, in that order, as $BOARD.state names them. */
enum { TRISB, TRISC, PORTB, PORTC, WPUB, CCP1CON, CCPR1L, PWM1CON, T2CON, PR2, PSTRCON, REFCON1, REFCON2, ANALOG, REGISTERS };
static const char *register_names[REGISTERS] = {"TRISB", "TRISC", "PORTB", "PORTC", "WPUB", "CCP1CON", "CCPR1L", "PWM1CON", "T2CON", "PR2", "PSTRCON", "REFCON1", "REFCON2", "ANALOG"};
static const char *pin_names[12] = {"RC0", "RC1", "RC2", "RC3", "RC4", "RC5", "RC6", "RC7", "RB4", "RB5", "RB6", "RB7"};
/* Analog channels in report order, as indices of pin_names. */
static const int channels[8] = {0, 1, 2, 3, 6, 7, 8, 9};

static pthread_mutex_t board_lock = PTHREAD_MUTEX_INITIALIZER;
static uint8_t latch[REGISTERS];       /* PORTB and PORTC hold the output latches */
static char board_path[4096];
static int plugged;
static uint8_t reply[REPORT];
static int reply_pending;
static volatile int board_fds[16] = {-1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1};

static void power_on(void)
{
    memset(latch, 0, sizeof latch);
    latch[TRISB] = 0xF0;
    latch[TRISC] = 0xFF;
    latch[WPUB] = 0xF0;
    reply_pending = 0;
}

/* Whether $BOARD exists; a new file or a new name is a board just powered on. */
static int board_present(void)
{
    const char *path = getenv("BOARD");
    if (path == NULL || strlen(path) >= sizeof board_path)
        return 0;
    if (strcmp(path, board_path) != 0) {
        strcpy(board_path, path);
        plugged = 0;
    }
    int present = access(board_path, F_OK) == 0;
    if (present && !plugged)
        power_on();
    plugged = present;
    return present;
}

static int is_board_fd(int fd)
{
    for (int i = 0; i < 16; i++)
        if (board_fds[i] == fd && fd >= 0)
            return 1;
    return 0;
}

static int is_board_handle(HANDLE h)
{
    return is_board_fd((int)(intptr_t)h);
}

/* Vdd, the pins' voltages (-1 for a pin with no line) and Held from $BOARD. */
static void read_voltages(int *vdd, int mv[12], int *held)
{
    char line[256], name[64];
    int value;
    *vdd = 3300;
    *held = 0;
    for (int i = 0; i < 12; i++)
        mv[i] = -1;
    FILE *f = fopen(board_path, "r");
    if (f == NULL)
        return;
    while (fgets(line, sizeof line, f))
        if (sscanf(line, " %63[^= ] = %d", name, &value) == 2) {
            if (strcasecmp(name, "Vdd") == 0 && value > 0)
                *vdd = value;
            if (strcasecmp(name, "Held") == 0)
                *held = value;
            for (int i = 0; i < 12; i++)
                if (strcasecmp(name, pin_names[i]) == 0)
                    mv[i] = value;
        }
    fclose(f);
}

static void eeprom(int store)
{
    char path[4200];
    snprintf(path, sizeof path, "%s.eeprom", board_path);
    FILE *f = fopen(path, store ? "wb" : "rb");
    if (f == NULL)
        return;
    uint8_t saved[REGISTERS];
    if (store)
        fwrite(latch, 1, REGISTERS, f);
    else if (fread(saved, 1, REGISTERS, f) == REGISTERS)
        memcpy(latch, saved, REGISTERS);
    fclose(f);
}

/* The input report for the board's present state, then $BOARD.state from it. */
static void make_reply(void)
{
    int vdd, mv[12], held;
    read_voltages(&vdd, mv, &held);
    memset(reply, 0, REPORT);
    reply[1] = 0x47;
    reply[2] = 0x61;
    memcpy(&reply[3], latch, 13);
    reply[45] = latch[ANALOG];
    for (int i = 0; i < 12; i++) {
        int port = i < 8 ? PORTC : PORTB, bit = i < 8 ? i : i - 4;
        int mask = 1 << bit, level;
        if (!(latch[port - 2] & mask))
            level = latch[port] & mask;
        else if (mv[i] >= 0)
            level = 2 * mv[i] >= vdd;
        else
            level = port == PORTB && (latch[WPUB] & mask);
        reply[port + 3] = (reply[port + 3] & ~mask) | (level ? mask : 0);
    }
    reply[46] = 0xA1;
    for (int c = 0; c < 8; c++) {
        long counts = mv[channels[c]] < 0 ? 0 : lround(mv[channels[c]] * 1023.0 / vdd);
        if (counts > 1023)
            counts = 1023;
        reply[47 + 2 * c] = counts >> 8;
        reply[48 + 2 * c] = counts & 0xFF;
    }
    long reference = lround(1024.0 * 1023 / vdd);
    reply[63] = reference >> 8;
    reply[64] = reference & 0xFF;
    reply_pending = 1;

    /* Written aside and renamed, so that a reader never sees half of it. */
    char path[4200], written[4200];
    snprintf(path, sizeof path, "%s.state", board_path);
    snprintf(written, sizeof written, "%s.state.new", board_path);
    FILE *f = fopen(written, "w");
    if (f == NULL)
        return;
    for (int r = 0; r < REGISTERS; r++)
        fprintf(f, "%s=%d\n", register_names[r], reply[r == ANALOG ? 45 : r + 3]);
    fclose(f);
    rename(written, path);
}

/* One output report from the host. */
static ssize_t board_write(const uint8_t *report, size_t length)
{
    pthread_mutex_lock(&board_lock);
    if (!board_present() || length < REPORT) {
        pthread_mutex_unlock(&board_lock);
        errno = ENODEV;
        return -1;
    }
    if (report[1] == 0xAA && report[2] == 0x64) {
        /* The bootloader takes over and the board leaves the bus. */
        unlink(board_path);
        reply_pending = 0;
    } else {
        if (report[1] == 0xAA && report[2] == 0xAA) {
            memcpy(latch, &report[3], 13);
            latch[ANALOG] = report[45];
        }
        if (report[16] == 0xAA)
            eeprom(1);
        else if (report[16] == 0x55)
            eeprom(0);
        make_reply();
    }
    pthread_mutex_unlock(&board_lock);
    return length;
}

static ssize_t board_read(uint8_t *buffer, size_t length)
{
    usleep(1000);
    pthread_mutex_lock(&board_lock);
    int pending = reply_pending;
    reply_pending = 0;
    if (pending)
        memcpy(buffer, reply, length < REPORT ? length : REPORT);
    pthread_mutex_unlock(&board_lock);
    if (!pending) {
        errno = EIO;
        return -1;
    }
    return length < REPORT ? length : REPORT;
}

ssize_t read(int fd, void *buffer, size_t length)
{
    static ssize_t (*real_read)(int, void *, size_t);
    if (is_board_fd(fd))
        return board_read(buffer, length);
    if (real_read == NULL)
        real_read = dlsym(RTLD_NEXT, "read");
    return real_read(fd, buffer, length);
}

ssize_t write(int fd, const void *buffer, size_t length)
{
    static ssize_t (*real_write)(int, const void *, size_t);
    if (is_board_fd(fd))
        return board_write(buffer, length);
    if (real_write == NULL)
        real_write = dlsym(RTLD_NEXT, "write");
    return real_write(fd, buffer, length);
}

int close(int fd)
{
    static int (*real_close)(int);
    for (int i = 0; i < 16; i++)
        if (board_fds[i] == fd)
            board_fds[i] = -1;
    if (real_close == NULL)
        real_close = dlsym(RTLD_NEXT, "close");
    return real_close(fd);
}

static MonoObject *invoke(MonoClass *klass, const char *method, int arguments, void *object, void **values)
{
    MonoObject *exception = NULL;
    MonoObject *result = mono_runtime_invoke(mono_class_get_method_from_name(klass, method, arguments), object, values, &exception);
    return exception == NULL ? result : NULL;
}

/* kernel32 */

HANDLE CreateFile(const char *name, uint32_t access, uint32_t share, void *security, uint32_t disposition, uint32_t flags, HANDLE template_file)
{
    pthread_mutex_lock(&board_lock);
    int present = board_present();
    int vdd, mv[12], held = 0;
    if (present && access != 0)
        read_voltages(&vdd, mv, &held);
    pthread_mutex_unlock(&board_lock);
    if (name == NULL || strcasecmp(name, device_path) != 0 || !present || held) {
        errno = held ? EBUSY : ENOENT;
        return INVALID_HANDLE_VALUE;
    }
    /* System.IO.File.Open("/dev/null", FileMode.Open, FileAccess.ReadWrite) */
    void *dummy, *cookie = mono_threads_attach_coop(mono_domain_get(), &dummy);
    MonoImage *corlib = mono_get_corlib();
    int mode = 3, file_access = 3;
    void *values[3] = {mono_string_new(mono_domain_get(), "/dev/null"), &mode, &file_access};
    MonoObject *stream = invoke(mono_class_from_name(corlib, "System.IO", "File"), "Open", 3, NULL, values);
    MonoObject *handle = stream == NULL ? NULL : invoke(mono_object_get_class(stream), "get_Handle", 0, stream, NULL);
    int fd = handle == NULL ? -1 : (int)*(intptr_t *)mono_object_unbox(handle);
    if (stream != NULL) {
        /* Kept alive and never finalised, so its own handle never closes the descriptor. */
        mono_gchandle_new(stream, 0);
        invoke(mono_class_from_name(corlib, "System", "GC"), "SuppressFinalize", 1, NULL, (void **)&stream);
    }
    mono_threads_detach_coop(cookie, &dummy);
    if (fd < 0)
        return INVALID_HANDLE_VALUE;
    for (int i = 0; i < 16; i++)
        if (board_fds[i] < 0) {
            board_fds[i] = fd;
            break;
        }
    return (HANDLE)(intptr_t)fd;
}

BOOL AllocConsole(void)
{
    return 1;
}

/* hid.dll */

void HidD_GetHidGuid(GUID *guid)
{
    *guid = hid_guid;
}

BOOLEAN HidD_GetAttributes(HANDLE device, HIDD_ATTRIBUTES *attributes)
{
    if (!is_board_handle(device))
        return 0;
    attributes->VendorID = 0x1234;
    attributes->ProductID = 0x0002;
    attributes->VersionNumber = 0x0102;
    return 1;
}

static BOOLEAN copy_string(HANDLE device, const char *text, char *buffer, uint32_t length)
{
    if (!is_board_handle(device) || length <= strlen(text))
        return 0;
    strcpy(buffer, text);
    return 1;
}

BOOLEAN HidD_GetManufacturerString(HANDLE device, char *buffer, uint32_t length)
{
    return copy_string(device, "Stand-in maker", buffer, length);
}

BOOLEAN HidD_GetProductString(HANDLE device, char *buffer, uint32_t length)
{
    return copy_string(device, "Stand-in logic board", buffer, length);
}

BOOLEAN HidD_GetSerialNumberString(HANDLE device, char *buffer, uint32_t length)
{
    return copy_string(device, "STAND-IN-0001", buffer, length);
}

static int preparsed_data;

BOOLEAN HidD_GetPreparsedData(HANDLE device, void **data)
{
    if (!is_board_handle(device))
        return 0;
    *data = &preparsed_data;
    return 1;
}

BOOLEAN HidD_FreePreparsedData(void *data)
{
    return data == &preparsed_data;
}

int32_t HidP_GetCaps(void *data, HIDP_CAPS *caps)
{
    if (data != &preparsed_data)
        return (int32_t)0xC0110001; /* HIDP_STATUS_INVALID_PREPARSED_DATA */
    memset(caps, 0, sizeof *caps);
    caps->Usage = 1;
    caps->UsagePage = (int16_t)0xFF00;
    caps->InputReportByteLength = REPORT;
    caps->OutputReportByteLength = REPORT;
    return 0x00110000; /* HIDP_STATUS_SUCCESS */
}

BOOLEAN HidD_FlushQueue(HANDLE device)
{
    if (!is_board_handle(device))
        return 0;
    pthread_mutex_lock(&board_lock);
    reply_pending = 0;
    pthread_mutex_unlock(&board_lock);
    return 1;
}

/* setupapi.dll: a device information set is the number of other HID devices, then whether the
   board was there when it was made. An interface's Reserved is its index. */

HANDLE SetupDiGetClassDevs(const GUID *guid, const char *enumerator, HANDLE parent, uint32_t flags)
{
    int *set = malloc(2 * sizeof *set);
    int hid = memcmp(guid, &hid_guid, sizeof hid_guid) == 0;
    set[0] = hid && getenv("OTHER_HIDS") != NULL ? atoi(getenv("OTHER_HIDS")) : 0;
    pthread_mutex_lock(&board_lock);
    set[1] = hid && board_present();
    pthread_mutex_unlock(&board_lock);
    return set;
}

BOOL SetupDiEnumDeviceInterfaces(HANDLE set, void *device_info, const GUID *guid, uint32_t index, SP_DEVICE_INTERFACE_DATA *data)
{
    int *members = set;
    if (index > (uint32_t)members[0] || (index == (uint32_t)members[0] && !members[1])) {
        errno = 259; /* ERROR_NO_MORE_ITEMS */
        return 0;
    }
    data->InterfaceClassGuid = hid_guid;
    data->Flags = 1;
    data->Reserved = index;
    return 1;
}

/* SP_DEVICE_INTERFACE_DETAIL_DATA: a DWORD cbSize, then the path. */
BOOL SetupDiGetDeviceInterfaceDetail(HANDLE set, SP_DEVICE_INTERFACE_DATA *data, char *detail, uint32_t size, uint32_t *required, void *device_info)
{
    char path[sizeof device_path];
    if (data->Reserved < (uintptr_t)((int *)set)[0])
        snprintf(path, sizeof path, "\\\\?\\hid#vid_0000&pid_%04x#other#{4d1e55b2-f16f-11cf-88cb-001111000030}", (unsigned)data->Reserved);
    else
        strcpy(path, device_path);
    uint32_t needed = 4 + strlen(path) + 1;
    if (required != NULL)
        *required = needed;
    if (detail == NULL || size < needed) {
        errno = 122; /* ERROR_INSUFFICIENT_BUFFER */
        return 0;
    }
    memcpy(detail + 4, path, needed - 4);
    return 1;
}

BOOL SetupDiDestroyDeviceInfoList(HANDLE set)
{
    free(set);
    return 1;
}

/* user32.dll: one registered window; the watcher posts to it. */

static struct { int32_t size, devicetype, reserved; GUID classguid; char name[sizeof device_path]; } broadcast;
static intptr_t registered_window;
static MonoDomain *registered_domain;   /* the window's application domain */
static intptr_t registration;
static MonoMethod *post_message;

/* Each notice is posted from a thread of its own that joins Mono and ends, so that neither the
   collector nor the end of the program ever waits for the watcher. */
static void *post(void *event)
{
    intptr_t window = registered_window, wparam = (intptr_t)event, lparam = (intptr_t)&broadcast;
    int message = WM_DEVICECHANGE;
    void *values[4] = {&window, &message, &wparam, &lparam};
    MonoObject *exception = NULL;
    if (window == 0)
        return NULL;
    MonoThread *thread = mono_thread_attach(registered_domain);
    mono_runtime_invoke(post_message, NULL, values, &exception);
    mono_thread_detach(thread);
    return NULL;
}

static void *watch(void *unused)
{
    char seen[sizeof board_path];
    pthread_mutex_lock(&board_lock);
    int was_present = board_present();
    strcpy(seen, board_path);
    pthread_mutex_unlock(&board_lock);
    for (;;) {
        usleep(250000);
        pthread_mutex_lock(&board_lock);
        int present = board_present();
        /* A new $BOARD names another board, which arrives even if the last one was there too. */
        int other = strcmp(seen, board_path) != 0;
        strcpy(seen, board_path);
        pthread_mutex_unlock(&board_lock);
        if (present != was_present || (present && other)) {
            pthread_t poster;
            pthread_create(&poster, NULL, post, (void *)(intptr_t)(present ? DBT_DEVICEARRIVAL : DBT_DEVICEREMOVECOMPLETE));
            pthread_join(poster, NULL);
        }
        was_present = present;
    }
    return NULL;
}

HANDLE RegisterDeviceNotification(HANDLE window, void *filter, uint32_t flags)
{
    registered_window = (intptr_t)window;
    registered_domain = mono_domain_get();
    if (post_message == NULL) {
        void *dummy, *cookie = mono_threads_attach_coop(mono_domain_get(), &dummy);
        MonoAssembly *forms = mono_assembly_loaded(mono_assembly_name_new("System.Windows.Forms"));
        MonoClass *xplatui = mono_class_from_name(mono_assembly_get_image(forms), "System.Windows.Forms", "XplatUI");
        post_message = mono_class_get_method_from_name(xplatui, "PostMessage", 4);
        mono_threads_detach_coop(cookie, &dummy);
        broadcast.size = sizeof broadcast;
        broadcast.devicetype = DBT_DEVTYP_DEVICEINTERFACE;
        broadcast.classguid = hid_guid;
        strcpy(broadcast.name, device_path);
        pthread_t watcher;
        pthread_create(&watcher, NULL, watch, NULL);
    }
    return (HANDLE)++registration;
}

BOOL UnregisterDeviceNotification(HANDLE handle)
{
    if ((intptr_t)handle != registration)
        return 0;
    registered_window = 0;
    return 1;
}
