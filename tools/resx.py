#!/usr/bin/env python3
"""Writes a .resx with blank placeholder art for the keys a designer reads.

usage: resx.py OUT.resx KEY:KIND ...   KIND: image | icon | imagelist=N (N blank 16x16 images)
Images are transparent 16x16 PNGs, icons 16x16 32-bit ICOs. An ImageList's ImageStream is the
BinaryFormatter record of an ImageListStreamer holding the Windows image-list format ("MSFt" RLE
of an "IL" header, a BMP image strip and a BMP mask), which Mono reads but cannot write.
"""
import base64, struct, sys, zlib

def png(w=16, h=16):
    def chunk(t, d): return struct.pack(">I", len(d)) + t + d + struct.pack(">I", zlib.crc32(t + d))
    raw = b"".join(b"\0" + b"\0\0\0\0" * w for _ in range(h))
    return b"\x89PNG\r\n\x1a\n" + chunk(b"IHDR", struct.pack(">IIBBBBB", w, h, 8, 6, 0, 0, 0)) + chunk(b"IDAT", zlib.compress(raw)) + chunk(b"IEND", b"")

def bmp_info(w, h, bpp, data):
    return struct.pack("<IiiHHIIiiII", 40, w, h, 1, bpp, 0, len(data), 0, 0, 0, 0) + data

def ico(w=16, h=16):
    pixels = b"\0\0\0\0" * w * h
    mask = b"\xff" * (((w + 31) // 32) * 4 * h)
    body = bmp_info(w, h * 2, 32, pixels + mask)
    return struct.pack("<HHHBBBBHHII", 0, 1, 1, w, h, 0, 0, 1, 32, len(body), 22) + body

def bmp_file(w, h, bpp, data, palette=b""):
    info = bmp_info(w, h, bpp, data)[:40]
    # As Windows writes an image list, bfSize holds the headers' size only; biSizeImage the bits'.
    return b"BM" + struct.pack("<IHHI", 14 + 40 + len(palette), 0, 0, 14 + 40 + len(palette)) + info + palette + data

def rle(data):
    out = bytearray()
    i = 0
    while i < len(data):
        n = 1
        while i + n < len(data) and n < 255 and data[i + n] == data[i]: n += 1
        out += bytes([n, data[i]]); i += n
    return bytes(out)

def imagelist_stream(count, size=16):
    cols = 4
    rows = (count + cols - 1) // cols or 1
    w, h = size * cols, size * rows
    strip = bmp_file(w, h, 32, b"\0\0\0\0" * w * h)
    stride = ((w + 31) // 32) * 4
    mask = bmp_file(w, h, 1, b"\xff" * stride * h, palette=b"\0\0\0\0\xff\xff\xff\0")
    header = struct.pack("<HHHHHHHIH", 0x4C49, 0x101, count, count, 4, size, size, 0xFFFFFFFF, 0x0021) + b"\0" * 8
    payload = header + strip + mask
    data = b"MSFt" + rle(payload)
    return binaryformatter(data)

def binaryformatter(data):
    """The BinaryFormatter record of an ImageListStreamer whose "Data" is data."""
    asm = "System.Windows.Forms, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"
    def s(x): 
        b = x.encode(); n = len(b); out = bytearray()
        while True:
            c = n & 0x7F; n >>= 7
            out.append(c | (0x80 if n else 0))
            if not n: return bytes(out) + b
    out = bytearray(b"\x00" + struct.pack("<iiii", 1, -1, 1, 0))          # header
    out += b"\x0c" + struct.pack("<i", 2) + s(asm)                           # BinaryLibrary
    out += b"\x05" + struct.pack("<i", 1) + s("System.Windows.Forms.ImageListStreamer") + struct.pack("<i", 1) + s("Data")
    out += b"\x07" + b"\x02" + struct.pack("<i", 2)                           # member type: array of byte; library id
    out += b"\x09" + struct.pack("<i", 3)                                     # MemberReference to array
    out += b"\x0f" + struct.pack("<ii", 3, len(data)) + b"\x02" + data        # ArraySinglePrimitive of bytes
    out += b"\x0b"
    return bytes(out)

HEAD = """<?xml version="1.0" encoding="utf-8"?>
<root>
  <resheader name="resmimetype"><value>text/microsoft-resx</value></resheader>
  <resheader name="version"><value>2.0</value></resheader>
  <resheader name="reader"><value>System.Resources.ResXResourceReader, System.Windows.Forms, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089</value></resheader>
  <resheader name="writer"><value>System.Resources.ResXResourceWriter, System.Windows.Forms, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089</value></resheader>
"""

def entry(key, kind):
    if kind == "image":
        t, m, d = "System.Drawing.Bitmap, System.Drawing", "application/x-microsoft.net.object.bytearray.base64", png()
    elif kind == "icon":
        t, m, d = "System.Drawing.Icon, System.Drawing", "application/x-microsoft.net.object.bytearray.base64", ico()
    else:
        t, m, d = None, "application/x-microsoft.net.object.binary.base64", imagelist_stream(int(kind.split("=")[1]))
    type_attr = f' type="{t}"' if t else ""
    return f'  <data name="{key}"{type_attr} mimetype="{m}">\n    <value>{base64.b64encode(d).decode()}</value>\n  </data>\n'

if __name__ == "__main__":
    out = sys.argv[1]
    with open(out, "w", newline="\r\n") as f:
        f.write(HEAD + "".join(entry(*a.split(":", 1)) for a in sys.argv[2:]) + "</root>\n")
