#!/usr/bin/env bash
# The null-modem line for the PT1801 device stand-in: a socat pty pair whose program side is
# /dev/ttyUSB0, with ptyioctl.c preloaded so that Mono's SerialPort opens a pty, and the machine's
# own /dev/ttyS* hidden in a private mount namespace so that nothing writes to them. It starts the
# device stand-in on its side (not with --no-device), runs the command it is given, and stops
# what it started when that command ends. The command sees PT1801_DEVICE_SIDE (the device's end
# of the line) and PT1801_DEVICE_EXE (the stand-in).
# Usage: stubs/nullmodem.sh [--no-device] command [args...]
set -eu
if [ -z "${NULLMODEM_NAMESPACE:-}" ]; then
    exec env NULLMODEM_NAMESPACE=1 unshare -m --propagation private bash "$0" "$@"
fi
here=$(cd "$(dirname "$0")" && pwd)
start_device=1
if [ "${1:-}" = "--no-device" ]; then start_device=0; shift; fi

for port in /dev/ttyS*; do
    if [ -e "$port" ]; then mount --bind /dev/null "$port"; fi
done

run=$(mktemp -d)
pids=()
cleanup() {
    for pid in "${pids[@]}"; do kill "$pid" 2>/dev/null || true; done
    wait 2>/dev/null || true
    rm -rf "$run"
}
trap cleanup EXIT

gcc -shared -fPIC -o "$run/ptyioctl.so" "$here/ptyioctl.c" -ldl
export LD_PRELOAD="$run/ptyioctl.so"
export PT1801_DEVICE_SIDE="$run/device"
export PT1801_DEVICE_EXE="$here/PT1801Device/bin/Debug/net48/PT1801Device.exe"
if [ ! -f "$PT1801_DEVICE_EXE" ]; then dotnet build -v q -nologo "$here/PT1801Device" >&2; fi

socat pty,link=/dev/ttyUSB0,raw,echo=0 "pty,link=$PT1801_DEVICE_SIDE,raw,echo=0" &
pids+=($!)
for _ in $(seq 50); do
    [ -e /dev/ttyUSB0 ] && [ -e "$PT1801_DEVICE_SIDE" ] && break
    sleep 0.1
done
# Holding both sides open keeps the line up while the program or the device closes and reopens
# its end.
for side in /dev/ttyUSB0 "$PT1801_DEVICE_SIDE"; do
    sleep infinity < "$side" &
    pids+=($!)
done

if [ "$start_device" = 1 ]; then
    mono "$PT1801_DEVICE_EXE" "$PT1801_DEVICE_SIDE" &
    pids+=($!)
fi
status=0
"$@" || status=$?
exit "$status"
