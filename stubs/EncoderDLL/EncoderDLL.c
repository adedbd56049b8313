/* libEncoderDLL.so: small replacement for the program's video engine EncoderDLL.dll. It hands the
 * real work to Debian's ffprobe/ffmpeg (child processes) and keeps a plain play clock in place of
 * the preview renderer (it draws nothing). Messages go out through libuser32.so's PostMessage.
 *
 * Layouts (#pragma pack(1), 64-bit Mono: IntPtr 8, Long int64, Integer int32; ByValTStr of an
 * Ansi structure = UTF-8 bytes, of a Unicode structure = UTF-16 units) follow AVCHDConverter's MediaInfoDll.vb
 * and Utility's MediaInfo.vb, which agree: MediaInfo = DECODER_INFO (12920 bytes), AudioStremInfo (124),
 * MediaItem (18352), ConvertOption (1648), MetaDataInfos (262404).
 * Path arguments passed as IntPtr may be UTF-16 (Marshal.StringToHGlobalUni) or UTF-8/ANSI; both
 * are taken, and '\' becomes '/'. Times are microseconds.
 *
 * Entry points (C signatures; all return 0 on success unless noted):
 *  int  VideoConverter_GetMediaInfo(const void *file, const void *thumbBmp, MediaInfo **info, int disable)
 *         fills a MediaInfo (valid until the next call on that thread); unless disable, also writes
 *         a frame image to thumbBmp and puts its path in m_Thumbnail. Non-zero: unreadable file.
 *  int  VideoConverter_GetMediaInfo2(const void *file, const void *image, MediaInfo **info, int64 pos)
 *         as above, and writes the frame at pos to image; non-zero when no image was written.
 *  int  VideoConverter_Convert(const MediaItem *items, int count, const ConvertOption *opt,
 *                              void *hRend, int w, int h, void *hMsg)
 *         probes the items (non-zero if one can't be read, 1003 while a conversion runs), then
 *         converts on its own thread and returns 0. Several items are joined into one output.
 *         At the end it posts to hMsg: success 2025 (wParam 0); failure 2026 with wParam 5, then
 *         2025; after VideoConverter_Abort only 2025 (the output is removed first).
 *  int64 VideoConverter_GetDuration(void), VideoConverter_GetCurrentTime(void)
 *         the running conversion's total and position, or the play clock's, whichever of
 *         Convert / Render was started last. Abort, Pause, Resume act on that same one.
 *  int  VideoConverter_Abort(void)    kills ffmpeg (waits for it) or stops the clock.
 *  int  VideoConverter_Render(const MediaItem *items, void *hParent, int w, int h, int count,
 *                             void *hCrop, int cw, int ch)   starts the play clock.
 *  int  VideoConverter_Pause(void), VideoConverter_Resume(void), VideoConverter_RenderSeek(int64 pos)
 *  void VideoConverter_SetMsgHWND(void *hwnd)  the clock posts 2026 (MSG_RENDER_END, wParam 0)
 *                                              there when it reaches the end.
 *  int  VideoConverter_Render_SetCrop(int x, int y, int w, int h), VideoConverter_Render_SetVolume(int v),
 *  void VideoConverter_Render_SetWatermark(int x, int y, int w, int h)   accepted, nothing drawn.
 *  int  VideoConverter_Destory(void)   stops everything.
 *  void *VideoConverter_CreateConverterObj(void); void *VideoConverter_DestoryObj(void *obj);
 *  int  VideoConverter_ConvertOnCurThread(void *obj, const MediaItem *items, int count,
 *                              const ConvertOption *opt, void *hRend, int w, int h, void *hMsg)
 *  int  VideoConverter_AbortObj(void *obj); int64 VideoConverter_GetObjDuration(void *obj),
 *       VideoConverter_GetObjCurrentTime(void *obj)   the same on a converter object, synchronous.
 *  int  VideoConverter_ConvertFromImage(...), VideoConverter_ConvertFromImageOnCurThread(...)
 *         not supported: return -1.
 *  int  VideoConverter_GetMetaDataInfo(const void *file, MetaDataInfos **info, const void *coverBmp)
 *         the file's tags (UTF-8 values); a cover picture is written to coverBmp and listed as
 *         IMAGEPATH (9). Non-zero: unreadable file.
 *  int  VideoConverter_SetMetaDataInfo(const void *file, const MetaDataInfos *info)
 *         writes the tags (IMAGEPATH = cover picture file) into the file in place.
 *  int  VideoConverter_CheckFile(const char *ext)   0 when the extension's container takes these
 *         tags (mp4, m4v, mov), else 1.
 *  int  VideoConverter_ClipPicture(const void *image)   writes the frame at the play clock's
 *         position to image (format from its extension).
 * ConvertOption: format = ffmpeg muxer (-f), vcodec/acodec = ffmpeg codec names, frame rate =
 * frame_den / frame_num, bit rates below 100000 (video) / 10000 (audio) are kbit/s, else bit/s,
 * m_SplitTime (µs) > 0 writes <name>_0.<ext>, <name>_1.<ext> ..., unregistered != 0 overlays
 * logofile in the middle. MediaItem: start/end, crop, volume (256 = 1.0), audio stream index, the
 * disable flags and the Edit dialog's settings are applied (see picture() and watermark()): colour
 * settings and effect (Old film, Emboss, Gray), rotation (counter-clockwise degrees) and flips, the
 * 3D anaglyph (Red/Blue, Green/Red, Yellow/Blue; depth -20..20 in effect_args_3d[0]), video and audio
 * fades, the text or picture watermark (box, transparency, its own turn and flips). Text watermarks
 * take their font file from fontconfig (fc-match). */
#define _GNU_SOURCE
#include <errno.h>
#include <fcntl.h>
#include <pthread.h>
#include <signal.h>
#include <spawn.h>
#include <stdarg.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/stat.h>
#include <sys/wait.h>
#include <time.h>
#include <unistd.h>

extern char **environ;
int PostMessage(intptr_t hwnd, unsigned int msg, intptr_t wParam, intptr_t lParam); /* libuser32.so */

#define MSG_CONVERTER_END 2025
#define MSG_CONVERTER_CHANGE 2026 /* also MSG_RENDER_END */
#define STATE_FAILED 5
#define PATHLEN 4096

