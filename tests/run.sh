#!/usr/bin/env bash
# Builds the program, the meter stand-in, the serial-line shim and the tests, then runs the tests
# on a virtual display with the shim loaded (see README). Each test class runs in a process of its
# own, as each start of the program does.
set -eo pipefail
cd "$(dirname "$0")/.."
gcc -shared -fPIC -o stubs/ptyshim/ptyshim.so stubs/ptyshim/ptyshim.c -ldl
dotnet build stubs/MeterSim/MeterSim.vbproj -nologo -v q
dotnet build tests/MeterViewPro.Tests.vbproj -nologo -v q
classes=$(ls tests/*Tests.vb | xargs -n1 basename | sed 's/\.vb$//')
cd tests/bin/Debug/net48
export MONO_IOMAP=all LD_PRELOAD="$OLDPWD/stubs/ptyshim/ptyshim.so"
rc=0
: > run.log
for c in $classes; do
  xvfb-run -a mono xunit.console.exe MeterViewPro.Tests.dll -parallel none -class "MeterViewPro.Tests.$c" | tee -a run.log || rc=1
done
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\).*/\1 \2 \3/p' run.log |
  awk '{ t += $1; f += $2 + $3 } END { print t - f " passed, " f " failed" }'
exit $rc
