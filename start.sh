#!/usr/bin/env bash
# Builds what changed and starts FENNORIA under Mono on the current display ($DISPLAY).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build 001_FENNORIA/src/FENNORIA.vbproj -nologo -v q
# The libusb-1.0 stand-in (stubs/libusb-1.0.c) is found before the real one.
mkdir -p stubs/bin && gcc -shared -fPIC -O2 -o stubs/bin/libusb-1.0.so.0 stubs/libusb-1.0.c
export LD_LIBRARY_PATH="$PWD/stubs/bin${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
export MONO_IOMAP=all
mono 001_FENNORIA/src/bin/Debug/net48/FENNORIA.exe
