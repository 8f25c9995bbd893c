#!/usr/bin/env bash
# Builds what changed and starts FENNORIA under Mono on the current display ($DISPLAY).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build 001_FENNORIA/src/FENNORIA.vbproj -nologo -v q
export MONO_IOMAP=all
mono 001_FENNORIA/src/bin/Debug/net48/FENNORIA.exe