#pragma pack(push, 1)
typedef struct {
    char name[32];
    int32_t id, present, format, sample_rate, channels, bits, bitrate;
    char codec[64];
} AudioStreamInfo;
typedef struct {
    int64_t duration;
    int32_t seekable, can_deinterlace, has_video, video_format, width, height, codec_width, codec_height, video_bitrate;
    char video_codec[64];
    int32_t frame_num, frame_den, default_audio, audio_count;
    AudioStreamInfo audio[99];
    char thumbnail[260], frames_pos_file[260];
} MediaInfo;
typedef struct { uint16_t font_name[30]; int32_t style, size, color; } TextInfo;
typedef struct {
    uint16_t image_path[260], text[2048];
    TextInfo font;
    int32_t transparency, type, rotate, flip_x, flip_y, x, y, w, h, changed;
} WatermarkInfo;
typedef struct {
    int32_t cbsize;
    uint16_t file_name[260];
    int32_t media_type;
    MediaInfo info;
    int64_t start, end;
    int32_t video_disable, audio_disable, rotate, flip_x, flip_y, crop_x, crop_y, crop_w, crop_h, view_type,
        saturation, brightness, contrast, audio_stream, volume;
    int64_t fade_in, fade_out;
    int32_t effect, effect_3d, effect_args[6], effect_args_3d[6];
    WatermarkInfo watermark;
    int64_t video_fade_in, video_fade_out;
    int32_t hwaccel, mix_audio, loop_audio;
} MediaItem;
typedef struct {
    int32_t cbsize;
    uint16_t outfile[256], format[64], target[64];
    int32_t device;
    uint16_t vcodec[64];
    int32_t video_tag, video_bitrate, video_quality, frame_num, frame_den, width, height, aspect_w, aspect_h,
        video_disable, video_qp;
    uint16_t acodec[64];
    int32_t audio_tag, audio_bitrate, audio_quality, sample_rate, channels, sample_bits;
    uint16_t audio_lang[8];
    int32_t audio_disable, reserved;
    int64_t split_time;
    int32_t unregistered;
    uint16_t logofile[256];
} ConvertOption;
typedef struct { int32_t key; unsigned char value[4096]; } MetaDataInfo;
typedef struct { int32_t count; MetaDataInfo items[64]; } MetaDataInfos;
#pragma pack(pop)
_Static_assert(sizeof(AudioStreamInfo) == 124 && sizeof(MediaInfo) == 12920, "MediaInfo layout");
_Static_assert(sizeof(MediaItem) == 18352 && sizeof(ConvertOption) == 1648, "MediaItem layout");
_Static_assert(sizeof(MetaDataInfos) == 262404, "MetaDataInfos layout");

/* ---- strings ---- */
static void w2u(const void *src, size_t max, char *o, size_t n) /* UTF-16LE -> UTF-8 */
{
    const unsigned char *p = src;
    size_t k = 0;
    for (size_t i = 0; i < max; i++) {
        uint32_t c = p[2 * i] | p[2 * i + 1] << 8, d;
        if (!c)
            break;
        if (c >= 0xD800 && c < 0xDC00 && i + 1 < max && (d = p[2 * i + 2] | p[2 * i + 3] << 8) >= 0xDC00 && d < 0xE000)
            c = 0x10000 + ((c - 0xD800) << 10) + (d - 0xDC00), i++;
        if (k + 5 > n)
            break;
        if (c < 0x80)
            o[k++] = c;
        else if (c < 0x800)
            o[k++] = 0xC0 | c >> 6, o[k++] = 0x80 | (c & 63);
        else if (c < 0x10000)
            o[k++] = 0xE0 | c >> 12, o[k++] = 0x80 | (c >> 6 & 63), o[k++] = 0x80 | (c & 63);
        else
            o[k++] = 0xF0 | c >> 18, o[k++] = 0x80 | (c >> 12 & 63), o[k++] = 0x80 | (c >> 6 & 63), o[k++] = 0x80 | (c & 63);
    }
    o[k] = 0;
}
static void slashes(char *s)
{
    for (; *s; s++)
        if (*s == '\\')
            *s = '/';
}
/* A path argument: UTF-16 when its second byte is 0, else UTF-8. */
static void arg_path(const void *p, char *o)
{
    const unsigned char *b = p;
    o[0] = 0;
    if (!b)
        return;
    if (b[0] && !b[1])
        w2u(b, PATHLEN, o, PATHLEN);
    else
        snprintf(o, PATHLEN, "%s", (const char *)b);
    slashes(o);
}
static void wfield(const uint16_t *f, size_t n, char *o, size_t on, int path)
{
    w2u(f, n, o, on);
    if (path)
        slashes(o);
}

/* ---- child processes ---- */
static pid_t spawn(char **argv, int *out)
{
    int fd[2] = {-1, -1};
    pid_t pid;
    posix_spawn_file_actions_t fa;
    if (out && pipe2(fd, O_CLOEXEC))
        return -1;
    posix_spawn_file_actions_init(&fa);
    posix_spawn_file_actions_addopen(&fa, 0, "/dev/null", O_RDONLY, 0);
    if (out)
        posix_spawn_file_actions_adddup2(&fa, fd[1], 1);
    else
        posix_spawn_file_actions_addopen(&fa, 1, "/dev/null", O_WRONLY, 0);
    if (!getenv("ENCODERDLL_TRACE")) /* set: ffmpeg's messages and its command line go to stderr */
        posix_spawn_file_actions_addopen(&fa, 2, "/dev/null", O_WRONLY, 0);
    if (posix_spawnp(&pid, argv[0], &fa, NULL, argv, environ))
        pid = -1;
    posix_spawn_file_actions_destroy(&fa);
    if (out) {
        close(fd[1]);
        if (pid < 0)
            close(fd[0]);
        else
            *out = fd[0];
    }
    return pid;
}
static int wait_exit(pid_t pid)
{
    int st, r;
    while ((r = waitpid(pid, &st, 0)) < 0 && errno == EINTR)
        ;
    if (r < 0)
        return -2; /* reaped elsewhere */
    return WIFEXITED(st) ? WEXITSTATUS(st) : -1;
}
/* Runs argv, collecting its standard output into buf (malloc'ed, may be NULL); returns the exit code. */
static int run(char **argv, char **buf)
{
    int fd;
    size_t len = 0, cap = 0;
    char *b = NULL;
    pid_t pid = spawn(argv, buf ? &fd : NULL);
    if (pid < 0)
        return -1;
    if (buf) {
        for (;;) {
            ssize_t r;
            if (len + 4097 > cap && !(b = realloc(b, cap = cap * 2 + 8192)))
                break;
            r = read(fd, b + len, 4096);
            if (r < 0 && errno == EINTR)
                continue;
            if (r <= 0)
                break;
            len += r;
        }
        close(fd);
        if (b)
            b[len] = 0;
        *buf = b;
    }
    return wait_exit(pid);
}
static int file_ok(const char *p)
{
    struct stat st;
    return !stat(p, &st) && st.st_size > 0;
}
static char *secs(char *o, int64_t us)
{
    sprintf(o, "%.6f", us / 1e6);
    return o;
}
/* Writes the frame at pos of file to image (format from the image's extension). */
static int grab_frame(const char *file, int64_t pos, const char *image)
{
    char t[32];
    char *argv[] = {"ffmpeg", "-nostdin", "-v", "error", "-y", "-ss", secs(t, pos), "-i", (char *)file,
                    "-map", "0:V:0?", "-frames:v", "1", "-update", "1", (char *)image, NULL};
    unlink(image);
    return run(argv, NULL) == 0 && file_ok(image) ? 0 : -1;
}

/* ---- media information ---- */
typedef struct {
    char type[16], codec[64], lang[32], title[64], afr[32], rfr[32];
    int w, h, cw, ch, rate, chans, bits, rawbits, pic, index;
    long br;
} Stream;

