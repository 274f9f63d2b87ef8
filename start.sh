#!/usr/bin/env bash
# Starts the program under Mono with three instrument stand-ins, each behind socat on a pty:
#   RS-232C  /dev/ttyS<n> (the first free n from 20), listed by SerialPort.GetPortNames;
#   USB      COM7 in the program's folder, shown as the vendor's USB device by the WMI stand-in;
#   GPIB     GPIB0_1 in the program's folder, the NI-488.2 stand-in's device at address 1.
# Usage: bash start.sh [SM7110|SM7120|SM7420] [specimen resistance in ohm]
set -eu
cd "$(dirname "$0")"
root=$PWD
model=${1:-SM7110}
ohm=${2:-1E+9}
out=$root/src/bin/Debug/net48
inst=$root/stubs/Instrument/bin/Debug/net48/SMInstrument.exe
helper=$root/stubs/bin/Debug/net48/ptyhelper.so
if [ ! -f "$out/SMSampleApplication.exe" ] || [ ! -f "$inst" ] || [ ! -f "$helper" ]; then
    dotnet build src/SMSampleApplication.vbproj -nologo -v q -clp:ErrorsOnly
    dotnet build stubs/Instrument/Instrument.vbproj -nologo -v q -clp:ErrorsOnly
fi
cd "$out"
pids=()
stop() {
    kill "${pids[@]}" 2>/dev/null || true
    rm -f wmi-devices.txt
}
trap stop EXIT

# instrument LINK SERIAL: one stand-in behind socat, whose pty appears as LINK. socat holds the
# pty's slave side open itself, so the stand-in and its state outlive the program's closing and
# reopening of the port.
instrument() {
    socat pty,link="$1",raw,echo=0 EXEC:"mono $inst $model $ohm $2" &
    pids+=($!)
    for _ in $(seq 100); do [ -e "$1" ] && return; sleep 0.1; done
    echo "start.sh: no pty at $1" >&2
    exit 1
}

n=20
while [ -e /dev/ttyS$n ]; do n=$((n + 1)); done
instrument /dev/ttyS$n 000000001
instrument COM7 000000002
instrument GPIB0_1 000000003
printf 'USB\\VID_108F&PID_0001\\000000002\tBRILAVEL USB Serial Port (COM7)\t{4D36E978-E325-11CE-BFC1-08002BE10318}\tBRILAVEL E.E. CORPORATION\tBrilavelUsbCdc\n' > wmi-devices.txt
echo "$model ($ohm ohm): RS-232C /dev/ttyS$n, USB COM7, GPIB address 1"

export SM_WMI_DEVICES=$out/wmi-devices.txt LD_PRELOAD=$helper MONO_IOMAP=all
if [ -z "${DISPLAY:-}" ]; then
    xvfb-run -a -s "-screen 0 1280x1024x24" mono SMSampleApplication.exe
else
    mono SMSampleApplication.exe
fi
