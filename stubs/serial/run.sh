#!/usr/bin/env bash
# Stand-in for the lab's serial device: runs the command it is given with a pseudo-terminal as
# /dev/ttyS0, seen only by that command (a private mount namespace), and tells the other end's
# path in SERIAL_DEVICE, where a person or a test reads what the program sent and writes replies.
# The machine's own /dev/ttyS0 is never opened or changed. Needs root, socat, gcc, unshare.
#   usage: stubs/serial/run.sh command [args...]
set -eu
here=$(cd "$(dirname "$0")" && pwd)
build=${TMPDIR:-/tmp}/serial-stand-in
lib=$build/modemlines.so
mkdir -p "$build"
if [ ! -f "$lib" ] || [ "$here/modemlines.c" -nt "$lib" ]; then
    gcc -shared -fPIC -O2 -o "$lib" "$here/modemlines.c" -ldl
fi
pair=$(mktemp -d)
socat pty,raw,echo=0,link="$pair/program" pty,raw,echo=0,link="$pair/device" &
socat_pid=$!
for _ in $(seq 100); do
    [ -e "$pair/program" ] && [ -e "$pair/device" ] && break
    sleep 0.05
done
# Both ends stay open here too, so the pair lives on while the program closes and reopens its port.
sleep infinity 3<>"$pair/program" 4<>"$pair/device" &
holder_pid=$!
trap 'kill $socat_pid $holder_pid 2>/dev/null; rm -rf "$pair"' EXIT
export SERIAL_DEVICE=$pair/device
status=0
unshare -m sh -c 'mount --bind "$1" /dev/ttyS0 && lib=$2 && shift 2 && LD_PRELOAD=$lib exec "$@"' \
    stand-in "$(readlink -f "$pair/program")" "$lib" "$@" || status=$?
exit $status
