#!/bin/bash
# Stand-in for the lightning detector, which this machine doesn't have. It makes the virtual
# serial port $1 (default /dev/ttyUSB9), a socat pseudo-terminal pair, and writes to it the bytes
# of each line of hex read on standard input: "A0 03 E8 10" is one reading, level 1000, PWM 16.
port=${1:-/dev/ttyUSB9}
detector=/tmp/detector-$(basename "$port")
socat pty,link="$port",raw,echo=0 pty,link="$detector",raw,echo=0 &
trap 'kill $!' EXIT
until [ -e "$port" ] && [ -e "$detector" ]; do sleep 0.1; done
exec 3>"$detector"
echo "detector ready on $port" >&2
while read -r line; do
    bytes=
    for byte in $line; do bytes+="\\x$byte"; done
    printf "$bytes" >&3
done
