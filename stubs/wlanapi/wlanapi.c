/*
 * Stand-in for the Windows Native Wifi API (wlanapi.dll) and the WiFi adapter behind it.
 * A device cannot be had here: this library plays one adapter and the access points it hears,
 * read from a plain text file named by the environment variable WLANAPI_AIR (see air.txt).
 * It exports only the functions that WindowsApi.vb declares, with Windows' structure layouts.
 * Build: gcc -shared -fPIC -O2 -o libwlanapi.so wlanapi.c -lpthread
 */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <pthread.h>
#include <unistd.h>

#define ERROR_SUCCESS 0u
#define ERROR_INVALID_HANDLE 6u
#define ERROR_INVALID_PARAMETER 87u
#define ERROR_NOT_FOUND 1168u
#define MAX_APS 128

typedef struct { uint32_t Data1; uint16_t Data2, Data3; uint8_t Data4[8]; } GUID;
typedef struct { uint32_t uSSIDLength; uint8_t ucSSID[32]; } DOT11_SSID;

typedef struct { GUID InterfaceGuid; uint16_t strInterfaceDescription[256]; uint32_t isState; } WLAN_INTERFACE_INFO;
typedef struct { uint32_t dwNumberOfItems, dwIndex; WLAN_INTERFACE_INFO InterfaceInfo[]; } WLAN_INTERFACE_INFO_LIST;

typedef struct {
    uint16_t strProfileName[256];
    DOT11_SSID dot11Ssid;
    uint32_t dot11BssType, uNumberOfBssids, bNetworkConnectable, wlanNotConnectableReason;
    uint32_t uNumberOfPhyTypes, dot11PhyTypes[8], bMorePhyTypes, wlanSignalQuality, bSecurityEnabled;
    uint32_t dot11DefaultAuthAlgorithm, dot11DefaultCipherAlgorithm, dwFlags, dwReserved;
} WLAN_AVAILABLE_NETWORK;
typedef struct { uint32_t dwNumberOfItems, dwIndex; WLAN_AVAILABLE_NETWORK Network[]; } WLAN_AVAILABLE_NETWORK_LIST;

typedef struct {
    DOT11_SSID dot11Ssid;
    uint32_t uPhyId;
    uint8_t dot11Bssid[6];
    uint32_t dot11BssType, dot11BssPhyType;
    int32_t lRssi;
    uint32_t uLinkQuality;
    uint8_t bInRegDomain;
    uint16_t usBeaconPeriod;
    uint64_t ullTimestamp, ullHostTimestamp;
    uint16_t usCapabilityInformation;
    uint32_t ulChCenterFrequency;
    uint32_t uRateSetLength;
    uint16_t usRateSet[126];
    uint32_t ulIeOffset, ulIeSize;
} WLAN_BSS_ENTRY;
typedef struct { uint32_t dwTotalSize, dwNumberOfItems; WLAN_BSS_ENTRY wlanBssEntries[]; } WLAN_BSS_LIST;

typedef struct { uint32_t NotificationSource, NotificationCode; GUID InterfaceGuid; uint32_t dwDataSize; void *pData; } WLAN_NOTIFICATION_DATA;
typedef void (*WLAN_NOTIFICATION_CALLBACK)(WLAN_NOTIFICATION_DATA *, void *);

_Static_assert(sizeof(WLAN_INTERFACE_INFO) == 532, "WLAN_INTERFACE_INFO");
_Static_assert(sizeof(WLAN_AVAILABLE_NETWORK) == 628, "WLAN_AVAILABLE_NETWORK");
_Static_assert(sizeof(WLAN_BSS_ENTRY) == 360, "WLAN_BSS_ENTRY");

/* The air: the adapter (if any) and the access points it hears. */
typedef struct { char ssid[33]; uint8_t bssid[6]; int channel; int rssi[16]; int nrssi; uint32_t auth, cipher, phy; } AP;
typedef struct { int has_adapter; char adapter[256]; AP aps[MAX_APS]; int naps; } AIR;

static const GUID adapter_guid = {0x3f1c7a52, 0x9b2e, 0x4d61, {0x8a, 0x0f, 0x51, 0x6c, 0x2d, 0x94, 0x7e, 0x13}};

typedef struct HANDLE_ { uint32_t magic; int open, scans_done; WLAN_NOTIFICATION_CALLBACK callback; void *context; } HANDLE_;
#define HANDLE_MAGIC 0x574c414eu

static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static void *blocks[4096];
static int nblocks;

