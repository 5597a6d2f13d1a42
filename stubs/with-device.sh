#!/usr/bin/env bash
# Stand-in for the serial cable and the SWIFT indicator at its far end. Builds the LD_PRELOAD shim
# that gives pseudo-terminals modem lines (stubs/ptyshim.c, into stubs/bin/), makes a pty pair with
# socat (<dir>/COM1 for the program, <dir>/DEVICE for the indicator; <dir> is SWIFT_PTY_DIR or the
# current directory, so a program opening the relative name "COM1" finds it), starts the indicator
# stand-in (stubs/Device, built if needed) on DEVICE unless SWIFT_NO_DEVICE=1 (tests then run the
# Indicator class in-process on $SWIFT_DEVICE_PTY), runs the command with SWIFT_DEVICE_PTY,
# LD_PRELOAD and MONO_IOMAP exported, stops everything afterwards and exits with its status.
# SWIFT_DEVICE_ARGS adds options for the stand-in (--gd: GigaDevice bootloader; --cal-closed:
# calibration switch closed, software seal offered).
# Usage: stubs/with-device.sh command [args...]
set -euo pipefail

here=$(cd "$(dirname "$0")" && pwd)
dir=$(cd "${SWIFT_PTY_DIR:-.}" && pwd)
shim="$here/bin/ptyshim.so"
exe="$here/Device/bin/Debug/net48/SwiftDevice.exe"
pids=()

cleanup() {
  for ((i = ${#pids[@]} - 1; i >= 0; i--)); do kill "${pids[i]}" 2>/dev/null || true; done
  wait 2>/dev/null || true
  rm -f "$dir/COM1" "$dir/DEVICE"
}
trap cleanup EXIT

mkdir -p "$here/bin"
[ "$shim" -nt "$here/ptyshim.c" ] || gcc -shared -fPIC -O2 -o "$shim" "$here/ptyshim.c" -ldl

rm -f "$dir/COM1" "$dir/DEVICE"
socat pty,raw,echo=0,link="$dir/COM1" pty,raw,echo=0,link="$dir/DEVICE" &
pids+=($!)
for _ in $(seq 50); do
  [ -e "$dir/COM1" ] && [ -e "$dir/DEVICE" ] && break
  sleep 0.1
done
# Keep both slave ends open for the whole run, or socat exits when the program closes its port.
sleep infinity <>"$dir/COM1" 3<>"$dir/DEVICE" &
pids+=($!)

if [ "${SWIFT_NO_DEVICE:-}" != 1 ]; then
  if [ ! -f "$exe" ] || [ -n "$(find "$here/Device" -maxdepth 1 -newer "$exe" -name '*.vb*')" ]; then
    dotnet build "$here/Device/Device.vbproj" -nologo -v q >&2
  fi
  # shellcheck disable=SC2086
  mono "$exe" "$dir/DEVICE" ${SWIFT_DEVICE_ARGS:-} &
  pids+=($!)
fi

export SWIFT_DEVICE_PTY="$dir/DEVICE"
export LD_PRELOAD="$shim${LD_PRELOAD:+:$LD_PRELOAD}"
export MONO_IOMAP=all
set +e
"$@"
status=$?
exit $status
