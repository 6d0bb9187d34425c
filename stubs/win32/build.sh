#!/bin/bash
# Builds the stand-in for the Windows DLLs: bash stubs/win32/build.sh OUTDIR writes OUTDIR/libwin32stub.so.
# Needs gcc and the Debian packages libx11-dev, libxext-dev, libxss-dev and libgdiplus.
set -e
out="${1:?usage: build.sh OUTDIR}"
here="$(cd "$(dirname "$0")" && pwd)"
mkdir -p "$out"
gcc -shared -fPIC -O2 -Wall -Wl,-Bsymbolic -o "$out/libwin32stub.so" "$here"/*.c -lX11 -lXext -lXss -lgdiplus -lpthread