static const struct { const char *name; uint32_t value; } names[] = {
    {"OPEN", 1}, {"SHARED_KEY", 2}, {"WPA", 3}, {"WPA_PSK", 4}, {"WPA_NONE", 5}, {"RSNA", 6}, {"RSNA_PSK", 7},
    {"NONE", 0}, {"WEP40", 1}, {"TKIP", 2}, {"CCMP", 4}, {"WEP104", 5}, {"WEP", 0x101},
    {"FHSS", 1}, {"DSSS", 2}, {"OFDM", 4}, {"HRDSSS", 5}, {"ERP", 6}, {"HT", 7}, {"VHT", 8}};

static uint32_t lookup(const char *s, int from, int to) {
    for (int i = from; i < to; i++) if (strcmp(names[i].name, s) == 0) return names[i].value;
    return 0;
}

static char *trim(char *s) {
    while (*s == ' ' || *s == '\t') s++;
    char *e = s + strlen(s);
    while (e > s && (e[-1] == ' ' || e[-1] == '\t' || e[-1] == '\n' || e[-1] == '\r')) *--e = 0;
    return s;
}

/* Lines: "adapter | description" and "ap | SSID | BSSID | channel | RSSI[,RSSI...] | auth | cipher | phy". */
static void read_air(AIR *air) {
    memset(air, 0, sizeof *air);
    const char *path = getenv("WLANAPI_AIR");
    FILE *f = path ? fopen(path, "r") : NULL;
    if (!f) return;
    char line[1024];
    while (fgets(line, sizeof line, f)) {
        char *field[8];
        int n = 0;
        for (char *p = line, *bar; n < 8; p = bar + 1) {
            bar = strchr(p, '|');
            if (bar) *bar = 0;
            field[n++] = trim(p);
            if (!bar) break;
        }
        if (n == 2 && strcmp(field[0], "adapter") == 0) {
            air->has_adapter = 1;
            snprintf(air->adapter, sizeof air->adapter, "%s", field[1]);
        } else if (n == 8 && strcmp(field[0], "ap") == 0 && air->naps < MAX_APS) {
            AP *ap = &air->aps[air->naps];
            unsigned int b[6];
            if (sscanf(field[2], "%x:%x:%x:%x:%x:%x", &b[0], &b[1], &b[2], &b[3], &b[4], &b[5]) != 6) continue;
            snprintf(ap->ssid, sizeof ap->ssid, "%s", field[1]);
            for (int i = 0; i < 6; i++) ap->bssid[i] = (uint8_t)b[i];
            ap->channel = atoi(field[3]);
            for (char *r = strtok(field[4], ","); r && ap->nrssi < 16; r = strtok(NULL, ",")) ap->rssi[ap->nrssi++] = atoi(r);
            if (ap->nrssi == 0) continue;
            ap->auth = lookup(field[5], 0, 7);
            ap->cipher = lookup(field[6], 7, 13);
            ap->phy = lookup(field[7], 13, 20);
            air->naps++;
        }
    }
    fclose(f);
}

static void *alloc_block(size_t size) {
    void *p = calloc(1, size);
    pthread_mutex_lock(&lock);
    if (nblocks < 4096) blocks[nblocks++] = p;
    pthread_mutex_unlock(&lock);
    return p;
}

static int valid_handle(void *h) {
    HANDLE_ *handle = h;
    return handle && handle->magic == HANDLE_MAGIC && handle->open;
}

static int is_adapter(const GUID *g, const AIR *air) {
    return g && air->has_adapter && memcmp(g, &adapter_guid, sizeof *g) == 0;
}

static uint32_t frequency_khz(int channel) {
    if (channel == 14) return 2484000;
    if (channel < 14) return (2407 + 5 * channel) * 1000u;
    return (5000 + 5 * channel) * 1000u;
}

/* Each client handle hears the next RSSI of every access point after each of its own scans. */
static int rssi_now(const AP *ap, const HANDLE_ *h) {
    pthread_mutex_lock(&lock);
    int scan = h->scans_done > 0 ? h->scans_done - 1 : 0;
    pthread_mutex_unlock(&lock);
    return ap->rssi[scan % ap->nrssi];
}

static uint32_t quality(int rssi) {
    int q = 2 * (rssi + 100);
    return q < 0 ? 0 : q > 100 ? 100 : (uint32_t)q;
}

static DOT11_SSID make_ssid(const char *s) {
    DOT11_SSID ssid = {0};
    ssid.uSSIDLength = (uint32_t)strlen(s);
    memcpy(ssid.ucSSID, s, ssid.uSSIDLength);
    return ssid;
}

