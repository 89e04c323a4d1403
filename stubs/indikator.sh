#!/usr/bin/env bash
# Stand-in for the serial weighing indicator (a device, not rebuilt): a pty linked at PORT that
# sends, five times a second, the weight read from WEIGHT_FILE at that moment, zero-padded to 6
# digits and followed by "," (the frame fIndikator's seeded settings read).
# Usage: stubs/indikator.sh PORT WEIGHT_FILE   (then set fIndikator's Port to PORT)
set -u
if [ "${1-}" = --kirim ]; then
    while :; do printf '%06d,' "$(cat "$2" 2>/dev/null)" 2>/dev/null; sleep 0.2; done
fi
port=$1
file=$(readlink -f "$2")
# socat ends when the program closes the port; a new pty is made for the next open.
while :; do
    socat pty,raw,echo=0,link="$port",wait-slave EXEC:"$0 --kirim $file" 2>/dev/null
    sleep 0.1
done
