"""Writes the made-up page images src/img/FK<VolID>.tpi for the trial data.

Each page is a plain PNG drawn here (a frame, the issue and page number, bars standing for
lines of text); the pages are then stored in the format clsScrambledImage reads:
  64-byte header: in each 8-byte group the first 7 bytes sum (mod 128) to the code of one
  character of the product key (modMain.PRODUCT_KEY);
  Int32 page count; per page Int32 FileNo, Int32 Offset, Int32 Length, Int16 BlockLen,
  Int16 BlockCount (little-endian); then the page data, whose blocks of BlockLen bytes from
  offset 0 are each stored reversed (only blocks ending before the page's last byte).
Pages marked "s" are kept at 1024 bytes or less, so the trial does not show them.
Run: python3 tests/tools/make_tpi.py
"""
import random
import struct
import zlib
from pathlib import Path

PRODUCT_KEY = "FJKR1916"
OUT = Path(__file__).resolve().parents[2] / "src" / "img"

# VolID, year-month, pages: "v" viewable, "m" viewable two-colour (1 bit), "s" small.
ISSUES = [
    ("000190", "1926-08", "vsvv"),
    ("000191", "1926-09", "svvv"),
    ("000192", "1926-10", "vmsv"),
    ("000193", "1926-11", "vsvv"),
    ("000194", "1926-12", "sss"),
    ("000195", "1927-01", "vvvs"),
    ("000196", "1927-01", "vsv"),
    ("000197", "1927-02", "vvsv"),
]

W, H = 400, 560

# 5x7 glyphs, one string of five 0/1 per row.
FONT = {
    "0": "01110 10001 10011 10101 11001 10001 01110", "1": "00100 01100 00100 00100 00100 00100 01110",
    "2": "01110 10001 00001 00010 00100 01000 11111", "3": "11110 00001 00001 01110 00001 00001 11110",
    "4": "00010 00110 01010 10010 11111 00010 00010", "5": "11111 10000 11110 00001 00001 10001 01110",
    "6": "00110 01000 10000 11110 10001 10001 01110", "7": "11111 00001 00010 00100 01000 01000 01000",
    "8": "01110 10001 10001 01110 10001 10001 01110", "9": "01110 10001 10001 01111 00001 00010 01100",
    "N": "10001 11001 10101 10011 10001 10001 10001", "o": "00000 00000 01110 10001 10001 10001 01110",
    "P": "11110 10001 10001 11110 10000 10000 10000", ".": "00000 00000 00000 00000 00000 01100 01100",
    "-": "00000 00000 00000 11111 00000 00000 00000",
}


def rect(img, x0, y0, x1, y1, c):
    for y in range(max(y0, 0), min(y1, H)):
        img[y][max(x0, 0):min(x1, W)] = bytes([c]) * (min(x1, W) - max(x0, 0))


def text(img, x, y, s, scale, c):
    for ch in s:
        for r, bits in enumerate(FONT[ch].split()):
            for k, b in enumerate(bits):
                if b == "1":
                    rect(img, x + k * scale, y + r * scale, x + (k + 1) * scale, y + (r + 1) * scale, c)
        x += 6 * scale


def png(img, depth, palette):
    raw = b""
    for row in img:
        packed = bytearray()
        per = 8 // depth
        for i in range(0, W, per):
            v = 0
            for p in row[i:i + per]:
                v = (v << depth) | p
            packed.append(v << (depth * (per - len(row[i:i + per]))))
        raw += b"\0" + bytes(packed)

    def chunk(kind, data):
        return struct.pack(">I", len(data)) + kind + data + struct.pack(">I", zlib.crc32(kind + data))
    return (b"\x89PNG\r\n\x1a\n" + chunk(b"IHDR", struct.pack(">IIBBBBB", W, H, depth, 3, 0, 0, 0))
            + chunk(b"PLTE", bytes(sum(palette, ()))) + chunk(b"IDAT", zlib.compress(raw, 9))
            + chunk(b"IEND", b""))


def page(vol, ym, no, kind, rnd):
    img = [bytearray(W) for _ in range(H)]
    ink, accent = 1, (1 if kind == "m" else 2)
    rect(img, 10, 10, W - 10, H - 10, ink)
    rect(img, 13, 13, W - 13, H - 13, 0)
    if kind == "s":
        text(img, 40, 40, "No." + vol.lstrip("0"), 3, ink)
        text(img, 40, 90, "P." + str(no), 3, ink)
        return png(img, 1, [(255, 255, 255), (0, 0, 0)])
    rect(img, 20, 20, W - 20, 90, accent)
    text(img, 40, 34, "No." + vol.lstrip("0"), 6, 0)
    text(img, 120, 120, "P." + str(no), 14, ink)
    text(img, 40, 510, ym, 3, ink)
    if no % 2 == 1:
        rect(img, 40, 240, 180, 380, 3 if kind == "v" else 1)
        for d in range(0, 280, 16):
            for t in range(140):
                if 0 <= d - t < 140:
                    img[240 + t][40 + d - t] = 0
    for y in range(230, 496, 9):
        x = 200 if (no % 2 == 1 and y < 390) else 40
        while x < W - 60:
            n = rnd.randint(6, 30)
            rect(img, x, y, x + n, y + 5, ink)
            x += n + rnd.randint(4, 8)
    if kind == "m":
        return png(img, 1, [(255, 255, 255), (0, 0, 0)])
    hue = int(vol) % 4
    accents = [(170, 60, 60), (60, 110, 170), (70, 140, 80), (150, 90, 160)]
    return png(img, 2, [(250, 246, 232), (40, 40, 40), accents[hue], (190, 180, 160)])


def tpi(pages, rnd):
    header = bytearray()
    for ch in PRODUCT_KEY:
        group = [rnd.randrange(256) for _ in range(8)]
        group[6] = (ord(ch) - sum(group[:6])) % 128 + 128 * rnd.randrange(2)
        header += bytes(group)
    out = header + struct.pack("<i", len(pages))
    offset = len(out) + 16 * len(pages)
    records, data = b"", b""
    for n, p in enumerate(pages, 1):
        block = 16 + 8 * (n % 4)
        count = len(p) // block
        b = bytearray(p)
        for k in range(count):
            i = block * k
            if i + block > len(b) - 1:
                break
            b[i:i + block] = b[i:i + block][::-1]
        records += struct.pack("<iiihh", n, offset + len(data), len(b), block, count)
        data += bytes(b)
    return out + records + data


def main():
    OUT.mkdir(parents=True, exist_ok=True)
    for vol, ym, kinds in ISSUES:
        rnd = random.Random(int(vol))
        pages = [page(vol, ym, no, kind, rnd) for no, kind in enumerate(kinds, 1)]
        for no, (kind, p) in enumerate(zip(kinds, pages), 1):
            assert (len(p) > 1024) == (kind != "s"), (vol, no, len(p))
        (OUT / ("FK%s.tpi" % vol)).write_bytes(tpi(pages, rnd))
        print(vol, [len(p) for p in pages])


main()
