/* Stand-in for Tpcom.DLL, the kana converter that src/modEverest.vb declares (used by
   clsCriteria.Formalize), built as libTpcom.DLL.so: Mono keeps the upper-case ".DLL" of
   Lib "Tpcom.DLL" and looks for Tpcom.DLL or libTpcom.DLL.so. Only the two functions the
   trial calls. Strings are UTF-8. */

#include <string.h>

/* Full-width kana are three UTF-8 bytes, and so are their replacements, so the text keeps
   its length. Each pair below is (from, to) in code points; hiragana and katakana. */
static const unsigned short dakuon[][2] = {
    {0x304C,0x304B},{0x304E,0x304D},{0x3050,0x304F},{0x3052,0x3051},{0x3054,0x3053},
    {0x3056,0x3055},{0x3058,0x3057},{0x305A,0x3059},{0x305C,0x305B},{0x305E,0x305D},
    {0x3060,0x305F},{0x3062,0x3061},{0x3065,0x3064},{0x3067,0x3066},{0x3069,0x3068},
    {0x3070,0x306F},{0x3071,0x306F},{0x3073,0x3072},{0x3074,0x3072},{0x3076,0x3075},
    {0x3077,0x3075},{0x3079,0x3078},{0x307A,0x3078},{0x307C,0x307B},{0x307D,0x307B},
    {0x3094,0x3046},
    {0x30AC,0x30AB},{0x30AE,0x30AD},{0x30B0,0x30AF},{0x30B2,0x30B1},{0x30B4,0x30B3},
    {0x30B6,0x30B5},{0x30B8,0x30B7},{0x30BA,0x30B9},{0x30BC,0x30BB},{0x30BE,0x30BD},
    {0x30C0,0x30BF},{0x30C2,0x30C1},{0x30C5,0x30C4},{0x30C7,0x30C6},{0x30C9,0x30C8},
    {0x30D0,0x30CF},{0x30D1,0x30CF},{0x30D3,0x30D2},{0x30D4,0x30D2},{0x30D6,0x30D5},
    {0x30D7,0x30D5},{0x30D9,0x30D8},{0x30DA,0x30D8},{0x30DC,0x30DB},{0x30DD,0x30DB},
    {0x30F4,0x30A6},{0x30F7,0x30EF},{0x30F8,0x30F0},{0x30F9,0x30F1},{0x30FA,0x30F2},
    {0,0}
};

static const unsigned short yosoku[][2] = {
    {0x3041,0x3042},{0x3043,0x3044},{0x3045,0x3046},{0x3047,0x3048},{0x3049,0x304A},
    {0x3063,0x3064},{0x3083,0x3084},{0x3085,0x3086},{0x3087,0x3088},{0x308E,0x308F},
    {0x3095,0x304B},{0x3096,0x3051},
    {0x30A1,0x30A2},{0x30A3,0x30A4},{0x30A5,0x30A6},{0x30A7,0x30A8},{0x30A9,0x30AA},
    {0x30C3,0x30C4},{0x30E3,0x30E4},{0x30E5,0x30E6},{0x30E7,0x30E8},{0x30EE,0x30EF},
    {0x30F5,0x30AB},{0x30F6,0x30B1},
    {0,0}
};

/* Replaces, in place, every three-byte character of s found in table. */
static void convert(char *s, const unsigned short table[][2])
{
    unsigned char *p = (unsigned char *)s;
    int i;
    while (*p) {
        if ((*p & 0xF0) == 0xE0 && p[1] && p[2]) {
            unsigned int c = ((p[0] & 0x0F) << 12) | ((p[1] & 0x3F) << 6) | (p[2] & 0x3F);
            for (i = 0; table[i][0]; i++) {
                if (table[i][0] == c) {
                    c = table[i][1];
                    p[0] = 0xE0 | (c >> 12);
                    p[1] = 0x80 | ((c >> 6) & 0x3F);
                    p[2] = 0x80 | (c & 0x3F);
                    break;
                }
            }
            p += 3;
        } else {
            p++;
        }
    }
}

/* Mono copies a ByVal String argument back after the call by reading as many bytes as the
   string had characters, and throws when that cuts a multi-byte character. The input of
   TpZenDakuonToSeion is a temporary (Formalize & vbNullChar), so it is cleared to NULs once used. */
static void clear_if_multibyte(char *s)
{
    char *p;
    for (p = s; *p; p++)
        if ((unsigned char)*p >= 0x80) { memset(s, 0, strlen(s)); return; }
}

/* Writes Inl to Out with voiced and half-voiced kana made plain (ガ to カ, パ to ハ). */
short TpZenDakuonToSeion(char *Inl, char *Out)
{
    strcpy(Out, Inl);
    convert(Out, dakuon);
    clear_if_multibyte(Inl);
    return 0;
}

/* Turns small kana into full-size ones (ャ to ヤ, ッ to ツ) in place. The caller pads the
   text with spaces after its NUL, so that Mono's copy back (see above) takes it whole. */
short TpZenYosokuToSeion(char *IO)
{
    convert(IO, yosoku);
    return 0;
}
