#!/usr/bin/python3
# Stand-in for the web site's download files: cuts a zip archive into a split (spanned) archive of
# exactly three parts, NAME.z01, NAME.z02, NAME.zip, as DotNetZip reads them (ZipFile.Read of the
# .zip with the other parts beside it). DotNetZip and zip cut no segment under 64 KiB, so small
# archives are cut here; nothing is added to the data.
# Usage: splitzip.py ARCHIVE.zip OUTDIR   (writes OUTDIR/ARCHIVE.z01, .z02, .zip)
import os
import struct
import sys
import zipfile

SPAN_SIG = struct.pack("<I", 0x08074B50)


def split(src, outdir):
    data = open(src, "rb").read()
    infos = zipfile.ZipFile(src).infolist()
    # The local records (header and data) lie in front of the central directory, in order.
    eocd = data.rfind(b"PK\x05\x06")
    cd_size, cd_off = struct.unpack("<II", data[eocd + 12:eocd + 20])
    body = SPAN_SIG + data[:cd_off]
    headers = []  # (start, end) of each local header in body
    for zi in infos:
        start = zi.header_offset + 4
        n, m = struct.unpack("<HH", body[start + 26:start + 30])
        headers.append((start, start + 30 + n + m))
    # Cut the body at its thirds, moving a cut that falls inside a local header to its end.
    cuts = []
    for k in (1, 2):
        c = len(body) * k // 3
        for s, e in headers:
            if s < c < e:
                c = e
        cuts.append(c)
    if not 0 < cuts[0] < cuts[1] < len(body):
        sys.exit("splitzip: archive too small to cut in three")
    starts = [0, cuts[0], cuts[1]]

    def disk_of(pos):
        return 2 if pos >= starts[2] else (1 if pos >= starts[1] else 0)

    # Central directory: each entry gets the disk of its local header and the offset on that disk.
    cd = bytearray(data[cd_off:cd_off + cd_size])
    p = 0
    for zi in infos:
        g = zi.header_offset + 4
        d = disk_of(g)
        struct.pack_into("<H", cd, p + 34, d)
        struct.pack_into("<I", cd, p + 42, g - starts[d])
        n, m, k = struct.unpack("<HHH", cd[p + 28:p + 34])
        p += 46 + n + m + k
    last = body[starts[2]:]
    comment = data[eocd + 22:]
    end = struct.pack("<IHHHHIIH", 0x06054B50, 2, 2, len(infos), len(infos), cd_size,
                      len(last), len(comment)) + comment
    name = os.path.splitext(os.path.basename(src))[0]
    parts = [body[:starts[1]], body[starts[1]:starts[2]], last + bytes(cd) + end]
    for ext, part in zip((".z01", ".z02", ".zip"), parts):
        with open(os.path.join(outdir, name + ext), "wb") as f:
            f.write(part)


if __name__ == "__main__":
    split(sys.argv[1], sys.argv[2])
