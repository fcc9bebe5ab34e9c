#!/usr/bin/env bash
# Installs from Debian's packages what the program and its tests need: Mono to run the net48
# build, Xvfb for its window, Tahoma (from fonts-wine), the font Form1 names, and the tools the
# stand-ins in stubs/ hand on to.
set -e
pkgs="mono-complete xvfb xauth fonts-wine e2fsprogs abootimg"
if ! dpkg -s $pkgs >/dev/null 2>&1; then
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y $pkgs
fi
mkdir -p /usr/local/share/fonts
for f in tahoma.ttf tahomabd.ttf; do
    ln -sf "/usr/share/wine/fonts/$f" "/usr/local/share/fonts/$f"
done
fc-list | grep -q /usr/local/share/fonts/tahoma.ttf || fc-cache -f
