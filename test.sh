#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, then runs every test under Mono in Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build tests/FENNORIA.Tests/FENNORIA.Tests.vbproj -nologo -v q
# The libusb-1.0 stand-in (stubs/libusb-1.0.c) is found before the real one.
mkdir -p stubs/bin && gcc -shared -fPIC -O2 -o stubs/bin/libusb-1.0.so.0 stubs/libusb-1.0.c
export LD_LIBRARY_PATH="$PWD/stubs/bin${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
runner=$(ls -d "$(dotnet nuget locals global-packages -l | sed 's/^[^:]*: *//')"/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
# The tests get their own home (Mono's registry, ~/.config) and temp folder.
work=$(mktemp -d)
trap 'rm -rf "$work"' EXIT
export MONO_IOMAP=all HOME="$work" TMPDIR="$work"
xvfb-run -a -s "-screen 0 1280x1024x24" \
    mono "$runner" tests/FENNORIA.Tests/bin/Debug/net48/FENNORIA.Tests.dll -parallel none -noshadow "$@"