static int ratio(const char *s, int *num, int *den)
{
    int a = 0, b = 0;
    if (sscanf(s, "%d/%d", &a, &b) == 2 && a > 0 && b > 0) {
        *num = a, *den = b;
        return 1;
    }
    return 0;
}
/* Fills mi from ffprobe; *vindex gets the video stream's index in the file (-1: none). */
static int probe(const char *file, MediaInfo *mi, int *vindex)
{
    char *out = NULL, *line, *save;
    Stream s;
    int in_stream = 0, fmt_br = 0;
    char *argv[] = {"ffprobe", "-v", "error", "-show_entries",
                    "format=duration,bit_rate:stream=index,codec_type,codec_name,width,height,coded_width,"
                    "coded_height,r_frame_rate,avg_frame_rate,bit_rate,sample_rate,channels,bits_per_sample,"
                    "bits_per_raw_sample:stream_tags=language,title:stream_disposition=attached_pic",
                    "-of", "default", (char *)file, NULL};
    memset(mi, 0, sizeof *mi);
    *vindex = -1;
    if (!*file || run(argv, &out) != 0 || !out) {
        free(out);
        return -1;
    }
    for (line = strtok_r(out, "\n", &save); line; line = strtok_r(NULL, "\n", &save)) {
        char *v = strchr(line, '=');
        if (!strcmp(line, "[STREAM]")) {
            memset(&s, 0, sizeof s);
            in_stream = 1;
            continue;
        }
        if (!strcmp(line, "[/STREAM]")) {
            in_stream = 0;
            if (!strcmp(s.type, "video") && !s.pic && !mi->has_video) {
                mi->has_video = 1;
                *vindex = s.index;
                mi->width = s.w, mi->height = s.h;
                mi->codec_width = s.cw ? s.cw : s.w, mi->codec_height = s.ch ? s.ch : s.h;
                mi->video_bitrate = s.br;
                snprintf(mi->video_codec, sizeof mi->video_codec, "%s", s.codec);
                if (!ratio(s.afr, &mi->frame_num, &mi->frame_den))
                    ratio(s.rfr, &mi->frame_num, &mi->frame_den);
            } else if (!strcmp(s.type, "audio") && mi->audio_count < 99) {
                AudioStreamInfo *a = &mi->audio[mi->audio_count++];
                snprintf(a->name, sizeof a->name, "%s", *s.title ? s.title : *s.lang ? s.lang : "Audio");
                a->id = s.index, a->present = 1, a->sample_rate = s.rate, a->channels = s.chans;
                a->bits = s.bits ? s.bits : s.rawbits ? s.rawbits : 16;
                a->bitrate = s.br;
                snprintf(a->codec, sizeof a->codec, "%s", s.codec);
            }
            continue;
        }
        if (!v)
            continue;
        *v++ = 0;
        if (!in_stream) {
            if (!strcmp(line, "duration"))
                mi->duration = (int64_t)(atof(v) * 1e6);
            else if (!strcmp(line, "bit_rate"))
                fmt_br = atoi(v);
            continue;
        }
#define F(k, dst) else if (!strcmp(line, k)) snprintf(dst, sizeof dst, "%s", v)
#define I(k, dst) else if (!strcmp(line, k)) dst = atoi(v)
        if (0) ;
        F("codec_type", s.type); F("codec_name", s.codec); F("TAG:language", s.lang); F("TAG:title", s.title);
        F("avg_frame_rate", s.afr); F("r_frame_rate", s.rfr);
        I("index", s.index); I("width", s.w); I("height", s.h); I("coded_width", s.cw); I("coded_height", s.ch);
        I("sample_rate", s.rate); I("channels", s.chans); I("bits_per_sample", s.bits);
        I("bits_per_raw_sample", s.rawbits); I("DISPOSITION:attached_pic", s.pic); I("bit_rate", s.br);
#undef F
#undef I
    }
    free(out);
    if (!mi->has_video && !mi->audio_count)
        return -1;
    if (mi->has_video && !mi->video_bitrate)
        mi->video_bitrate = fmt_br;
    mi->seekable = 1;
    mi->default_audio = 0;
    return 0;
}

static __thread MediaInfo t_info;

int VideoConverter_GetMediaInfo(const void *file, const void *thumb, MediaInfo **info, int disable)
{
    char f[PATHLEN], img[PATHLEN];
    int vi;
    if (info)
        *info = NULL;
    arg_path(file, f);
    arg_path(thumb, img);
    if (probe(f, &t_info, &vi))
        return -1;
    if (!disable && t_info.has_video && *img) {
        int64_t pos = t_info.duration > 2000000 ? 1000000 : t_info.duration / 2;
        if (!grab_frame(f, pos, img))
            snprintf(t_info.thumbnail, sizeof t_info.thumbnail, "%s", img);
    }
    if (info)
        *info = &t_info;
    return 0;
}

int VideoConverter_GetMediaInfo2(const void *file, const void *image, MediaInfo **info, int64_t pos)
{
    char f[PATHLEN], img[PATHLEN];
    int vi;
    if (info)
        *info = NULL;
    arg_path(file, f);
    arg_path(image, img);
    if (probe(f, &t_info, &vi))
        return -1;
    if (info)
        *info = &t_info;
    if (!t_info.has_video || !*img)
        return -1;
    if (pos < 0 || (t_info.duration > 0 && pos >= t_info.duration))
        pos = t_info.duration / 2;
    if (grab_frame(f, pos, img))
        return -1;
    snprintf(t_info.thumbnail, sizeof t_info.thumbnail, "%s", img);
    return 0;
}

/* ---- conversion ---- */
typedef struct {
    pthread_t th;
    int running, joinable, aborted, exiting, split;
    pid_t pid;
    int64_t dur, cur;
    intptr_t hmsg;
    char out[PATHLEN];
    char **argv;
    int argc, cap, ntexts;
    char **texts; /* the text watermark files written for this command */
} Job;

static pthread_mutex_t g_lock = PTHREAD_MUTEX_INITIALIZER, g_join = PTHREAD_MUTEX_INITIALIZER;
static Job g_conv;
enum { MODE_NONE, MODE_CONVERT, MODE_RENDER };
static int g_mode;

static void add(Job *j, const char *fmt, ...)
{
    va_list ap;
    char *s;
    if (j->argc + 2 > j->cap)
        j->argv = realloc(j->argv, (j->cap = j->cap * 2 + 64) * sizeof(char *));
    va_start(ap, fmt);
    if (vasprintf(&s, fmt, ap) < 0)
        s = strdup("");
    va_end(ap);
    j->argv[j->argc++] = s;
    j->argv[j->argc] = NULL;
}
static void sb(char **s, const char *fmt, ...)
{
    va_list ap;
    char *t;
    va_start(ap, fmt);
    if (vasprintf(&t, fmt, ap) >= 0) {
        size_t n = *s ? strlen(*s) : 0;
        *s = realloc(*s, n + strlen(t) + 1);
        strcpy(*s + n, t);
        free(t);
    }
    va_end(ap);
}
static void free_args(Job *j)
{
    for (int i = 0; i < j->argc; i++)
        free(j->argv[i]);
    free(j->argv);
    j->argv = NULL, j->argc = j->cap = 0;
}
static int64_t kbits(int v, int limit) { return v < limit ? (int64_t)v * 1000 : v; }
/* "dir/name.ext" -> "dir/name_%d.ext" */
static void split_pattern(const char *out, char *o)
{
    const char *dot = strrchr(out, '.'), *sl = strrchr(out, '/');
    if (!dot || (sl && dot < sl))
        dot = out + strlen(out);
    snprintf(o, PATHLEN, "%.*s_%%d%s", (int)(dot - out), out, dot);
}
static void remove_output(Job *j)
{
    char pat[PATHLEN], f[PATHLEN + 16];
    if (!j->split) {
        if (!strchr(j->out, '%'))
            unlink(j->out);
        return;
    }
    split_pattern(j->out, pat);
    for (int i = 0;; i++) {
        snprintf(f, sizeof f, pat, i);
        if (unlink(f))
            break;
    }
}