static int same_ssid(const DOT11_SSID *a, const char *b) {
    return a->uSSIDLength == strlen(b) && memcmp(a->ucSSID, b, a->uSSIDLength) == 0;
}

uint32_t WlanOpenHandle(uint32_t version, void *reserved, uint32_t *negotiated, void **handle) {
    (void)reserved;
    if (!negotiated || !handle || version < 1 || version > 2) return ERROR_INVALID_PARAMETER;
    HANDLE_ *h = calloc(1, sizeof *h);
    h->magic = HANDLE_MAGIC;
    h->open = 1;
    *negotiated = version;
    *handle = h;
    return ERROR_SUCCESS;
}

/* Handles are never freed, so a scan still under way finds a closed one and stays quiet. */
uint32_t WlanCloseHandle(void *handle, void *reserved) {
    (void)reserved;
    if (!valid_handle(handle)) return ERROR_INVALID_HANDLE;
    pthread_mutex_lock(&lock);
    ((HANDLE_ *)handle)->open = 0;
    ((HANDLE_ *)handle)->callback = NULL;
    pthread_mutex_unlock(&lock);
    return ERROR_SUCCESS;
}

/* Frees only memory this library handed out; anything else is left alone. */
void WlanFreeMemory(void *memory) {
    pthread_mutex_lock(&lock);
    for (int i = 0; i < nblocks; i++) {
        if (blocks[i] != memory) continue;
        blocks[i] = blocks[--nblocks];
        free(memory);
        break;
    }
    pthread_mutex_unlock(&lock);
}

uint32_t WlanEnumInterfaces(void *handle, void *reserved, WLAN_INTERFACE_INFO_LIST **list) {
    (void)reserved;
    if (!valid_handle(handle)) return ERROR_INVALID_HANDLE;
    if (!list) return ERROR_INVALID_PARAMETER;
    AIR air;
    read_air(&air);
    WLAN_INTERFACE_INFO_LIST *l = alloc_block(sizeof *l + (air.has_adapter ? sizeof(WLAN_INTERFACE_INFO) : 0));
    if (air.has_adapter) {
        l->dwNumberOfItems = 1;
        l->InterfaceInfo[0].InterfaceGuid = adapter_guid;
        l->InterfaceInfo[0].isState = 1;
        for (int i = 0; i < 255 && air.adapter[i]; i++) l->InterfaceInfo[0].strInterfaceDescription[i] = (uint8_t)air.adapter[i];
    }
    *list = l;
    return ERROR_SUCCESS;
}

/* Only wlan_intf_opcode_autoconf_enabled is known: the adapter answers TRUE. */
uint32_t WlanQueryInterface(void *handle, const GUID *guid, uint32_t opcode, void *reserved, uint32_t *size, void **data, void *type) {
    (void)reserved; (void)type;
    if (!valid_handle(handle)) return ERROR_INVALID_HANDLE;
    if (!size || !data || opcode != 1) return ERROR_INVALID_PARAMETER;
    AIR air;
    read_air(&air);
    if (!is_adapter(guid, &air)) return ERROR_NOT_FOUND;
    uint32_t *enabled = alloc_block(sizeof *enabled);
    *enabled = 1;
    *size = sizeof *enabled;
    *data = enabled;
    return ERROR_SUCCESS;
}

static void *scan_thread(void *arg) {
    HANDLE_ *h = arg;
    usleep(500 * 1000);
    pthread_mutex_lock(&lock);
    h->scans_done++;
    WLAN_NOTIFICATION_CALLBACK callback = h->open ? h->callback : NULL;
    void *context = h->context;
    pthread_mutex_unlock(&lock);
    if (callback) {
        WLAN_NOTIFICATION_DATA data = {8, 7, adapter_guid, 0, NULL};
        callback(&data, context);
    }
    return NULL;
}

/* Returns at once; the scan-complete notification follows on a thread of its own. */
uint32_t WlanScan(void *handle, const GUID *guid, const DOT11_SSID *ssid, void *ie, void *reserved) {
    (void)ssid; (void)ie; (void)reserved;
    if (!valid_handle(handle)) return ERROR_INVALID_HANDLE;
    AIR air;
    read_air(&air);
    if (!is_adapter(guid, &air)) return ERROR_NOT_FOUND;
    pthread_t thread;
    if (pthread_create(&thread, NULL, scan_thread, handle) != 0) return ERROR_INVALID_PARAMETER;
    pthread_detach(thread);
    return ERROR_SUCCESS;
}

