/*
 * Stand-in for ausb.dll, the USB downloader library, together with the downloader and a target
 * board in boot mode behind it. Built as libausb.so, which Mono loads for Lib "ausb.dll"; only the
 * boot mode functions that USBdownload1 calls are here. Buffer addresses arrive as the Integers
 * that VB_GetAddress (MulDiv in the kernel32 stand-in) gave out.
 *
 * Settings (environment variables):
 *   AUSB_ID    the downloader's own ID (default 1); ausb_dlopen takes 0 or this ID.
 *   AUSB_MODE  "normal" puts the target in its normal mode, so it refuses download requests.
 *   AUSB_OUT   the file that the target appends each good block to; unset, it keeps nothing.
 *
 * Return codes as in ausb.vb: 0 normal end, 1 not initialized, 2 timeout.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

void *kernel32_address(int value);

static int started, opened;
static char *block;             /* lines received since the last end marker */
static size_t block_len;
static int block_bad;           /* a line of this block is not a good S-record */
static int blocks;              /* blocks kept since ausb_dlopen */
static int state;               /* 0 idle, 1 receiving, 2 bad block, 3 block kept */

static int own_id(void)
{
    const char *id = getenv("AUSB_ID");

    return id ? atoi(id) : 1;
}

static int hex(char c)
{
    if (c >= '0' && c <= '9')
        return c - '0';
    if (c >= 'A' && c <= 'F')
        return c - 'A' + 10;
    if (c >= 'a' && c <= 'f')
        return c - 'a' + 10;
    return -1;
}

/* S, type digit, byte count, that many bytes in hex, the last a checksum: the ones' complement of
   the sum of the others. A blank line passes. */
static int good_record(const char *s, size_t n)
{
    size_t i;
    int sum = 0;

    while (n > 0 && (s[n - 1] == '\r' || s[n - 1] == '\n'))
        n--;
    if (n == 0)
        return 1;
    if (n < 6 || s[0] != 'S' || s[1] < '0' || s[1] > '9' || n % 2 != 0)
        return 0;
    for (i = 2; i < n; i += 2) {
        int hi = hex(s[i]), lo = hex(s[i + 1]);
        if (hi < 0 || lo < 0)
            return 0;
        sum += hi * 16 + lo;
    }
    return (size_t)(hex(s[2]) * 16 + hex(s[3])) * 2 == n - 4 && (sum & 0xFF) == 0xFF;
}

static void drop_block(void)
{
    block_len = 0;
    block_bad = 0;
}

static void keep_block(void)
{
    const char *out = getenv("AUSB_OUT");
    FILE *f;

    if (out != NULL && (f = fopen(out, "ab")) != NULL) {
        fwrite(block, 1, block_len, f);
        fclose(f);
    }
}

int ausb_dlstart(int tmout)
{
    (void)tmout;
    started = 1;
    return 0;
}

int ausb_dlopen(int *hdev, int myno)
{
    if (!started)
        return 1;
    if (myno != 0 && myno != own_id())
        return 2;
    *hdev = own_id();
    opened = 1;
    drop_block();
    blocks = 0;
    state = 0;
    return 0;
}

/* A count above 0 is one line of the file; a count of 0 ends the block, which the target checks. */
int ausb_dlwrite(int hdev, int buffer, int count)
{
    const char *p = kernel32_address(buffer);

    (void)hdev;
    if (!opened)
        return 1;
    if (count > 0) {
        if (p == NULL)
            return 2;
        block = realloc(block, block_len + (size_t)count);
        memcpy(block + block_len, p, (size_t)count);
        block_len += (size_t)count;
        if (!good_record(p, (size_t)count))
            block_bad = 1;
        state = 1;
        return 0;
    }
    if (block_bad) {
        state = 2;
    } else {
        keep_block();
        blocks++;
        state = 3;
    }
    drop_block();
    return 0;
}

/* Request 1 asks for a download: 1 (ready) in download mode, else 0. Request 2 asks for the
   status: block count * 16 + state. */
int ausb_cntwrt(int hdev, int buffer, int count, int answer)
{
    const unsigned char *req = kernel32_address(buffer);
    unsigned char *ans = kernel32_address(answer);
    const char *mode = getenv("AUSB_MODE");

    (void)hdev;
    if (!opened)
        return 1;
    if (req == NULL || ans == NULL || count < 1)
        return 2;
    if (req[0] == 1)
        ans[0] = (mode != NULL && strcmp(mode, "normal") == 0) ? 0 : 1;
    else if (req[0] == 2)
        ans[0] = (unsigned char)(blocks * 16 + state);
    else
        return 2;
    return 0;
}

/* Whatever the target got after the last end marker is dropped. */
int ausb_dlclose(int hdev)
{
    (void)hdev;
    if (!opened)
        return 1;
    opened = 0;
    drop_block();
    return 0;
}

int ausb_dlend(void)
{
    started = 0;
    return 0;
}
