#!/usr/bin/env python3
"""Stand-in for the game FIFA 13, which is the host and is not rebuilt here.

  standin.py game DIR [--register]   writes a stand-in game folder: DIR/Game/fifa13.exe (an empty
                                     marker that the version check looks for), small .big archives
                                     with their .bh indexes, and loose edited files of several kinds.
                                     --register records DIR as the game folder (~/lanvinorFIFA13/Game.ini),
                                     as the game's installer would.
  standin.py patch DIR               writes a sample patch: DIR/PatchData with Patch.ini, Patch.Txt,
                                     loose files, a .db, a .lua and one stored .rar archive.

The .big and .bh layouts are described at the top of i68Labor13/i68GameManager.vb.
"""
import os, struct, sys, zlib

ARCHIVES = {
    "data0.big": ["data/sceneassets/kit/kit_1_0_0.rx3", "data/ui/imgassets/crest/l1.dds",
                  "data/sceneassets/heads/head_1_0.rx3", "data/ui/imgassets/flags/f1.dds",
                  "data/ui/script/menu.lua", "data/misc/names.txt"],
    "data1.big": ["data/sceneassets/kit/kit_2_0_0.rx3", "data/sceneassets/ball/ball_1.rx3"],
    "patch.big": ["data/ui/imgassets/crest/l2.dds", "data/db/fifa_ng_db.db"],
}
LOOSE = ["data/sceneassets/kit/kit_1_0_0.rx3", "data/ui/imgassets/crest/l1.dds",
         "data/sceneassets/heads/head_1_0.rx3", "data/ui/imgassets/flags/f1.dds",
         "data/ui/script/menu.lua", "data/misc/names.txt", "data/sceneassets/kit/kit_2_0_0.rx3"]


def fnv1(path):
    h = 2166136261
    for b in path.replace("\\", "/").lower().encode("ascii"):
        h = (h * 16777619) & 0xFFFFFFFF
        h ^= b
    return h


def write(path, data):
    os.makedirs(os.path.dirname(path), exist_ok=True)
    with open(path, "wb") as f:
        f.write(data)


def big(names):
    header_len = 16 + sum(8 + len(n) + 1 for n in names)
    offset, entries, body = header_len, b"", b""
    for n in names:
        data = ("original " + n).encode()
        entries += struct.pack(">II", offset, len(data)) + n.encode() + b"\0"
        body += data
        offset += len(data)
    return b"BIGF" + struct.pack("<I", offset) + struct.pack(">II", len(names), header_len) + entries + body


def bh(archive):
    count, _ = struct.unpack(">II", archive[8:16])
    pos, recs = 16, []
    for _ in range(count):
        off, size = struct.unpack(">II", archive[pos:pos + 8])
        end = archive.index(b"\0", pos + 8)
        recs.append((fnv1(archive[pos + 8:end].decode()), off, size))
        pos = end + 1
    return b"BHVC" + struct.pack(">I", len(recs)) + b"".join(struct.pack(">III", *r) for r in sorted(recs))


def rar(files):
    """A RAR 4 archive holding the files stored (method 0x30), with the CRCs the format needs."""
    def block(head_type, flags, rest):
        body = struct.pack("<BHH", head_type, flags, 7 + len(rest)) + rest
        return struct.pack("<H", zlib.crc32(body) & 0xFFFF) + body
    out = b"Rar!\x1a\x07\x00" + block(0x73, 0, b"\0" * 6)
    for name, data in files:
        fname = name.replace("/", "\\").encode()
        rest = struct.pack("<IIBIIBBHI", len(data), len(data), 2, zlib.crc32(data), 0x5A210000, 20, 0x30, len(fname), 0x20) + fname
        out += block(0x74, 0x8000, rest) + data
    return out + block(0x7B, 0x4000, b"")


def game(root, register):
    write(os.path.join(root, "Game", "fifa13.exe"), b"")
    for name, entries in ARCHIVES.items():
        data = big(entries)
        write(os.path.join(root, "Game", name), data)
        write(os.path.join(root, "Game", name[:-4] + ".bh"), bh(data))
    for n in LOOSE:
        write(os.path.join(root, "Game", *n.split("/")), ("edited " + n).encode())
    if register:
        ini = os.path.join(os.path.expanduser("~"), "lanvinorFIFA13", "Game.ini")
        write(ini, ("[Game]\nPath=%s\n" % os.path.abspath(root)).encode())


def patch(root):
    pd = os.path.join(root, "PatchData")
    write(os.path.join(pd, "Patch.ini"), b"""[Options]
ShowBackgroundImage=False
ShowUserData=True
HasFeaturesTXTFile=False
DefaultLanguage=eng
[Colors]
Background=40,60,90
Title=255,215,0
Messages=White
Author=#C0FFC0
Objects=70,70,120
[Patch]
Name=Sample Patch
Author=by Stand-in Author
Version=Ver. 1.1
Description=Sample Patch 1.1
""")
    write(os.path.join(pd, "Patch.Txt"), b"Sample patch: a new kit, a crest, a database and a script.\r\n")
    for n in ["data/adboards/adboard_1.rx3", "data/sceneassets/kit/kit_3_0_0.rx3", "data/ui/imgassets/crest/l2.dds",
              "data/db/fifa_ng_db.db", "data/ui/script/menu.lua"]:
        write(os.path.join(pd, *n.split("/")), ("patched " + n).encode())
    write(os.path.join(pd, "faces.rar"), rar([("data/sceneassets/heads/head_9_0.rx3", b"patched head 9")]))


if __name__ == "__main__":
    if len(sys.argv) < 3 or sys.argv[1] not in ("game", "patch"):
        sys.exit(__doc__)
    if sys.argv[1] == "game":
        game(sys.argv[2], "--register" in sys.argv)
    else:
        patch(sys.argv[2])
