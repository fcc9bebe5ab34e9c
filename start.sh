#!/usr/bin/env bash
# Builds MTKExtractor, lays beside MTKExtractor.exe what it needs, and starts it from that folder
# on the current $DISPLAY.
set -e
root=$(cd "$(dirname "$0")" && pwd)
dotnet build "$root/src/MTKExtractor.vbproj" -o "$root/out"
for stub in "$root"/stubs/*/; do
    dotnet build "$stub" -o "$root/out/tool"
done
cd "$root/out"
MONO_IOMAP=all exec mono MTKExtractor.exe
