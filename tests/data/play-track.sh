#!/bin/sh
# The simulated receiver for tries: writes the recorded track (track.nmea beside this file) to its
# output, one epoch a second, over and over. See README for playing it into a pseudo-terminal.
while :; do
  while read -r line; do
    echo "$line"
    case $line in *VTG*) sleep 1 ;; esac
  done < "$(dirname "$0")/track.nmea"
done
