#!/bin/bash
# Starts the stand-in controller (ObrivoDevice) on a pseudo-terminal pair made by socat: one end is
# linked into the HID folder ($OBRIVO_HID_DIR, default ${TMPDIR:-/tmp}/obrivo-hid) as
# "vid_03eb&pid_6201", where Obrivo's HID stand-ins (stubs/DeviceManagement.vb, Hid.vb, HidApi.vb)
# find it; the stand-in runs on the other end. Its lines (DOUT=..., AOUT=..., X=... Y=...) go to
# stdout. Extra arguments go to the stand-in (e.g. the inputs file; else env OBRIVO_INPUTS).
# Builds the stand-in first if needed. Stopping the script (or the stand-in ending) ends socat.
set -e
here=$(cd "$(dirname "$0")" && pwd)
hid_dir=${OBRIVO_HID_DIR:-${TMPDIR:-/tmp}/obrivo-hid}
link="$hid_dir/vid_03eb&pid_6201"
exe="$here/ObrivoDevice/bin/Debug/net48/ObrivoDevice.exe"

if [ ! -f "$exe" ]; then
    dotnet build "$here/ObrivoDevice/ObrivoDevice.vbproj" -nologo -v q >&2
fi

mkdir -p "$hid_dir"
work=$(mktemp -d "${TMPDIR:-/tmp}/obrivo-device.XXXXXX")
device_end="$work/device"
rm -f "$link"

socat_pid= ; device_pid=
cleanup() {
    set +e
    [ -n "$device_pid" ] && kill "$device_pid" 2>/dev/null
    [ -n "$socat_pid" ] && kill "$socat_pid" 2>/dev/null
    rm -rf "$work"
    rm -f "$link"
}
trap cleanup EXIT
trap 'exit 143' TERM INT HUP

socat "pty,raw,echo=0,link=$link" "pty,raw,echo=0,link=$device_end" &
socat_pid=$!

for i in $(seq 100); do
    [ -e "$link" ] && [ -e "$device_end" ] && break
    kill -0 "$socat_pid" 2>/dev/null || { echo "start-device.sh: socat ended" >&2; exit 1; }
    sleep 0.1
done
[ -e "$link" ] && [ -e "$device_end" ] || { echo "start-device.sh: no link from socat" >&2; exit 1; }

mono "$exe" "$device_end" "$@" &
device_pid=$!
wait "$device_pid"