/* ---- the Edit dialog's settings as ffmpeg filters ---- */
#define EFFECT_EMBOSS 0x40A
#define EFFECT_OLD_FILM 0x40B
#define EFFECT_GRAY 0x40C
#define EFFECT_3D_RED_BLUE 0x42F
#define EFFECT_3D_GREEN_RED 0x430
#define EFFECT_3D_YELLOW_BLUE 0x431
#define WATERMARK_IMAGE 1
#define WATERMARK_TEXT 2

/* Turns counter-clockwise by angle (a multiple of 90), as the dialog's buttons count it. */
static const char *turn(int angle)
{
    switch ((angle % 360 + 360) % 360) {
    case 90:
        return "transpose=cclock,";
    case 180:
        return "hflip,vflip,";
    case 270:
        return "transpose=clock,";
    }
    return "";
}
static int quarter_turned(int angle) { return (angle % 180 + 180) % 180 == 90; }
/* A new file holding text, listed in j; NULL when it can't be written. */
static const char *text_file(Job *j, const char *text)
{
    const char *d = getenv("TMPDIR");
    char f[PATHLEN];
    int fd;
    snprintf(f, sizeof f, "%s/encoderdll-XXXXXX", d && *d ? d : "/tmp");
    if ((fd = mkstemp(f)) < 0)
        return NULL;
    int ok = write(fd, text, strlen(text)) == (ssize_t)strlen(text);
    close(fd);
    j->texts = realloc(j->texts, (j->ntexts + 1) * sizeof *j->texts);
    j->texts[j->ntexts++] = strdup(f);
    return ok ? j->texts[j->ntexts - 1] : NULL;
}
static void remove_texts(Job *j)
{
    for (int n = 0; n < j->ntexts; n++)
        unlink(j->texts[n]), free(j->texts[n]);
    free(j->texts);
    j->texts = NULL, j->ntexts = 0;
}
/* The font file fontconfig gives for the watermark's font name and bold/italic style. */
static void font_file(const TextInfo *t, char *o)
{
    char name[200], pat[420], *out = NULL, *p = pat;
    wfield(t->font_name, 30, name, sizeof name, 0);
    for (const char *c = *name ? name : "Sans"; *c && p < pat + 380; c++) {
        if (strchr(":-,\\", *c))
            *p++ = '\\';
        *p++ = *c;
    }
    snprintf(p, 40, "%s%s", t->style & 1 ? ":weight=bold" : "", t->style & 2 ? ":slant=italic" : "");
    char *argv[] = {"fc-match", "-f", "%{file}", pat, NULL};
    o[0] = 0;
    if (run(argv, &out) == 0 && out && *out && !strchr(out, '\'') && !strchr(out, ':'))
        snprintf(o, PATHLEN, "%s", out);
    free(out);
}
/* The watermark of item i as an RGBA picture of its box size, ending in [w<i>] (0: none). The
 * box (water_X/Y/W/H) is in the source frame's pixels; an empty box is the centred quarter of the
 * crop. A text watermark is drawn in its font (size in those pixels; no size: as large as fits),
 * colour (0: white) and style; an image one is fitted into the box. Then the watermark's own turn
 * and flips, and transparency 0..255 (255: invisible; negative: not set, opaque). */
static int watermark(char **g, Job *j, const MediaItem *it, int i, int in, const char *fps, int cx, int cy, int cw,
                     int ch, int *ox, int *oy, int *bw, int *bh)
{
    const WatermarkInfo *wm = &it->watermark;
    char text[8192], font[PATHLEN];
    const char *file;
    int w = wm->w, h = wm->h, x = wm->x, y = wm->y;
    if (wm->type == WATERMARK_IMAGE && in < 0)
        return 0;
    if (wm->type == WATERMARK_TEXT) {
        int n = 0, line = 0, fs = wm->font.size;
        wfield(wm->text, 2048, text, sizeof text, 0);
        if (!*text)
            return 0;
        if (w <= 1 || h <= 1)
            w = cw / 4, h = ch / 4, x = cx + (cw - w) / 2, y = cy + (ch - h) / 2;
        for (const char *c = text; *c; c++) /* the longest line in characters */
            if (*c == '\n')
                line = 0;
            else if ((*c & 0xC0) != 0x80 && ++line > n)
                n = line;
        if (fs <= 0)
            fs = h * 6 / 10 < w * 10 / (6 * (n ? n : 1)) ? h * 6 / 10 : w * 10 / (6 * (n ? n : 1));
        if (!(file = text_file(j, text)))
            return 0;
        font_file(&wm->font, font);
        sb(g, "color=c=black@0:s=%dx%d:r=%s,format=rgba,drawtext=%s%s%s:textfile='%s':expansion=none:fontsize=%d:"
              "fontcolor=0x%06X:x=(w-text_w)/2:y=(h-text_h)/2,",
           w, h, fps, *font ? "fontfile='" : "font=Sans", font, *font ? "'" : "", file, fs > 1 ? fs : 2,
           wm->font.color ? wm->font.color & 0xFFFFFF : 0xFFFFFF);
    } else if (wm->type == WATERMARK_IMAGE) {
        if (w <= 1 || h <= 1)
            w = cw / 4, h = ch / 4, x = cx + (cw - w) / 2, y = cy + (ch - h) / 2;
        sb(g, "[%d:v]format=rgba,scale=%d:%d:force_original_aspect_ratio=decrease,pad=%d:%d:(ow-iw)/2:(oh-ih)/2:color=black@0,",
           in, w, h, w, h);
    } else
        return 0;
    sb(g, "%s%s%s", turn(wm->rotate), wm->flip_x ? "hflip," : "", wm->flip_y ? "vflip," : "");
    sb(g, "colorchannelmixer=aa=%.3f[w%d];", wm->transparency < 0 ? 1.0 : 1.0 - (wm->transparency > 255 ? 255 : wm->transparency) / 255.0, i);
    *ox = x - cx, *oy = y - cy, *bw = w, *bh = h;
    return 1;
}
/* The picture of item i from its video stream to [v<i>]: crop, brightness/contrast/saturation
 * (-200..200, 0 unchanged; eq ranges -0.5..0.5, 0..2, 0..2), effect, watermark (laid on the cropped
 * picture, so it turns with it), turn and flips, 3D anaglyph, output size and rate, fades (µs). */
