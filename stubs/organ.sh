#!/usr/bin/env bash
# Stand-in for the organ at the far end of the MIDI stand-in (winmm.c): it answers the model
# request F0 43 70 70 30 F7 with the identity F0 43 70 19 00 F7 and sends the MIDI clock F8
# steadily (24 a beat at 120 beats a minute), as the organ does. On the load command
# F0 43 70 70 20 F7 it stops its clock for three seconds, as the organ does while it takes in a
# dump, and then goes on; nothing else.
# Uses MIDI_STUB_IN (what the organ sends) and MIDI_STUB_OUT (what the program sent).
: "${MIDI_STUB_IN:?}" "${MIDI_STUB_OUT:?}"
touch "$MIDI_STUB_IN" "$MIDI_STUB_OUT"
trap 'pkill -P $$' EXIT
trap 'exit' TERM INT
while sleep 0.021; do echo F8 >> "$MIDI_STUB_IN"; done &
clock=$!
tail -n 0 -F "$MIDI_STUB_OUT" 2>/dev/null | while read -r line; do
  [ "$line" = "F0 43 70 70 30 F7" ] && echo "F0 43 70 19 00 F7" >> "$MIDI_STUB_IN"
  if [ "$line" = "F0 43 70 70 20 F7" ]; then (kill -STOP $clock; sleep 3; kill -CONT $clock) & fi
done &
wait
