#!/usr/bin/env bash
# Stand-in for the MiniBar unit's serial line, not part of the program: builds the unit stand-in
# (MinibarUnit/) and the pty library (ptyshim.c), links a socat pseudo-terminal pair as
# /dev/ttyUSB7 (the program's side) and $UNIT_LINE (the unit's side), starts the unit there with
# its standard input read from the FIFO $UNIT_POURS, and runs the given command (default: the
# program) with the machine's own /dev/ttyS0 masked. NO_UNIT=1 leaves the line without a unit.
# Pours at the unit: echo "L 3 2" > /tmp/minibar-pours (liquid 3, pour size 2); "C 5 1" a cocktail;
# OFF and ON work its power switch.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
root=$(dirname "$here")
export UNIT_LINE=${UNIT_LINE:-/tmp/minibar-unit} UNIT_POURS=${UNIT_POURS:-/tmp/minibar-pours}
export UNIT_VERSION=${UNIT_VERSION:-1.30}
mkdir -p "$here/bin"
gcc -shared -fPIC -o "$here/bin/ptyshim.so" "$here/ptyshim.c" -ldl
dotnet build -v q -nologo "$here/MinibarUnit" -o "$here/bin/unit" >/dev/null
[ $# -gt 0 ] || { dotnet build -v q -nologo "$root/src" >/dev/null; set -- mono "$root/src/bin/Debug/net48/Minibar.exe"; }

pids=()
trap 'kill "${pids[@]}" 2>/dev/null || true' EXIT
rm -f "$UNIT_LINE" /dev/ttyUSB7
socat pty,raw,echo=0,link=/dev/ttyUSB7 pty,raw,echo=0,link="$UNIT_LINE" & pids+=($!)
for _ in $(seq 50); do [ -e "$UNIT_LINE" ] && [ -e /dev/ttyUSB7 ] && break; sleep 0.1; done
if [ "${NO_UNIT:-0}" != 1 ]; then
  rm -f "$UNIT_POURS"; mkfifo "$UNIT_POURS"
  mono "$here/bin/unit/MinibarUnit.exe" "$UNIT_LINE" "$UNIT_VERSION" <> "$UNIT_POURS" & pids+=($!)
fi

export LD_PRELOAD="$here/bin/ptyshim.so" LANG=en_US.ISO-8859-1 MONO_IOMAP=all
unshare --mount --propagation private bash -c 'mount --bind /dev/null /dev/ttyS0 && exec "$@"' run "$@"