/* One network entry per SSID, built from its access points. */
uint32_t WlanGetAvailableNetworkList(void *handle, const GUID *guid, uint32_t flags, void *reserved, WLAN_AVAILABLE_NETWORK_LIST **list) {
    (void)flags; (void)reserved;
    if (!valid_handle(handle)) return ERROR_INVALID_HANDLE;
    if (!list) return ERROR_INVALID_PARAMETER;
    AIR air;
    read_air(&air);
    if (!is_adapter(guid, &air)) return ERROR_NOT_FOUND;
    WLAN_AVAILABLE_NETWORK_LIST *l = alloc_block(sizeof *l + air.naps * sizeof(WLAN_AVAILABLE_NETWORK));
    for (int i = 0; i < air.naps; i++) {
        const AP *ap = &air.aps[i];
        WLAN_AVAILABLE_NETWORK *net = NULL;
        for (uint32_t j = 0; j < l->dwNumberOfItems && !net; j++)
            if (same_ssid(&l->Network[j].dot11Ssid, ap->ssid)) net = &l->Network[j];
        uint32_t q = quality(rssi_now(ap, handle));
        if (net) {
            net->uNumberOfBssids++;
            if (q > net->wlanSignalQuality) net->wlanSignalQuality = q;
            continue;
        }
        net = &l->Network[l->dwNumberOfItems++];
        net->dot11Ssid = make_ssid(ap->ssid);
        net->dot11BssType = 1;
        net->uNumberOfBssids = 1;
        net->bNetworkConnectable = 1;
        net->uNumberOfPhyTypes = 1;
        net->dot11PhyTypes[0] = ap->phy;
        net->wlanSignalQuality = q;
        net->bSecurityEnabled = ap->auth != 1;
        net->dot11DefaultAuthAlgorithm = ap->auth;
        net->dot11DefaultCipherAlgorithm = ap->cipher;
    }
    *list = l;
    return ERROR_SUCCESS;
}

/* With an SSID, only its access points of that BSS type and security; without one, all. */
uint32_t WlanGetNetworkBssList(void *handle, const GUID *guid, const DOT11_SSID *ssid, uint32_t type, uint32_t security, void *reserved, WLAN_BSS_LIST **list) {
    (void)reserved;
    if (!valid_handle(handle)) return ERROR_INVALID_HANDLE;
    if (!list) return ERROR_INVALID_PARAMETER;
    AIR air;
    read_air(&air);
    if (!is_adapter(guid, &air)) return ERROR_NOT_FOUND;
    WLAN_BSS_LIST *l = alloc_block(sizeof *l + air.naps * sizeof(WLAN_BSS_ENTRY));
    for (int i = 0; i < air.naps; i++) {
        const AP *ap = &air.aps[i];
        if (ssid && ssid->uSSIDLength > 0) {
            if (!same_ssid(ssid, ap->ssid) || (type != 1 && type != 3) || (security != 0) != (ap->auth != 1)) continue;
        }
        WLAN_BSS_ENTRY *e = &l->wlanBssEntries[l->dwNumberOfItems++];
        e->dot11Ssid = make_ssid(ap->ssid);
        memcpy(e->dot11Bssid, ap->bssid, 6);
        e->dot11BssType = 1;
        e->dot11BssPhyType = ap->phy;
        e->lRssi = rssi_now(ap, handle);
        e->uLinkQuality = quality(e->lRssi);
        e->bInRegDomain = 1;
        e->usBeaconPeriod = 100;
        e->ulChCenterFrequency = frequency_khz(ap->channel);
    }
    l->dwTotalSize = (uint32_t)(sizeof *l + l->dwNumberOfItems * sizeof(WLAN_BSS_ENTRY));
    *list = l;
    return ERROR_SUCCESS;
}

/* A NULL callback or no source unregisters; the program may do so while a scan is under way. */
uint32_t WlanRegisterNotification(void *handle, uint32_t source, uint32_t ignore_duplicate, WLAN_NOTIFICATION_CALLBACK callback, void *context, void *reserved, uint32_t *previous) {
    (void)ignore_duplicate; (void)reserved;
    if (!valid_handle(handle)) return ERROR_INVALID_HANDLE;
    HANDLE_ *h = handle;
    pthread_mutex_lock(&lock);
    if (previous) *previous = h->callback ? 0xFFFF : 0;
    h->callback = source ? callback : NULL;
    h->context = context;
    pthread_mutex_unlock(&lock);
    return ERROR_SUCCESS;
}
