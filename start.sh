#!/usr/bin/env bash
# Starts the sensor stand-in on the virtual serial port /dev/ttyUSB7 and the program under Mono.
# Arguments go to the stand-in: [model code] [distance in cm] [temperature in °C].
set -e
cd "$(dirname "$0")"
dotnet build src/SerialPortInterface.vbproj -nologo -v q
dotnet build stubs/Sensor/Sensor.vbproj -nologo -v q
gcc -shared -fPIC -o stubs/ptyioctl/libptyioctl.so stubs/ptyioctl/ptyioctl.c -ldl
socat PTY,link=/dev/ttyUSB7,raw,echo=0 EXEC:"mono stubs/Sensor/bin/Debug/net48/Sensor.exe${*:+ $*}" &
trap 'kill $!' EXIT
while [ ! -e /dev/ttyUSB7 ]; do sleep 0.1; done
LD_PRELOAD=$PWD/stubs/ptyioctl/libptyioctl.so mono src/bin/Debug/net48/SerialPortInterface.exe
