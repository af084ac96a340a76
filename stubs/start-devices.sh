#!/usr/bin/env bash
# Starts the serial device stand-ins: builds the device program and the preload library, then
# joins a GenPulse controller to /dev/ttyUSB0 and an ASCO 300 controller to /dev/ttyUSB1 with
# socat. Each runs in the background until killed; the script waits for both links and prints
# the two socat process ids, which the caller ends with kill.
set -e
here=$(cd "$(dirname "$0")" && pwd)
dotnet build -v q -nologo "$here/Device/Device.vbproj" -o "$here/Device/bin/out" >/dev/null
gcc -shared -fPIC -O2 -o "$here/ptyfix.so" "$here/ptyfix.c" -ldl
for pair in ttyUSB0:genpulse ttyUSB1:asco; do
    rm -f "/dev/${pair%%:*}"
    socat pty,raw,echo=0,link=/dev/${pair%%:*} EXEC:"mono $here/Device/bin/out/Device.exe ${pair##*:}" >/dev/null &
    echo $!
done
for n in 0 1; do
    for i in $(seq 50); do [ -e /dev/ttyUSB$n ] && break; sleep 0.1; done
done
