#!/usr/bin/env bash
# Builds the MIDI stand-in (winmm.c) as libwinmm.so and libkernel32.so in stubs/lib.
set -e
cd "$(dirname "$0")"
mkdir -p lib
gcc -shared -fPIC -O2 -Wall -pthread -o lib/libwinmm.so winmm.c
cp lib/libwinmm.so lib/libkernel32.so
