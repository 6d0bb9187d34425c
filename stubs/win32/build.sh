#!/bin/bash
# Builds the stand-in for the Windows DLLs: bash stubs/win32/build.sh OUTDIR writes OUTDIR/libwin32stub.so.
# Needs gcc and the Debian packages libx11-dev, libxext-dev, libxss-dev and libgdiplus.
set -e
out="${1:?usage: build.sh OUTDIR}"
here="$(cd "$(dirname "$0")" && pwd)"
mkdir -p "$out"
# -z nodelete: Mono dlcloses the library when the process ends, while the stand-in's own threads (hotkeys,
# placing windows) may still run in it; unmapped under them, they crashed the process at exit.
gcc -shared -fPIC -O2 -Wall -Wl,-Bsymbolic -Wl,-z,nodelete -o "$out/libwin32stub.so" "$here"/*.c -lX11 -lXext -lXss -lgdiplus -lpthread
