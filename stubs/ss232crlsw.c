/*
 * Stand-in for the relay board's driver DLL (".\ss232Crlsw.dll"), built into libss232crlsw.so and
 * found through the dllmap in src/App.config. It plays one board with 8 relays on COM1; the
 * functions are the six that src/SS_232C_RLSW/SS232CRLSW.vb declares, answering with its RET_ codes.
 */
#include <stdint.h>
#include <string.h>

#define RET_OK 0
#define RET_ERR_OPEN (-1)
#define RET_ERR_SEND (-2)
#define RET_ERR_TIMEOUT (-5)
#define RET_ERR_BAUDRATE (-10)
#define RET_ERR_BYTE_SIZE (-11)
#define RET_ERR_PARITY (-12)
#define RET_ERR_STOP_BITS (-13)

#define BOARD_PORT "COM1"
#define BOARD_UNIT 0x01
#define EVERY_UNIT 0xFF
#define BOARD_VERSION "Ver.1.00 (stand-in)"

static int is_open;
/* Like a powered board, the relays keep their state across close and open. */
static int16_t relays;

/* RET_OK when the port is open and the unit with this id answers. */
static int reach(uint8_t id)
{
    if (!is_open)
        return RET_ERR_SEND;
    if (id != BOARD_UNIT && id != EVERY_UNIT)
        return RET_ERR_TIMEOUT;
    return RET_OK;
}

int SS232CRLSW_open(const char *com, uint32_t baudrate, uint8_t byte_size, uint8_t parity, uint8_t stop_bits)
{
    if (is_open || !com || strcmp(com, BOARD_PORT) != 0)
        return RET_ERR_OPEN;
    if (baudrate != 4800 && baudrate != 9600 && baudrate != 19200 && baudrate != 38400)
        return RET_ERR_BAUDRATE;
    if (byte_size != 7 && byte_size != 8)
        return RET_ERR_BYTE_SIZE;
    if (parity > 2)
        return RET_ERR_PARITY;
    if (stop_bits != 0 && stop_bits != 2)
        return RET_ERR_STOP_BITS;
    is_open = 1;
    return RET_OK;
}

void SS232CRLSW_close(void)
{
    is_open = 0;
}

int SS232CRLSW_unit_number(uint8_t *id)
{
    if (!is_open)
        return RET_ERR_SEND;
    *id = BOARD_UNIT;
    return RET_OK;
}

int SS232CRLSW_read_output_data(uint8_t id, int16_t *data)
{
    int ret = reach(id);
    if (ret == RET_OK)
        *data = relays;
    return ret;
}

int SS232CRLSW_output_data(uint8_t id, int16_t data)
{
    int ret = reach(id);
    if (ret == RET_OK)
        relays = data & 0xFF;
    return ret;
}

/* Returns the size the version needs, NUL included; writes at most length bytes. */
int SS232CRLSW_get_version_number(uint8_t id, char *title, int32_t length)
{
    int ret = reach(id);
    int size = (int)sizeof BOARD_VERSION;
    if (ret != RET_OK)
        return ret;
    if (length > 0) {
        int count = length < size ? length - 1 : size - 1;
        memcpy(title, BOARD_VERSION, count);
        title[count] = '\0';
    }
    return size;
}
