#!/usr/bin/env bash
# Starts the program with the MIDI stand-in (winmm.c), the organ stand-in (organ.sh) and the
# font stand-in (fonts.conf).
# The organ's side of the cable: MIDI_STUB_IN (default /tmp/organ.in) and MIDI_STUB_OUT
# (default /tmp/organ.out). Run it on a desktop, or under xvfb-run.
set -e
cd "$(dirname "$0")/.."
export MIDI_STUB_IN="${MIDI_STUB_IN:-/tmp/organ.in}" MIDI_STUB_OUT="${MIDI_STUB_OUT:-/tmp/organ.out}"
dotnet build src >/dev/null
stubs/build.sh
: > "$MIDI_STUB_IN"; : > "$MIDI_STUB_OUT"
stubs/organ.sh & organ=$!
trap 'kill $organ 2>/dev/null' EXIT
sleep 1
MONO_IOMAP=all LD_LIBRARY_PATH="$PWD/stubs/lib" FONTCONFIG_FILE="$PWD/stubs/fonts.conf" mono src/bin/Debug/net48/VelvaTro.exe
