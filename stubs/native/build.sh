#!/bin/sh
# Builds bin/libwinstub.so, the stand-in for the Windows DLLs (see winstub.c), and writes
# bin/mono.config: Mono's own config with dllmaps sending those DLL names to it. Hand it to mono
# as MONO_CONFIG=<this folder>/bin/mono.config. Does nothing when both are up to date.
set -e
cd "$(dirname "$0")"
mkdir -p bin
lib="$PWD/bin/libwinstub.so"

if [ ! -f bin/libwinstub.so ] || [ winstub.c -nt bin/libwinstub.so ]; then
    gcc -shared -fPIC -O2 -Wall -o bin/libwinstub.so.$$ winstub.c -lpthread
    mv bin/libwinstub.so.$$ bin/libwinstub.so
fi

if [ ! -f bin/mono.config ] || [ build.sh -nt bin/mono.config ] || [ /etc/mono/config -nt bin/mono.config ] \
        || ! grep -q "target=\"$lib\"" bin/mono.config; then
    # The names the code declares (Lib "KERNEL32.DLL", "user32", "user32.dll", "User32",
    # "winmm.dll"), matched without regard to case. Mono's own kernel32 entries stay: an entry
    # naming the function wins over a whole-library map.
    maps=""
    for dll in kernel32.dll kernel32 user32.dll user32 winmm.dll winmm; do
        maps="$maps	<dllmap dll=\"i:$dll\" target=\"$lib\" os=\"!windows\"/>\n"
    done
    awk -v maps="$maps" '/<\/configuration>/ { printf "%s", maps } { print }' /etc/mono/config \
        > bin/mono.config.$$
    mv bin/mono.config.$$ bin/mono.config
fi
