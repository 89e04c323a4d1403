#!/usr/bin/env bash
# Builds the program and its tests, starts the indicator stand-in and runs the tests under the
# display that xvfb-run gives. The verdict comes from xunit's summary line, since Mono 6.8 may
# abort at exit after printing it.
set -u
cd "$(dirname "$0")/.." && akar=$PWD
dotnet build tests/DalbeLio.Tests -v q -nologo || exit 1
kerja=$(mktemp -d)
export INDIKATOR_PORT=$kerja/ttyIndikator INDIKATOR_BERAT=$kerja/berat
echo 0 > "$INDIKATOR_BERAT"; mkdir -p "$kerja/Desktop"
python3 stubs/indikator.py "$INDIKATOR_PORT" "$INDIKATOR_BERAT" & stub=$!
for i in $(seq 100); do [ -e "$INDIKATOR_PORT" ] && break; sleep 0.1; done
cd tests/DalbeLio.Tests/bin/Debug/net48
LD_PRELOAD=$akar/stubs/ptymodem.so LANG=id_ID.UTF-8 MONO_IOMAP=all HOME=$kerja timeout 1200 mono DalbeLio.Tests.exe 2>&1 | tee "$kerja/hasil.txt"
kill $stub 2>/dev/null
ringkas=$(grep -a 'Total: ' "$kerja/hasil.txt" | tail -1)
total=$(echo "$ringkas" | sed -n 's/.*Total: \([0-9]*\).*/\1/p')
gagal=$(echo "$ringkas" | sed -n 's/.*Failed: \([0-9]*\).*/\1/p')
galat=$(echo "$ringkas" | sed -n 's/.*Errors: \([0-9]*\).*/\1/p')
if [ -z "$total" ] || [ "$total" -eq 0 ]; then echo "no xunit summary"; echo "0 passed, 1 failed"; exit 1; fi
echo "$((total - gagal - galat)) passed, $((gagal + galat)) failed"
[ "$gagal" -eq 0 ] && [ "$galat" -eq 0 ]
