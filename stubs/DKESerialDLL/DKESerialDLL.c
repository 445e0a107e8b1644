/* Stand-in for the reader's driver library DKESerialDLL.dll: one simulated reader with one
 * memory key, its state kept in memory for the life of the process. Built as
 * libDKESerialDLL.so, which Mono loads for "DKESerialDLL.dll". Setting the environment
 * variable DKESTUB_NO_KEY (to anything) takes the key out. */
#include <stdint.h>
#include <stdlib.h>
#include <string.h>

#define DK_SUCCESS 0
#define DK_ERROR_CONFIG_FAILURE 3
#define DK_ERROR_KEY_NOT_INSERTED 7
#define DK_COMMAND_NOT_SUPPORTED 10
#define DK_BAD_ADDRESS 18
#define DK_ERROR_BAD_PARAMETERS 23

#define MAX_SIZE (128u << ('Q' - 'A'))

static uint8_t config[5];
static int configured = 0;
static uint8_t memory[MAX_SIZE];
static int erased = 0;
static uint8_t blockProtect = 0;

static int keyAbsent(void) { return getenv("DKESTUB_NO_KEY") != NULL; }

static uint32_t keySize(void) {
    if (!configured || config[4] < 'A' || config[4] > 'Q') return 0;
    return 128u << (config[4] - 'A');
}

static uint32_t sectorCount(void) {
    if (!configured || config[1] != 'F') return 0;
    switch (config[4]) {
    case 'K': case 'L': return 4;
    case 'M': case 'N': return 16;
    case 'O': return 32;
    case 'P': return 64;
    case 'Q': return 128;
    }
    return 0;
}

static uint8_t *keyRange(uint32_t nSize, uint32_t nOffset) {
    if (!erased) { memset(memory, 0xFF, sizeof memory); erased = 1; }
    if ((uint64_t)nOffset + nSize > keySize()) return NULL;
    return memory + nOffset;
}

static int hexDigit(uint8_t c) {
    if (c >= '0' && c <= '9') return c - '0';
    if (c >= 'A' && c <= 'F') return c - 'A' + 10;
    return c == 0 ? 0 : -1;
}

uint32_t DkOpenSerial(uint32_t nCom, uint32_t *pnHandle, uint32_t nBaud) {
    static uint32_t nextHandle = 0;
    *pnHandle = ++nextHandle;
    return DK_SUCCESS;
}
uint32_t DkCloseSerial(uint32_t nHandle) { return DK_SUCCESS; }
uint32_t DkResetDevice(void) { return DK_SUCCESS; }
uint32_t DkIsReaderReady(void) { return DK_SUCCESS; }
uint32_t Dk3IsKeyInserted(void) { return keyAbsent() ? DK_ERROR_KEY_NOT_INSERTED : DK_SUCCESS; }

uint32_t Dk3GetDLLVersion(uint8_t *buffer) { strcpy((char *)buffer, "STUB 1.0"); return DK_SUCCESS; }
uint32_t Dk3ReadFWRev(uint8_t *buffer) { strcpy((char *)buffer, "STUB FW 1.0"); return DK_SUCCESS; }

uint32_t Dk3WriteConfig(uint8_t *buffer) {
    memcpy(config, buffer, 5);
    configured = 1;
    return DK_SUCCESS;
}
uint32_t Dk3ReadConfig(uint8_t *buffer) {
    if (!configured) return DK_ERROR_CONFIG_FAILURE;
    memcpy(buffer, config, 5);
    return DK_SUCCESS;
}

uint32_t Dk3ReadKeySize(uint8_t *buffer) {
    if (keyAbsent()) return DK_ERROR_KEY_NOT_INSERTED;
    if (!configured) return DK_ERROR_CONFIG_FAILURE;
    buffer[2] = config[4];
    return DK_SUCCESS;
}
uint32_t Dk3ReadSerialNum(uint8_t *buffer) {
    static const uint8_t serial[6] = { 0x53, 0x54, 0x55, 0x42, 0x00, 0x01 };
    if (keyAbsent()) return DK_ERROR_KEY_NOT_INSERTED;
    memcpy(buffer + 2, serial, 6);
    return DK_SUCCESS;
}
uint32_t DkReadElectronicSignature(uint8_t *buffer) {
    if (keyAbsent()) return DK_ERROR_KEY_NOT_INSERTED;
    buffer[2] = 0x13;
    return DK_SUCCESS;
}
uint32_t DkBlockProtect(uint8_t *buffer) {
    if (keyAbsent()) return DK_ERROR_KEY_NOT_INSERTED;
    blockProtect = buffer[0] & 0x1C;
    return DK_SUCCESS;
}
uint32_t DkReadBlockProtectBits(uint8_t *buffer) {
    if (keyAbsent()) return DK_ERROR_KEY_NOT_INSERTED;
    buffer[0] = blockProtect;
    return DK_SUCCESS;
}

uint32_t Dk3ReadKey(uint8_t *buffer, uint32_t nSize, uint32_t nOffset, uint32_t nCycles) {
    uint8_t *key;
    if (keyAbsent()) return DK_ERROR_KEY_NOT_INSERTED;
    if (!(key = keyRange(nSize, nOffset))) return DK_BAD_ADDRESS;
    memcpy(buffer, key, nSize);
    return DK_SUCCESS;
}
uint32_t Dk3WriteKey(uint8_t *buffer, uint32_t nSize, uint32_t nOffset, uint32_t nCycles) {
    uint8_t *key;
    if (keyAbsent()) return DK_ERROR_KEY_NOT_INSERTED;
    if (!(key = keyRange(nSize, nOffset))) return DK_BAD_ADDRESS;
    memcpy(key, buffer, nSize);
    return DK_SUCCESS;
}
uint32_t DkWritePageKey(uint32_t nHandle, uint8_t *buffer, uint32_t nSize, uint32_t nOffset, uint32_t nCycles) {
    return Dk3WriteKey(buffer, nSize, nOffset, nCycles);
}
uint32_t Dk3WriteHexKey(uint8_t *buffer, uint32_t nSize, uint32_t nOffset, uint32_t nCycles) {
    uint8_t *key;
    uint32_t i;
    if (keyAbsent()) return DK_ERROR_KEY_NOT_INSERTED;
    if (!(key = keyRange(nSize, nOffset))) return DK_BAD_ADDRESS;
    for (i = 0; i < nSize; i++) {
        int hi = hexDigit(buffer[2 * i]), lo = hexDigit(buffer[2 * i + 1]);
        if (hi < 0 || lo < 0) return DK_ERROR_BAD_PARAMETERS;
        key[i] = (uint8_t)(hi << 4 | lo);
    }
    return DK_SUCCESS;
}

uint32_t Dk3EraseKey(void) {
    if (keyAbsent()) return DK_ERROR_KEY_NOT_INSERTED;
    memset(memory, 0xFF, sizeof memory);
    erased = 1;
    return DK_SUCCESS;
}
uint32_t DkEraseSector(uint8_t *buffer) {
    uint32_t nAddress = (uint32_t)buffer[0] << 24 | buffer[1] << 16 | buffer[2] << 8 | buffer[3];
    uint32_t nSectorSize;
    uint8_t *key;
    if (keyAbsent()) return DK_ERROR_KEY_NOT_INSERTED;
    if (sectorCount() == 0) return DK_COMMAND_NOT_SUPPORTED;
    nSectorSize = keySize() / sectorCount();
    if (!(key = keyRange(nSectorSize, nAddress - nAddress % nSectorSize))) return DK_BAD_ADDRESS;
    memset(key, 0xFF, nSectorSize);
    return DK_SUCCESS;
}
