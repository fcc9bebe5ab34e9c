#!/usr/bin/env bash
# Builds MTKExtractor, lays beside MTKExtractor.exe what it needs, and starts it from that folder
# on the current $DISPLAY.
set -e
root=$(cd "$(dirname "$0")" && pwd)
dotnet build "$root/src/MTKExtractor.vbproj" -o "$root/out"
cd "$root/out"
MONO_IOMAP=all exec mono MTKExtractor.exe