static void picture(char **g, Job *j, const MediaItem *it, const MediaInfo *mi, int i, int vidx, int wm_in, int W,
                    int H, const char *fps, int64_t len)
{
    char t[32], t2[32];
    int cx = 0, cy = 0, cw = mi->width, ch = mi->height, ox, oy, bw, bh, e3 = it->effect_3d;
    if (it->crop_w > 0 && it->crop_h > 0 && it->crop_x >= 0 && it->crop_y >= 0 && it->crop_x + it->crop_w <= mi->width &&
        it->crop_y + it->crop_h <= mi->height)
        cx = it->crop_x, cy = it->crop_y, cw = it->crop_w, ch = it->crop_h;
    sb(g, "[%d:%d]", i, vidx);
    if (cw != mi->width || ch != mi->height)
        sb(g, "crop=%d:%d:%d:%d,", cw, ch, cx, cy);
    if (it->brightness || it->contrast || it->saturation) {
#define VIEW(v) ((v) < -200 ? -200 : (v) > 200 ? 200 : (v))
        sb(g, "eq=brightness=%.3f:contrast=%.3f:saturation=%.3f,", VIEW(it->brightness) / 400.0,
           1 + VIEW(it->contrast) / 200.0, 1 + VIEW(it->saturation) / 200.0);
#undef VIEW
    }
    if (it->effect == EFFECT_GRAY)
        sb(g, "hue=s=0,");
    else if (it->effect == EFFECT_EMBOSS)
        sb(g, "hue=s=0,convolution=0m='-1 -1 0 -1 0 1 0 1 1':0bias=128,");
    else if (it->effect == EFFECT_OLD_FILM)
        sb(g, "curves=preset=vintage,noise=alls=16:allf=t+u,");
    sb(g, "null[p%d];", i);
    if (watermark(g, j, it, i, wm_in, fps, cx, cy, cw, ch, &ox, &oy, &bw, &bh))
        sb(g, "[p%d][w%d]overlay=x=%d+(%d-w)/2:y=%d+(%d-h)/2%s,", i, i, ox, bw, oy, bh,
           it->watermark.type == WATERMARK_TEXT ? ":shortest=1" : "");
    else
        sb(g, "[p%d]", i);
    sb(g, "%s%s%s", turn(it->rotate), it->flip_x ? "hflip," : "", it->flip_y ? "vflip," : "");
    if (e3 == EFFECT_3D_RED_BLUE || e3 == EFFECT_3D_GREEN_RED || e3 == EFFECT_3D_YELLOW_BLUE) {
        /* Depth -20..20 parts of 400 of the width: the right view is moved that far left (right
         * when negative) against the left one, and the two are mixed into the glasses' colours. */
        int depth = it->effect_args_3d[0] >= -20 && it->effect_args_3d[0] <= 20 ? it->effect_args_3d[0] : 0;
        int d = depth * (quarter_turned(it->rotate) ? ch : cw) / 400 / 2 * 2, a = d < 0 ? -d : d;
        sb(g, "split[l%d][r%d];[r%d]", i, i, i);
        if (d > 0)
            sb(g, "crop=iw-%d:ih:%d:0,pad=iw+%d:ih:0:0", a, a, a);
        else if (d < 0)
            sb(g, "crop=iw-%d:ih:0:0,pad=iw+%d:ih:%d:0", a, a, a);
        else
            sb(g, "null");
        sb(g, "[s%d];[l%d][s%d]hstack,stereo3d=%s,", i, i, i,
           e3 == EFFECT_3D_RED_BLUE ? "sbsl:arbg" : e3 == EFFECT_3D_GREEN_RED ? "sbsr:argg" : "sbsl:aybg");
    }
    sb(g, "scale=%d:%d:force_original_aspect_ratio=decrease,pad=%d:%d:(ow-iw)/2:(oh-ih)/2,setsar=1,fps=%s", W, H, W, H, fps);
    if (it->video_fade_in > 0)
        sb(g, ",fade=t=in:st=0:d=%s", secs(t, it->video_fade_in < len ? it->video_fade_in : len));
    if (it->video_fade_out > 0 && it->video_fade_out < len)
        sb(g, ",fade=t=out:st=%s:d=%s", secs(t, len - it->video_fade_out), secs(t2, it->video_fade_out));
    sb(g, "[v%d];", i);
}

