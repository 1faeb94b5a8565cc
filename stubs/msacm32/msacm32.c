/* Stand-in for Windows' Msacm32.dll (the Audio Compression Manager), built as libMsacm32.so.
 * It holds only the entry points that NAudio's MP3 reading and decoding call, and hands the
 * decoding of MP3 frames to libmpg123. Mono loads it for "Msacm32.dll" from the folder of
 * NAudio.dll. */
#include <stdint.h>
#include <stdlib.h>
#include <mpg123.h>

#define MMSYSERR_NOERROR 0
#define MMSYSERR_ERROR 1
#define MMSYSERR_INVALHANDLE 5
#define MMSYSERR_NOMEM 7
#define ACM_STREAMCONVERTF_START 0x10
#define ACMSTREAMHEADER_STATUSF_PREPARED 0x20000
#define WAVE_FORMAT_PCM 1
#define PCM_FRAME_SAMPLES 1152

#pragma pack(push, 1)
typedef struct {
    uint16_t wFormatTag;
    uint16_t nChannels;
    uint32_t nSamplesPerSec;
    uint32_t nAvgBytesPerSec;
    uint16_t nBlockAlign;
    uint16_t wBitsPerSample;
    uint16_t cbSize;
} WAVEFORMATEX;
#pragma pack(pop)

typedef struct {
    uint32_t cbStruct;
    uint32_t fdwStatus;
    uintptr_t dwUser;
    unsigned char *pbSrc;
    uint32_t cbSrcLength;
    uint32_t cbSrcLengthUsed;
    uintptr_t dwSrcUser;
    unsigned char *pbDst;
    uint32_t cbDstLength;
    uint32_t cbDstLengthUsed;
    uintptr_t dwDstUser;
    uint32_t dwReservedDriver[10];
} ACMSTREAMHEADER;

typedef struct {
    mpg123_handle *decoder;
    WAVEFORMATEX source;
    WAVEFORMATEX dest;
} ACMSTREAM;

/* Suggests 16-bit PCM at the source's rate and channel count. */
uint32_t acmFormatSuggest(void *driver, const WAVEFORMATEX *source, WAVEFORMATEX *dest,
                          uint32_t destSize, uint32_t flags)
{
    if (source == NULL || dest == NULL || destSize < sizeof(WAVEFORMATEX))
        return MMSYSERR_ERROR;
    dest->wFormatTag = WAVE_FORMAT_PCM;
    dest->nChannels = source->nChannels;
    dest->nSamplesPerSec = source->nSamplesPerSec;
    dest->wBitsPerSample = 16;
    dest->nBlockAlign = (uint16_t)(dest->nChannels * 2);
    dest->nAvgBytesPerSec = dest->nSamplesPerSec * dest->nBlockAlign;
    dest->cbSize = 0;
    return MMSYSERR_NOERROR;
}

static int open_feed(ACMSTREAM *stream)
{
    mpg123_delete(stream->decoder);
    stream->decoder = mpg123_new(NULL, NULL);
    if (stream->decoder == NULL)
        return 0;
    mpg123_param(stream->decoder, MPG123_ADD_FLAGS, MPG123_NO_READAHEAD | MPG123_QUIET, 0);
    mpg123_param(stream->decoder, MPG123_REMOVE_FLAGS, MPG123_GAPLESS, 0);
    mpg123_format_none(stream->decoder);
    return mpg123_format(stream->decoder, stream->dest.nSamplesPerSec, stream->dest.nChannels,
                         MPG123_ENC_SIGNED_16) == MPG123_OK
        && mpg123_open_feed(stream->decoder) == MPG123_OK;
}

uint32_t acmStreamOpen(void **handle, void *driver, const WAVEFORMATEX *source,
                       const WAVEFORMATEX *dest, void *filter, uintptr_t callback,
                       uintptr_t instance, uint32_t flags)
{
    ACMSTREAM *stream = calloc(1, sizeof(ACMSTREAM));
    if (stream == NULL)
        return MMSYSERR_NOMEM;
    stream->source = *source;
    stream->dest = *dest;
    if (!open_feed(stream)) {
        mpg123_delete(stream->decoder);
        free(stream);
        return MMSYSERR_ERROR;
    }
    *handle = stream;
    return MMSYSERR_NOERROR;
}

/* PCM bytes that the given MP3 bytes may give, with room for one whole frame more. */
uint32_t acmStreamSize(void *handle, uint32_t input, uint32_t *output, uint32_t flags)
{
    ACMSTREAM *stream = handle;
    if (stream == NULL)
        return MMSYSERR_INVALHANDLE;
    uint64_t rate = stream->source.nAvgBytesPerSec ? stream->source.nAvgBytesPerSec : 1000;
    *output = (uint32_t)((uint64_t)input * stream->dest.nAvgBytesPerSec / rate
                         + PCM_FRAME_SAMPLES * stream->dest.nBlockAlign);
    return MMSYSERR_NOERROR;
}

uint32_t acmStreamPrepareHeader(void *handle, ACMSTREAMHEADER *header, uint32_t flags)
{
    header->fdwStatus |= ACMSTREAMHEADER_STATUSF_PREPARED;
    return handle ? MMSYSERR_NOERROR : MMSYSERR_INVALHANDLE;
}

uint32_t acmStreamUnprepareHeader(void *handle, ACMSTREAMHEADER *header, uint32_t flags)
{
    header->fdwStatus &= ~ACMSTREAMHEADER_STATUSF_PREPARED;
    return handle ? MMSYSERR_NOERROR : MMSYSERR_INVALHANDLE;
}

/* Feeds the source bytes to the decoder and takes all the PCM it gives back. */
uint32_t acmStreamConvert(void *handle, ACMSTREAMHEADER *header, uint32_t flags)
{
    ACMSTREAM *stream = handle;
    if (stream == NULL)
        return MMSYSERR_INVALHANDLE;
    if ((flags & ACM_STREAMCONVERTF_START) && !open_feed(stream))
        return MMSYSERR_ERROR;
    if (mpg123_feed(stream->decoder, header->pbSrc, header->cbSrcLength) != MPG123_OK)
        return MMSYSERR_ERROR;
    size_t total = 0;
    for (;;) {
        size_t done = 0;
        int result = mpg123_read(stream->decoder, header->pbDst + total,
                                 header->cbDstLength - total, &done);
        total += done;
        if (result == MPG123_NEED_MORE || result == MPG123_DONE
            || (result == MPG123_OK && total == header->cbDstLength))
            break;
        if (result != MPG123_OK && result != MPG123_NEW_FORMAT)
            return MMSYSERR_ERROR;
    }
    header->cbSrcLengthUsed = header->cbSrcLength;
    header->cbDstLengthUsed = (uint32_t)total;
    return MMSYSERR_NOERROR;
}

uint32_t acmStreamClose(void *handle, uint32_t flags)
{
    ACMSTREAM *stream = handle;
    if (stream == NULL)
        return MMSYSERR_INVALHANDLE;
    mpg123_delete(stream->decoder);
    free(stream);
    return MMSYSERR_NOERROR;
}
