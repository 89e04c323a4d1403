#!/usr/bin/env bash
# Stand-in for the serial weighing indicator (a device, not rebuilt): a pty linked at PORT that
# sends, five times a second, the weight read from WEIGHT_FILE at that moment, zero-padded to 6
# digits and followed by "," (the frame fIndikator's seeded settings read).
# Usage: stubs/indikator.sh PORT WEIGHT_FILE   (then set fIndikator's Port to PORT, and start mono
# with LD_PRELOAD=stubs/ptymodem.so, which this script builds: see ptymodem.c)
set -u
if [ "${1-}" = --kirim ]; then
    while :; do printf '%06d,' "$(cat "$2" 2>/dev/null)" 2>/dev/null; sleep 0.2; done
fi
port=$1
stubs=$(dirname "$(readlink -f "$0")")
[ -f "$stubs/ptymodem.so" ] || gcc -shared -fPIC -o "$stubs/ptymodem.so" "$stubs/ptymodem.c" -ldl || exit 1
file=$(readlink -f "$2")
# socat ends when the program closes the port; a new pty is made for the next open.
while :; do
    socat pty,raw,echo=0,link="$port",wait-slave EXEC:"$stubs/indikator.sh --kirim $file" 2>/dev/null
    sleep 0.1
done