/* Builds the ffmpeg command for items/opt into j; returns 0, or non-zero when an item can't be read. */
static int prepare(Job *j, const MediaItem *items, int count, const ConvertOption *opt, intptr_t hmsg)
{
    char fmt[260], vc[260], ac[260], logo[PATHLEN], t[32], t2[32], fps[32] = "";
    char *graph = NULL, *cat = NULL;
    int W = 0, H = 0, want_v = 0, want_a = 0, use_logo;
    MediaInfo *mi = calloc(count, sizeof *mi);
    int *vidx = calloc(count, sizeof *vidx), *wm_in = calloc(count, sizeof *wm_in), next_in;
    int64_t *start = calloc(count, sizeof *start), *len = calloc(count, sizeof *len);
    int rc = 0;

    free_args(j);
    remove_texts(j);
    j->dur = j->cur = 0, j->aborted = j->exiting = 0, j->pid = 0, j->hmsg = hmsg;
    wfield(opt->outfile, 256, j->out, sizeof j->out, 1);
    wfield(opt->format, 64, fmt, sizeof fmt, 0);
    wfield(opt->vcodec, 64, vc, sizeof vc, 0);
    wfield(opt->acodec, 64, ac, sizeof ac, 0);
    wfield(opt->logofile, 256, logo, sizeof logo, 1);
    j->split = opt->split_time > 0 && !strchr(j->out, '%');
    add(j, "ffmpeg"), add(j, "-nostdin"), add(j, "-v"), add(j, "error"), add(j, "-y");
    for (int i = 0; i < count && !rc; i++) {
        char f[PATHLEN];
        const MediaItem *it = &items[i];
        wfield(it->file_name, 260, f, sizeof f, 1);
        if (probe(f, &mi[i], &vidx[i])) {
            rc = -1;
            break;
        }
        start[i] = it->start > 0 ? it->start : 0;
        int64_t end = it->end;
        if (mi[i].duration > 0 && (end <= start[i] || end > mi[i].duration))
            end = mi[i].duration;
        if (start[i] >= end && mi[i].duration > 0)
            start[i] = 0;
        len[i] = end > start[i] ? end - start[i] : 0;
        j->dur += len[i];
        if (mi[i].has_video && it->video_disable)
            mi[i].has_video = 0;
        if (it->audio_disable)
            mi[i].audio_count = 0;
        want_v |= mi[i].has_video, want_a |= mi[i].audio_count > 0;
        if (start[i] > 0)
            add(j, "-ss"), add(j, "%s", secs(t, start[i]));
        if (len[i] > 0 && mi[i].duration > 0 && start[i] + len[i] < mi[i].duration)
            add(j, "-t"), add(j, "%s", secs(t, len[i]));
        add(j, "-i"), add(j, "%s", f);
        if (mi[i].has_video && !W) {
            int cw = it->crop_w, ch = it->crop_h;
            int crop = cw > 0 && ch > 0 && it->crop_x >= 0 && it->crop_y >= 0 &&
                       it->crop_x + cw <= mi[i].width && it->crop_y + ch <= mi[i].height;
            W = crop ? cw : mi[i].width, H = crop ? ch : mi[i].height;
            if (quarter_turned(it->rotate))
                cw = W, W = H, H = cw;
            if (mi[i].frame_num > 0 && mi[i].frame_den > 0)
                snprintf(fps, sizeof fps, "%d/%d", mi[i].frame_num, mi[i].frame_den);
        }
    }
    if (rc)
        goto done;
    want_v &= !opt->video_disable, want_a &= !opt->audio_disable;
    if (opt->width > 0 && opt->height > 0)
        W = opt->width, H = opt->height;
    W -= W % 2, H -= H % 2;
    if (W <= 0 || H <= 0)
        W = 320, H = 240;
    if (opt->frame_num > 0 && opt->frame_den > 0) /* the option's rate is frame_den / frame_num */
        snprintf(fps, sizeof fps, "%d/%d", opt->frame_den, opt->frame_num);
    if (!*fps)
        strcpy(fps, "25");
    use_logo = want_v && opt->unregistered && *logo && file_ok(logo);
    if (use_logo)
        add(j, "-i"), add(j, "%s", logo);
    next_in = count + use_logo;
    for (int i = 0; i < count; i++) { /* picture watermarks: one more input each */
        char img[PATHLEN];
        wm_in[i] = -1;
        wfield(items[i].watermark.image_path, 260, img, sizeof img, 1);
        if (want_v && mi[i].has_video && items[i].watermark.type == WATERMARK_IMAGE && file_ok(img))
            add(j, "-i"), add(j, "%s", img), wm_in[i] = next_in++;
    }
    for (int i = 0; i < count; i++) {
        const MediaItem *it = &items[i];
        if (want_v) {
            if (mi[i].has_video)
                picture(&graph, j, it, &mi[i], i, vidx[i], wm_in[i], W, H, fps, len[i]);
            else
                sb(&graph, "color=c=black:s=%dx%d:r=%s:d=%s,setsar=1[v%d];", W, H, fps, secs(t, len[i]), i);
            sb(&cat, "[v%d]", i);
        }
        if (want_a) {
            if (mi[i].audio_count) {
                int k = it->audio_stream >= 0 && it->audio_stream < mi[i].audio_count ? it->audio_stream : 0;
                double v = it->volume / 256.0;
                if (v > 1)
                    v = (v - 1) * 2 + 1;
                sb(&graph, "[%d:%d]", i, mi[i].audio[k].id);
                if (it->volume > 0 && it->volume != 256)
                    sb(&graph, "volume=%.3f,", v);
                if (it->fade_in > 0)
                    sb(&graph, "afade=t=in:st=0:d=%s,", secs(t, it->fade_in < len[i] ? it->fade_in : len[i]));
                if (it->fade_out > 0 && it->fade_out < len[i])
                    sb(&graph, "afade=t=out:st=%s:d=%s,", secs(t, len[i] - it->fade_out), secs(t2, it->fade_out));
                sb(&graph, count > 1 ? "aresample=48000,aformat=channel_layouts=stereo[a%d];" : "anull[a%d];", i);
            } else
                sb(&graph, "anullsrc=r=48000:cl=stereo,atrim=duration=%s[a%d];", secs(t, len[i]), i);
            sb(&cat, "[a%d]", i);
        }
    }
    if (!want_v && !want_a) {
        rc = -1;
        goto done;
    }
    if (count > 1)
        sb(&graph, "%sconcat=n=%d:v=%d:a=%d%s%s;", cat, count, want_v, want_a, want_v ? "[vc]" : "", want_a ? "[ac]" : "");
    else
        sb(&graph, "%s%s", want_v ? "[v0]null[vc];" : "", want_a ? "[a0]anull[ac];" : "");
    if (use_logo)
        sb(&graph, "[%d:v]scale=-1:%d,format=rgba[lg];[vc][lg]overlay=(W-w)/2:(H-h)/2[vo]", count, H / 8 > 16 ? H / 8 : 16);
    else if (want_v)
        sb(&graph, "[vc]null[vo]");
    else
        graph[strlen(graph) - 1] = 0; /* drop the last ';' */
    add(j, "-filter_complex"), add(j, "%s", graph);
    if (want_v) {
        add(j, "-map"), add(j, "[vo]");
        if (*vc)
            add(j, "-c:v"), add(j, "%s", vc);
        if (strstr(vc, "264") || strstr(vc, "265") || strstr(vc, "hevc") || (!*vc && strcmp(fmt, "image2")))
            add(j, "-pix_fmt"), add(j, "yuv420p");
        if (opt->video_bitrate > 0)
            add(j, "-b:v"), add(j, "%lld", (long long)kbits(opt->video_bitrate, 100000));
    }
    if (want_a) {
        add(j, "-map"), add(j, "[ac]");
        if (*ac)
            add(j, "-c:a"), add(j, "%s", ac);
        if (opt->audio_bitrate > 0)
            add(j, "-b:a"), add(j, "%lld", (long long)kbits(opt->audio_bitrate, 10000));
        if (opt->sample_rate > 0)
            add(j, "-ar"), add(j, "%d", opt->sample_rate);
        if (opt->channels > 0)
            add(j, "-ac"), add(j, "%d", opt->channels);
    }
    if (j->split) {
        char pat[PATHLEN];
        split_pattern(j->out, pat);
        if (want_v)
            add(j, "-force_key_frames"), add(j, "expr:gte(t,n_forced*%s)", secs(t2, opt->split_time));
        add(j, "-f"), add(j, "segment"), add(j, "-segment_time"), add(j, "%s", secs(t, opt->split_time));
        add(j, "-reset_timestamps"), add(j, "1");
        if (*fmt)
            add(j, "-segment_format"), add(j, "%s", fmt);
        add(j, "-progress"), add(j, "pipe:1"), add(j, "-nostats"), add(j, "%s", pat);
    } else {
        if (*fmt)
            add(j, "-f"), add(j, "%s", fmt);
        add(j, "-progress"), add(j, "pipe:1"), add(j, "-nostats"), add(j, "%s", j->out);
    }
    if (getenv("ENCODERDLL_TRACE"))
        for (int i = 0; i < j->argc; i++)
            fprintf(stderr, "%s%s", j->argv[i], i + 1 < j->argc ? " " : "\n");
done:
    free(graph), free(cat), free(mi), free(vidx), free(wm_in), free(start), free(len);
    return rc;
}

/* Runs the prepared command; 0 = done, -1 = failed, -2 = aborted. */
static int run_job(Job *j)
{
    int fd, st, end_seen = 0, ok;
    char buf[4096];
    size_t n = 0;
    pid_t pid;
    pthread_mutex_lock(&g_lock);
    pid = j->aborted ? -1 : spawn(j->argv, &fd);
    j->pid = pid > 0 ? pid : 0;
    pthread_mutex_unlock(&g_lock);
    if (pid < 0) {
        remove_texts(j);
        remove_output(j);
        return j->aborted ? -2 : -1;
    }
    for (;;) { /* ffmpeg -progress lines: out_time_us=..., progress=continue|end */
        ssize_t r = read(fd, buf + n, sizeof buf - 1 - n);
        char *nl, *p = buf;
        if (r < 0 && errno == EINTR)
            continue;
        if (r <= 0)
            break;
        n += r;
        buf[n] = 0;
        while ((nl = strchr(p, '\n'))) {
            *nl = 0;
            if (!strncmp(p, "out_time_us=", 12)) {
                int64_t v = atoll(p + 12);
                if (v > 0)
                    j->cur = j->dur > 0 && v > j->dur ? j->dur : v;
            } else if (!strcmp(p, "progress=end"))
                end_seen = 1;
            p = nl + 1;
        }
        n -= p - buf;
        memmove(buf, p, n);
        if (n == sizeof buf - 1)
            n = 0;
    }
    close(fd);
    pthread_mutex_lock(&g_lock);
    j->exiting = 1;
    pthread_mutex_unlock(&g_lock);
    st = wait_exit(pid);
    remove_texts(j);
    pthread_mutex_lock(&g_lock);
    j->pid = 0;
    ok = !j->aborted && (st == 0 || (st == -2 && end_seen));
    pthread_mutex_unlock(&g_lock);
    if (ok) {
        j->cur = j->dur;
        return 0;
    }
    remove_output(j);
    return j->aborted ? -2 : -1;
}
static void post_end(Job *j, int r)
{
    if (!j->hmsg)
        return;
    if (r == -1)
        PostMessage(j->hmsg, MSG_CONVERTER_CHANGE, STATE_FAILED, 0);
    PostMessage(j->hmsg, MSG_CONVERTER_END, 0, 0);
}
static void abort_job(Job *j)
{
    pthread_mutex_lock(&g_lock);
    j->aborted = 1;
    if (j->pid > 0 && !j->exiting)
        kill(j->pid, SIGKILL);
    pthread_mutex_unlock(&g_lock);
}
static void *conv_thread(void *arg)
{
    Job *j = arg;
    int r = run_job(j);
    pthread_mutex_lock(&g_lock);
    j->running = 0;
    pthread_mutex_unlock(&g_lock);
    post_end(j, r);
    return NULL;
}
static void join_conv(void)
{
    pthread_mutex_lock(&g_join);
    if (g_conv.joinable) {
        pthread_join(g_conv.th, NULL);
        g_conv.joinable = 0;
    }
    pthread_mutex_unlock(&g_join);
}

