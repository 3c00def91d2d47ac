/* Stand-in for the camera board's library etLib2.dll (a device): a register table and the
   board's I2C record command, so the program can read back what it wrote. Mono loads it as
   libetLib2.so from the program's folder. */

/* The registers that RegRead and RegWrite reach (register 58 is the MPEG quality). */
static int registers[256];

/* The I2C side: a command sent to 0x98 between 0xA0 and 0xAF; the status byte read from 0x99
   has bit 0x40 set while the board records; 0x63, the keep-alive, changes nothing here. */
static int in_command;
static unsigned char status;

int etLib2_Init(void) { return 1; }

int etLib2_Release(void) { return 1; }

int etLib2_RegRead(int index, int count, int *pValue)
{
    int i;
    if (index < 0 || count < 0 || index + count > 256) return 0;
    for (i = 0; i < count; i++) pValue[i] = registers[index + i];
    return 1;
}

int etLib2_RegWrite(int index, int count, int *pValue)
{
    int i;
    if (index < 0 || count < 0 || index + count > 256) return 0;
    for (i = 0; i < count; i++) registers[index + i] = pValue[i];
    return 1;
}

void etLib2_SelectI2cBus(unsigned char I2cBusType, unsigned char bReadStopFlag)
{
    (void)I2cBusType; (void)bReadStopFlag;
}

int etLib2_I2cWrite(int I2cAddr, int SubAddrLen, unsigned char *pSubAddr, int DataLen, unsigned char *pValue)
{
    int i;
    (void)SubAddrLen; (void)pSubAddr;
    if (I2cAddr != 0x98) return 0;
    for (i = 0; i < DataLen; i++) {
        unsigned char c = pValue[i];
        if (c == 0xA0) in_command = 1;
        else if (c == 0xAF) in_command = 0;
        else if (in_command && c == 0x64) status |= 0x40;
        else if (in_command && c == 0x65) status &= (unsigned char)~0x40;
    }
    return DataLen;
}

int etLib2_I2cRead(int I2cAddr, int SubAddrLen, unsigned char *pSubAddr, int DataLen, unsigned char *pValue)
{
    int i;
    (void)SubAddrLen; (void)pSubAddr;
    if (I2cAddr != 0x99) return 0;
    for (i = 0; i < DataLen; i++) pValue[i] = status;
    return DataLen;
}
