#!/usr/bin/env bash
# Stand-in for the CAN sniffer, a device on a serial port, for COM Recorder and Serial Output.
# Usage (as root, since it links /dev/ttyUSB0):  bash stubs/sniffer.sh LINES [CAPTURE]
# A pseudo-terminal pair: the program's side is linked at /dev/ttyUSB0. The device's side sends
# the lines of the file LINES as they are, over and over, until this is stopped (Ctrl+C), and
# appends whatever the program writes to the port to CAPTURE (default sniffer-capture.txt).
# The program must run with stubs/libptyshim.c preloaded, as the README's start command does.
set -eu
if [ "${1:-}" = --device ]; then
  cat <&0 >> "$SNIFFER_CAPTURE" &
  while :; do
    while IFS= read -r line || [ -n "$line" ]; do
      printf '%s\n' "$line"
      sleep 0.002
    done < "$SNIFFER_LINES"
  done
fi
export SNIFFER_LINES=$(realpath "$1") SNIFFER_CAPTURE=$(realpath -m "${2:-sniffer-capture.txt}")
rm -f /dev/ttyUSB0
socat PTY,link=/dev/ttyUSB0,raw,echo=0 EXEC:"bash $(realpath "$0") --device" &
socat=$!
trap 'kill $socat 2>/dev/null; wait $socat; exit' INT TERM
until [ -e /dev/ttyUSB0 ]; do sleep 0.1; done
# Holding the port open without reading it keeps the pair up while the program opens and closes it.
exec 3<>/dev/ttyUSB0
wait $socat
