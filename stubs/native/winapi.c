/*
 * Stands in for the Windows DLLs kernel32, user32 and winmm under Mono: it exports only the
 * functions the program calls (GetPrivateProfileStringA and GetShortPathName of kernel32,
 * SendMessage of user32, mciSendString of winmm). The <dllmap> lines in brilaVelEditor.exe.config
 * and fenrorextelmeRa.dll.config send those DLL names here. Mono passes the strings as UTF-8.
 *
 * A ByVal String of a VB Declare comes in as a buffer that Mono copies back after the call,
 * taking as many bytes as the string had characters; a cut inside a multi-byte character fails
 * with "Partial byte sequence". So every such buffer is left holding single-byte characters.
 *
 * Built by src/fenrorex.telmeRa/fenrorextelmeRa.vbproj: gcc -shared -fPIC -o libwinapi.so winapi.c
 */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <iconv.h>
#include <sys/stat.h>

/* マルチバイト文字のバイトを '?' に置き換え、Mono の書き戻しで文字が途中で切れないようにする */
static void scrub(char *s)
{
    if (s == NULL)
        return;
    for (; *s; s++)
        if ((unsigned char)*s >= 0x80)
            *s = '?';
}

/* 前後の空白・タブ・改行を除いた範囲を返す（s は書き換える） */
static char *trim(char *s)
{
    char *e;
    while (*s == ' ' || *s == '\t')
        s++;
    e = s + strlen(s);
    while (e > s && (e[-1] == ' ' || e[-1] == '\t' || e[-1] == '\r' || e[-1] == '\n'))
        *--e = '\0';
    return s;
}

/* 英字の大文字小文字を区別せずに比べる（日本語はバイトのまま比べる） */
static int same_name(const char *a, const char *b)
{
    if (b == NULL)
        return 0;
    for (; *a && *b; a++, b++) {
        char x = (*a >= 'A' && *a <= 'Z') ? *a + 32 : *a;
        char y = (*b >= 'A' && *b <= 'Z') ? *b + 32 : *b;
        if (x != y)
            return 0;
    }
    return *a == *b;
}

/* CP932 のファイル全体を UTF-8 にして返す。開けないときは NULL */
static char *read_cp932(const char *path)
{
    FILE *fp = fopen(path, "rb");
    char *in, *out, *ip, *op;
    size_t len, il, ol;
    iconv_t cd;

    if (fp == NULL)
        return NULL;
    fseek(fp, 0, SEEK_END);
    len = (size_t)ftell(fp);
    fseek(fp, 0, SEEK_SET);
    in = malloc(len + 1);
    len = fread(in, 1, len, fp);
    fclose(fp);

    out = malloc(len * 3 + 1); /* 半角カナは UTF-8 で3バイトになる */
    ip = in, il = len, op = out, ol = len * 3;
    cd = iconv_open("UTF-8", "CP932");
    while (il > 0 && iconv(cd, &ip, &il, &op, &ol) == (size_t)-1) {
        ip++, il--; /* 変換できないバイトは読み飛ばす */
    }
    iconv_close(cd);
    *op = '\0';
    free(in);
    return out;
}

/* 値を nSize-1 バイト以内（文字の途中で切らない）で書き込み、書いたバイト数を返す */
static int put_value(char *buf, int size, const char *value)
{
    int n = (int)strlen(value);
    if (size <= 0)
        return 0;
    if (n > size - 1) {
        n = size - 1;
        while (n > 0 && ((unsigned char)value[n] & 0xC0) == 0x80)
            n--;
    }
    memcpy(buf, value, n);
    buf[n] = '\0';
    if (n + 1 < size)
        scrub(buf + n + 1);
    return n;
}

int GetPrivateProfileStringA(char *lpAppName, char *lpKeyName, char *lpDefault,
                             char *lpReturnedString, int nSize, char *lpFileName)
{
    char *text = read_cp932(lpFileName);
    char *line, *next, *eq, *value = NULL, *def;
    int in_section = 0, n;

    for (line = text; line != NULL && value == NULL; line = next) {
        next = strchr(line, '\n');
        if (next != NULL)
            *next++ = '\0';
        line = trim(line);
        if (*line == '[') {
            char *close = strchr(line, ']');
            if (close != NULL)
                *close = '\0';
            in_section = same_name(trim(line + 1), lpAppName);
        } else if (in_section && (eq = strchr(line, '=')) != NULL) {
            *eq = '\0';
            if (same_name(trim(line), lpKeyName)) {
                value = trim(eq + 1);
                n = (int)strlen(value);
                /* 値全体が引用符で囲まれていれば外す */
                if (n >= 2 && (value[0] == '"' || value[0] == '\'') && value[n - 1] == value[0]) {
                    value[n - 1] = '\0';
                    value++;
                }
            }
        }
    }

    if (value == NULL) {
        /* 既定値は末尾の空白を除いて返す */
        def = strdup(lpDefault != NULL ? lpDefault : "");
        n = (int)strlen(def);
        while (n > 0 && def[n - 1] == ' ')
            def[--n] = '\0';
        n = put_value(lpReturnedString, nSize, def);
        free(def);
    } else {
        n = put_value(lpReturnedString, nSize, value);
    }
    free(text);

    scrub(lpAppName);
    scrub(lpKeyName);
    scrub(lpDefault);
    scrub(lpFileName);
    return n;
}

/* このファイルシステムに短い名前はないので、存在するパスをそのまま返す */
int GetShortPathName(const char *lpszLongPath, char *lpszShortPath, int cchBuffer)
{
    struct stat st;
    int n;

    if (lpszLongPath == NULL || stat(lpszLongPath, &st) != 0)
        return 0;
    n = (int)strlen(lpszLongPath);
    if (n + 1 > cchBuffer)
        return n + 1;
    memcpy(lpszShortPath, lpszLongPath, n + 1);
    return n;
}

#define EM_FORMATRANGE (0x400 + 57)
#define EM_SETPARAFORMAT (0x400 + 71)

struct charrange { int32_t cpMin, cpMax; };
struct formatrange { void *hdc, *hdcTarget; int32_t rc[4], rcPage[4]; struct charrange chrg; };

/*
 * リッチエディットの描画は代行できない。EM_FORMATRANGE は範囲がすべて収まったと答え
 * （呼び出し側のページ送りはそこで終わる）、何も描かない。EM_SETPARAFORMAT は成功を答える。
 */
intptr_t SendMessage(void *hWnd, int msg, intptr_t wParam, void *lParam)
{
    (void)hWnd, (void)wParam;
    switch (msg) {
    case EM_FORMATRANGE:
        return lParam != NULL ? ((struct formatrange *)lParam)->chrg.cpMax : 0;
    case EM_SETPARAFORMAT:
        return 1;
    default:
        return 0;
    }
}

/* サウンドデバイスの代わり: コマンドを受け付けて、音を出さずに成功を返す */
int mciSendString(char *lpszCommand, char *lpszReturnString, int cchReturn, void *hwndCallback)
{
    (void)hwndCallback;
    if (lpszReturnString != NULL && cchReturn > 0)
        lpszReturnString[0] = '\0';
    scrub(lpszCommand);
    return 0;
}
