#!/usr/bin/env bash
# Builds what changed and starts FENNORIA under Mono on the current display ($DISPLAY), with the
# stand-in air unit (stubs/AirDevice) listening on 127.0.0.1 first; it stops when FENNORIA exits.
set -euo pipefail
cd "$(dirname "$0")"
# The stand-in's settings, in one place; the environment overrides them. The program reaches it over
# USB (the default) through the libusb-1.0 stand-in, or with Logger > Connection Configuration:
# WLAN, IP 127.0.0.1, the port in hex (50000 = C350).
export FENNORIA_AIR_PORT=${FENNORIA_AIR_PORT:-50000}
export FENNORIA_AIR_DATA=${FENNORIA_AIR_DATA:-$HOME/fennoria-air}
export FENNORIA_AIR_SERIAL=${FENNORIA_AIR_SERIAL:-A0000001}
export FENNORIA_AIR_VERSION=${FENNORIA_AIR_VERSION:-15090210}
dotnet build FENNORIA/FENNORIA.vbproj -nologo -v q
dotnet build stubs/AirDevice/AirDevice.csproj -nologo -v q
mono stubs/AirDevice/bin/Debug/net48/AirDevice.exe &
air=$!
trap 'kill $air 2>/dev/null || true' EXIT
# Wait until it listens (or has given up, e.g. on a port in use).
for _ in $(seq 50); do
    kill -0 $air 2>/dev/null || exit 1
    (exec 3<>/dev/tcp/127.0.0.1/$FENNORIA_AIR_PORT) 2>/dev/null && break
    sleep 0.1
done
# The libusb-1.0 stand-in (stubs/libusb-1.0.c) is found before the real one.
mkdir -p stubs/bin && gcc -shared -fPIC -O2 -o stubs/bin/libusb-1.0.so.0 stubs/libusb-1.0.c
export LD_LIBRARY_PATH="$PWD/stubs/bin${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
export MONO_IOMAP=all
mono FENNORIA/bin/Debug/net48/FENNORIA.exe
