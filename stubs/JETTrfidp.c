/* Stand-in for the handheld's RFID reader library (JETTrfidp.dll), for running the program
 * off the device. Only the entry points that NordetorFunctions.vb calls.
 * A reader with one field: the file named by the environment variable RFID_FIELD holds, on its
 * first line, the ID of the tag now in range (a missing or empty file means no tag). Each tag's
 * memory is the file <TagID>.blocks in the same folder, 4 bytes a block. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define BLOCK_SIZE 4

static int fail(int *err) { if (err) *err = 1; return 0; }
static int done(int *err) { if (err) *err = 0; return 1; }

/* Copies the ID of the tag in range into id; returns 0 when there is none. */
static int tag_in_range(char *id, size_t size)
{
    const char *field = getenv("RFID_FIELD");
    FILE *f;
    if (!field || !(f = fopen(field, "r"))) return 0;
    if (!fgets(id, (int)size, f)) id[0] = 0;
    fclose(f);
    id[strcspn(id, "\r\n")] = 0;
    return id[0] != 0;
}

/* The path of tag's block file, beside the RFID_FIELD file. */
static void blocks_path(const char *tag, char *path, size_t size)
{
    const char *field = getenv("RFID_FIELD");
    const char *slash = strrchr(field, '/');
    int dir = slash ? (int)(slash - field + 1) : 0;
    snprintf(path, size, "%.*s%s.blocks", dir, field, tag);
}

static int is_in_range(const char *tag)
{
    char id[256];
    return tag && tag_in_range(id, sizeof id) && strcmp(id, tag) == 0;
}

int InitRFID(int *err) { return done(err); }

int SetReader(int flags, int tagType, int *err) { (void)flags; (void)tagType; return done(err); }

int ReadTagID(char *id, int bytes, int *tagType, int *err)
{
    char tag[256];
    (void)tagType;
    if (!id || bytes <= 0 || !tag_in_range(tag, sizeof tag)) return fail(err);
    snprintf(id, (size_t)bytes, "%s", tag);
    return done(err);
}

int ReadTagDataB(const char *tag, int tagType, int startBlock, int numBlocks, unsigned char *data, int bytes, int *err)
{
    char path[1024];
    FILE *f;
    int want = numBlocks * BLOCK_SIZE;
    (void)tagType;
    if (!is_in_range(tag) || startBlock < 0 || numBlocks < 0 || !data) return fail(err);
    if (want > bytes) want = bytes;
    memset(data, 0, (size_t)want);
    blocks_path(tag, path, sizeof path);
    if ((f = fopen(path, "rb"))) {
        if (fseek(f, (long)startBlock * BLOCK_SIZE, SEEK_SET) == 0) fread(data, 1, (size_t)want, f);
        fclose(f);
    }
    return done(err);
}

int WriteTagDataB(const char *tag, int tagType, int startBlock, const unsigned char *data, int bytes, int *err)
{
    char path[1024];
    FILE *f;
    long size;
    (void)tagType;
    if (!is_in_range(tag) || startBlock < 0 || bytes < 0 || !data) return fail(err);
    blocks_path(tag, path, sizeof path);
    if (!(f = fopen(path, "r+b")) && !(f = fopen(path, "w+b"))) return fail(err);
    fseek(f, 0, SEEK_END);
    /* Blocks between the end of the file and startBlock were never written: zeros. */
    for (size = ftell(f); size < (long)startBlock * BLOCK_SIZE; size++) fputc(0, f);
    fseek(f, (long)startBlock * BLOCK_SIZE, SEEK_SET);
    size = (long)fwrite(data, 1, (size_t)bytes, f);
    fclose(f);
    return size == bytes ? done(err) : fail(err);
}
