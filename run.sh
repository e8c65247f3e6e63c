#!/usr/bin/env bash
# Builds if needed and starts the program on the current display: ./run.sh [file.tif]
set -e
cd "$(dirname "$0")"
make -s >/dev/null
export MONO_IOMAP=all
exec mono src/bin/Release/net48/TIFFFixIT.exe "$@"
