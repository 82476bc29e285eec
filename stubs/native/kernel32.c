/*
 * kernel32.c - stand-in for WritePrivateProfileStringA of the Windows kernel32.dll, for
 * running the browser (003_ByomeiKunEx) under Mono on Linux. It replaces the declaration
 *   Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (...)
 * of mdlCommon.vb. Built into libkernel32.so by native.targets; Mono finds it beside the exe.
 *
 * It writes lpKeyName=lpString into the [lpAppName] section of lpFileName: it replaces the
 * value of the key (names compared without case) or adds the key at the end of the section,
 * or adds the section at the end of the file (creating the file). Other lines stay as they
 * are, and so does the file's encoding: Mono hands the strings over as UTF-8, and they are
 * turned into CP932 when the file is not UTF-8. Returns nonzero on success.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <iconv.h>

static int is_utf8(const unsigned char *s, size_t n)
{
    size_t i = 0;
    while (i < n) {
        int more = s[i] < 0x80 ? 0 : (s[i] & 0xE0) == 0xC0 ? 1 : (s[i] & 0xF0) == 0xE0 ? 2 : (s[i] & 0xF8) == 0xF0 ? 3 : -1;
        if (more < 0) return 0;
        for (i++; more > 0; more--, i++)
            if (i >= n || (s[i] & 0xC0) != 0x80) return 0;
    }
    return 1;
}

/* Returns a malloc'd copy of s in the file's encoding. */
static char *to_file_enc(const char *s, int utf8)
{
    size_t inlen = strlen(s), outlen = inlen * 2 + 1;
    char *out = calloc(1, outlen), *in = (char *)s, *o = out;
    iconv_t cd;

    if (out == NULL || utf8) {
        if (out) strcpy(out, s);
        return out;
    }
    cd = iconv_open("CP932", "UTF-8");
    if (cd == (iconv_t)-1 || iconv(cd, &in, &inlen, &o, &outlen) == (size_t)-1) {
        if (cd != (iconv_t)-1) iconv_close(cd);
        free(out);
        return NULL;
    }
    iconv_close(cd);
    return out;
}

/* Cuts the blanks (and a CR) around s..end; returns the start and sets *len. */
static const char *trim(const char *s, const char *end, size_t *len)
{
    while (s < end && (*s == ' ' || *s == '\t')) s++;
    while (end > s && (end[-1] == ' ' || end[-1] == '\t' || end[-1] == '\r')) end--;
    *len = end - s;
    return s;
}

static int name_is(const char *s, size_t len, const char *name)
{
    return len == strlen(name) && strncasecmp(s, name, len) == 0;
}

int WritePrivateProfileStringA(const char *lpAppName, const char *lpKeyName,
                               const char *lpString, const char *lpFileName)
{
    FILE *f;
    char *data = NULL, *sec = NULL, *key = NULL, *val = NULL;
    const char *nl = "\r\n";
    size_t size = 0, pos, insert = (size_t)-1, skip = 0;
    int utf8 = 1, insec = 0, bom = 0, ok = 0;

    if (!lpAppName || !lpKeyName || !lpString || !lpFileName)
        return 0;

    f = fopen(lpFileName, "rb");
    if (f) {
        long n;
        fseek(f, 0, SEEK_END);
        n = ftell(f);
        fseek(f, 0, SEEK_SET);
        data = malloc(n + 1);
        size = data ? fread(data, 1, n, f) : 0;
        fclose(f);
        if (!data) return 0;
        data[size] = '\0';
        bom = size >= 3 && memcmp(data, "\xEF\xBB\xBF", 3) == 0;
        utf8 = bom || is_utf8((unsigned char *)data, size);
        if (size > 0 && !strstr(data, "\r\n") && strchr(data, '\n')) nl = "\n";
    }

    sec = to_file_enc(lpAppName, utf8);
    key = to_file_enc(lpKeyName, utf8);
    val = to_file_enc(lpString, utf8);
    if (!sec || !key || !val) goto done;

    /* find the key in its section, or where the section ends */
    for (pos = bom ? 3 : 0; pos < size;) {
        char *end = memchr(data + pos, '\n', size - pos);
        size_t next = end ? (size_t)(end - data) + 1 : size, len;
        const char *s = trim(data + pos, data + (end ? end - data : size), &len);

        if (len >= 2 && s[0] == '[' && s[len - 1] == ']') {
            if (insec) break;
            insec = name_is(s + 1, len - 2, sec);
            if (insec) insert = next;
        } else if (insec && len > 0) {
            const char *eq = memchr(s, '=', len);
            size_t klen;
            const char *k = eq ? trim(s, eq, &klen) : NULL;
            insert = next;
            if (k && name_is(k, klen, key)) {
                insert = pos;
                skip = next - pos;
                break;
            }
        }
        pos = next;
    }

    f = fopen(lpFileName, "wb");
    if (!f) goto done;
    if (insert == (size_t)-1) {
        /* no such section: add it at the end of the file */
        fwrite(data, 1, size, f);
        if (size > 0 && data[size - 1] != '\n') fputs(nl, f);
        fprintf(f, "[%s]%s%s=%s%s", sec, nl, key, val, nl);
    } else {
        fwrite(data, 1, insert, f);
        if (insert > 0 && data[insert - 1] != '\n') fputs(nl, f);
        fprintf(f, "%s=%s%s", key, val, nl);
        fwrite(data + insert + skip, 1, size - insert - skip, f);
    }
    ok = fclose(f) == 0;

done:
    free(data); free(sec); free(key); free(val);
    return ok;
}