int VideoConverter_Convert(const MediaItem *items, int count, const ConvertOption *opt, void *hRend, int w, int h,
                           void *hMsg)
{
    int busy;
    if (count <= 0)
        return 1002;
    if (!items || !opt)
        return 1001;
    pthread_mutex_lock(&g_lock);
    busy = g_conv.running;
    pthread_mutex_unlock(&g_lock);
    if (busy)
        return 1003;
    join_conv();
    if (prepare(&g_conv, items, count, opt, (intptr_t)hMsg))
        return -1;
    pthread_mutex_lock(&g_join);
    pthread_mutex_lock(&g_lock);
    g_conv.running = 1;
    g_mode = MODE_CONVERT;
    pthread_mutex_unlock(&g_lock);
    if (pthread_create(&g_conv.th, NULL, conv_thread, &g_conv))
        g_conv.running = 0;
    else
        g_conv.joinable = 1;
    pthread_mutex_unlock(&g_join);
    return g_conv.joinable ? 0 : 1003;
}

void *VideoConverter_CreateConverterObj(void) { return calloc(1, sizeof(Job)); }
void *VideoConverter_DestoryObj(void *obj)
{
    if (obj) {
        free_args(obj);
        remove_texts(obj);
        free(obj);
    }
    return NULL;
}
int VideoConverter_ConvertOnCurThread(void *obj, const MediaItem *items, int count, const ConvertOption *opt,
                                      void *hRend, int w, int h, void *hMsg)
{
    Job *j = obj;
    int r;
    if (count <= 0)
        return 1002;
    if (!j || !items || !opt)
        return 1001;
    if (prepare(j, items, count, opt, (intptr_t)hMsg))
        return -1;
    r = run_job(j);
    post_end(j, r);
    return r;
}
int VideoConverter_AbortObj(void *obj)
{
    if (obj)
        abort_job(obj);
    return 0;
}
int64_t VideoConverter_GetObjDuration(void *obj) { return obj ? ((Job *)obj)->dur : 0; }
int64_t VideoConverter_GetObjCurrentTime(void *obj) { return obj ? ((Job *)obj)->cur : 0; }
int VideoConverter_ConvertFromImage(void) { return -1; }
int VideoConverter_ConvertFromImageOnCurThread(void) { return -1; }

/* ---- the play clock (preview stand-in) ---- */
static struct {
    int active, playing, count;
    int64_t dur, base, t0;
    intptr_t hwnd;
    char (*files)[PATHLEN];
    int64_t *start, *len;
    int watcher;
    pthread_t th;
} rc;
static volatile int g_unloading;

static int64_t now_us(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return (int64_t)ts.tv_sec * 1000000 + ts.tv_nsec / 1000;
}
static int64_t clock_pos(void) /* under g_lock */
{
    int64_t p = rc.playing ? rc.base + now_us() - rc.t0 : rc.base;
    return p > rc.dur ? rc.dur : p;
}
static void *watcher(void *arg)
{
    while (!g_unloading) {
        intptr_t h = 0;
        pthread_mutex_lock(&g_lock);
        if (rc.active && rc.playing && clock_pos() >= rc.dur) {
            rc.base = rc.dur, rc.playing = 0;
            h = rc.hwnd;
        }
        pthread_mutex_unlock(&g_lock);
        if (h)
            PostMessage(h, MSG_CONVERTER_CHANGE, 0, 0); /* MSG_RENDER_END */
        usleep(50000);
    }
    return arg;
}

int VideoConverter_Render(const MediaItem *items, void *hParent, int w, int h, int count, void *hCrop, int cw,
                          int ch)
{
    int64_t total = 0;
    char (*files)[PATHLEN];
    int64_t *start, *len;
    if (count <= 0)
        return 1002;
    if (!items)
        return 1001;
    files = calloc(count, PATHLEN), start = calloc(count, 8), len = calloc(count, 8);
    for (int i = 0; i < count; i++) {
        MediaInfo mi;
        int vi;
        wfield(items[i].file_name, 260, files[i], PATHLEN, 1);
        if (probe(files[i], &mi, &vi)) {
            free(files), free(start), free(len);
            return 1110; /* RENDER_VIDEO_INIT */
        }
        start[i] = items[i].start > 0 && items[i].start < mi.duration ? items[i].start : 0;
        len[i] = (items[i].end > start[i] && items[i].end <= mi.duration ? items[i].end : mi.duration) - start[i];
        total += len[i];
    }
    pthread_mutex_lock(&g_lock);
    free(rc.files), free(rc.start), free(rc.len);
    rc.files = files, rc.start = start, rc.len = len, rc.count = count;
    rc.dur = total, rc.base = 0, rc.t0 = now_us(), rc.active = rc.playing = 1;
    g_mode = MODE_RENDER;
    if (!rc.watcher && !pthread_create(&rc.th, NULL, watcher, NULL))
        rc.watcher = 1;
    pthread_mutex_unlock(&g_lock);
    return 0;
}
void VideoConverter_SetMsgHWND(void *hwnd) { rc.hwnd = (intptr_t)hwnd; }
int VideoConverter_Pause(void)
{
    int r = -1;
    pthread_mutex_lock(&g_lock);
    if (rc.active) {
        rc.base = clock_pos(), rc.playing = 0, r = 0;
    }
    pthread_mutex_unlock(&g_lock);
    return r;
}
int VideoConverter_Resume(void)
{
    int r = -1;
    pthread_mutex_lock(&g_lock);
    if (rc.active) {
        if (!rc.playing) {
            if (rc.base >= rc.dur)
                rc.base = 0;
            rc.t0 = now_us(), rc.playing = 1;
        }
        r = 0;
    }
    pthread_mutex_unlock(&g_lock);
    return r;
}
int VideoConverter_RenderSeek(int64_t pos)
{
    int r = -1;
    pthread_mutex_lock(&g_lock);
    if (rc.active) {
        rc.base = pos < 0 ? 0 : pos > rc.dur ? rc.dur : pos;
        rc.t0 = now_us(), r = 0;
    }
    pthread_mutex_unlock(&g_lock);
    return r;
}
int VideoConverter_Render_SetCrop(int x, int y, int w, int h) { return 0; }
int VideoConverter_Render_SetVolume(int v) { return 0; }
void VideoConverter_Render_SetWatermark(int x, int y, int w, int h) {}

int VideoConverter_ClipPicture(const void *image)
{
    char img[PATHLEN], file[PATHLEN] = "";
    int64_t pos = 0;
    arg_path(image, img);
    pthread_mutex_lock(&g_lock);
    if (rc.active) {
        int64_t p = clock_pos();
        for (int i = 0; i < rc.count; i++) {
            snprintf(file, sizeof file, "%s", rc.files[i]);
            pos = rc.start[i] + (p < rc.len[i] ? p : rc.len[i] - 1);
            if (p < rc.len[i])
                break;
            p -= rc.len[i];
        }
    }
    pthread_mutex_unlock(&g_lock);
    return *file && *img ? grab_frame(file, pos > 0 ? pos : 0, img) : -1;
}

