#!/usr/bin/env bash
# Starts the stand-in meter as a chosen type on a pseudo terminal linked at /dev/ttyUSB<n> and the
# program beside it (on $DISPLAY), with the serial-line shim. Pick that port in Connection.
#
#   run-with-meter.sh <type-index 0-10 | default-file.dft> [address [stand-in options]]
#
# The type index is the place in the start window's meter type list (0 = PD6000 ... 4 = PD6300).
# The stand-in's registers are written to registers.txt in its folder (printed) after every write.
set -e
case "$1" in *.dft) dft=$(realpath "$1") ;; esac
cd "$(dirname "$0")/../.."
root=$(pwd)
gcc -shared -fPIC -o stubs/ptyshim/ptyshim.so stubs/ptyshim/ptyshim.c -ldl
dotnet build stubs/MeterSim/MeterSim.vbproj -nologo -v q >/dev/null
dotnet build src/MeterViewPro.vbproj -nologo -v q >/dev/null
out="$root/src/bin/Debug/net48"

case "$1" in
    *.dft) ;;
    [0-9]|10)
        # Default files are named by MeterSelIndex, which differs from the list place.
        sel=(0 2 4 5 6 7 8 9 3 10 11)
        dft="$out/Meter Data/Meter${sel[$1]}__Default_file__.dft" ;;
    *) echo "usage: run-with-meter.sh <type-index 0-10 | default-file.dft> [address [stand-in options]]" >&2; exit 2 ;;
esac
addr="${2:-247}"
shift $(($# < 2 ? $# : 2))

dir=$(mktemp -d)
cp "$dft" "$dir/meter.dft"
port=/dev/ttyUSB$((RANDOM % 900 + 100))
while [ -e "$port" ]; do port=/dev/ttyUSB$((RANDOM % 900 + 100)); done
socat pty,raw,echo=0,link="$port" \
    "EXEC:mono $root/stubs/MeterSim/bin/Debug/net48/MeterSim.exe $dir/meter.dft --addr $addr --dump $dir/registers.txt${*:+ $*}" &
meter=$!
trap 'kill $meter 2>/dev/null; wait $meter 2>/dev/null' EXIT
echo "meter at address $addr on $port, registers in $dir/registers.txt"

cd "$out"
MONO_IOMAP=all LD_PRELOAD="$root/stubs/ptyshim/ptyshim.so" mono MeterViewPro.exe
