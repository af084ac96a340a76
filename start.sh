#!/usr/bin/env bash
# Builds the program, starts the serial device stand-ins on /dev/ttyUSB0 (GenPulse) and
# /dev/ttyUSB1 (ASCO 300), and runs the program until its window closes.
set -u
cd "$(dirname "$0")"
devices=$(stubs/start-devices.sh) || exit 1
trap 'kill $devices' EXIT
dotnet build -v q -nologo src/32xComm.vbproj >/dev/null || exit 1
LD_PRELOAD=$PWD/stubs/ptyfix.so MONO_IOMAP=all mono src/bin/Debug/net48/32xComm.exe