int64_t VideoConverter_GetDuration(void)
{
    int64_t r;
    pthread_mutex_lock(&g_lock);
    r = g_mode == MODE_RENDER ? rc.dur : g_conv.dur;
    pthread_mutex_unlock(&g_lock);
    return r;
}
int64_t VideoConverter_GetCurrentTime(void)
{
    int64_t r;
    pthread_mutex_lock(&g_lock);
    r = g_mode == MODE_RENDER ? clock_pos() : g_conv.cur;
    pthread_mutex_unlock(&g_lock);
    return r;
}
int VideoConverter_Abort(void)
{
    pthread_mutex_lock(&g_lock);
    if (g_mode == MODE_RENDER) {
        rc.active = rc.playing = 0;
        pthread_mutex_unlock(&g_lock);
        return 0;
    }
    pthread_mutex_unlock(&g_lock);
    abort_job(&g_conv);
    join_conv();
    return 0;
}
int VideoConverter_Destory(void)
{
    pthread_mutex_lock(&g_lock);
    rc.active = rc.playing = 0;
    pthread_mutex_unlock(&g_lock);
    abort_job(&g_conv);
    join_conv();
    return 0;
}
/* When the runtime unloads the library at exit, its threads end first: a thread left running in
 * unmapped code would crash the process. */
__attribute__((destructor)) static void unload(void)
{
    g_unloading = 1;
    if (rc.watcher)
        pthread_join(rc.th, NULL);
    VideoConverter_Destory();
}

/* ---- metadata ---- */
static const char *const meta_keys[] = {NULL, "title", "comment", "artist", "genre", "genre", "composer", "album",
                                        "album_artist", NULL, "track", "disc", "grouping", "date", "show",
                                        "season_number", "episode_sort", "episode_id", "description"};
#define NKEYS (int)(sizeof meta_keys / sizeof *meta_keys)
static MetaDataInfos g_meta;

/* ffprobe: the file's stream count and the index of its cover picture stream (-1: none). */
static int streams(const char *file, int *count, int *cover, char **tags)
{
    char *out = NULL, *line, *save;
    int idx = -1;
    char *argv[] = {"ffprobe", "-v", "error", "-show_entries", "format_tags:stream=index:stream_disposition=attached_pic",
                    "-of", "default=nw=1", (char *)file, NULL};
    *count = 0, *cover = -1;
    if (!*file || run(argv, &out) != 0 || !out) {
        free(out);
        return -1;
    }
    char *copy = strdup(out);
    for (line = strtok_r(copy, "\n", &save); line; line = strtok_r(NULL, "\n", &save)) {
        if (!strncmp(line, "index=", 6))
            idx = atoi(line + 6), ++*count;
        else if (!strcmp(line, "DISPOSITION:attached_pic=1"))
            *cover = idx;
    }
    free(copy);
    if (tags)
        *tags = out;
    else
        free(out);
    return 0;
}

int VideoConverter_GetMetaDataInfo(const void *file, MetaDataInfos **info, const void *cover_image)
{
    char f[PATHLEN], img[PATHLEN], *out = NULL, *line, *save, idx[16];
    int n, cover;
    MetaDataInfo *last = NULL;
    if (info)
        *info = NULL;
    arg_path(file, f);
    arg_path(cover_image, img);
    if (streams(f, &n, &cover, &out))
        return -1;
    memset(&g_meta, 0, sizeof g_meta);
    for (line = strtok_r(out, "\n", &save); line; line = strtok_r(NULL, "\n", &save)) {
        char *v = strchr(line, '=');
        if (!strncmp(line, "TAG:", 4) && v) {
            *v++ = 0;
            last = NULL;
            for (int k = 1; k < NKEYS && g_meta.count < 64; k++)
                if (meta_keys[k] && k != 5 && !strcasecmp(line + 4, meta_keys[k])) {
                    last = &g_meta.items[g_meta.count++];
                    last->key = k;
                    snprintf((char *)last->value, sizeof last->value, "%s", v);
                    break;
                }
        } else if (last && strncmp(line, "index=", 6) && strncmp(line, "DISPOSITION:", 12)) {
            size_t l = strlen((char *)last->value); /* a value that goes on over more lines */
            snprintf((char *)last->value + l, sizeof last->value - l, "\n%s", line);
        }
    }
    free(out);
    if (cover >= 0 && *img && g_meta.count < 64) {
        snprintf(idx, sizeof idx, "0:%d", cover);
        char *argv[] = {"ffmpeg", "-nostdin", "-v", "error", "-y", "-i", f, "-map", idx, "-frames:v", "1",
                        "-update", "1", img, NULL};
        unlink(img);
        if (run(argv, NULL) == 0 && file_ok(img)) {
            MetaDataInfo *m = &g_meta.items[g_meta.count++];
            m->key = 9;
            snprintf((char *)m->value, sizeof m->value, "%s", img);
        }
    }
    if (info)
        *info = &g_meta;
    return 0;
}

int VideoConverter_SetMetaDataInfo(const void *file, const MetaDataInfos *info)
{
    char f[PATHLEN], tmp[PATHLEN + 16], img[4096] = "", neg[16], disp[32];
    const char *base, *dot;
    int n, cover, r;
    Job j = {0};
    arg_path(file, f);
    if (!info || streams(f, &n, &cover, NULL))
        return -1;
    for (int i = 0; i < info->count && i < 64; i++)
        if (info->items[i].key == 9) {
            snprintf(img, sizeof img, "%.*s", (int)sizeof info->items[i].value, (const char *)info->items[i].value);
            slashes(img);
        }
    if (*img && !file_ok(img))
        *img = 0;
    base = strrchr(f, '/');
    base = base ? base + 1 : f;
    dot = strrchr(base, '.');
    snprintf(tmp, sizeof tmp, "%.*s.meta-tmp%s", (int)(dot ? dot - f : (long)strlen(f)), f, dot ? dot : "");
    add(&j, "ffmpeg"), add(&j, "-nostdin"), add(&j, "-v"), add(&j, "error"), add(&j, "-y"), add(&j, "-i"), add(&j, "%s", f);
    if (*img)
        add(&j, "-i"), add(&j, "%s", img);
    add(&j, "-map"), add(&j, "0");
    if (*img) {
        if (cover >= 0)
            snprintf(neg, sizeof neg, "-0:%d", cover), add(&j, "-map"), add(&j, "%s", neg), n--;
        add(&j, "-map"), add(&j, "1");
        snprintf(disp, sizeof disp, "-disposition:%d", n);
        add(&j, "%s", disp), add(&j, "attached_pic");
    }
    add(&j, "-c"), add(&j, "copy");
    for (int i = 0; i < info->count && i < 64; i++) {
        int k = info->items[i].key;
        if (k > 0 && k < NKEYS && meta_keys[k])
            add(&j, "-metadata"),
                add(&j, "%s=%.*s", meta_keys[k], (int)sizeof info->items[i].value, (const char *)info->items[i].value);
    }
    add(&j, "%s", tmp);
    r = run(j.argv, NULL);
    free_args(&j);
    if (r != 0 || !file_ok(tmp) || rename(tmp, f)) {
        unlink(tmp);
        return -1;
    }
    return 0;
}

int VideoConverter_CheckFile(const char *ext)
{
    if (!ext)
        return 1;
    if (*ext == '.')
        ext++;
    return strcasecmp(ext, "mp4") && strcasecmp(ext, "m4v") && strcasecmp(ext, "mov");
}
