#!/bin/bash
# Stops the ZenneLio PLC runtime, whether Start.sh started it or the firmware update's "Run ZenneLio"
# (java -jar /home/pi/ZenneLio/ZenneLio.jar).
DIR=/home/pi/ZenneLio
for PID in $(pgrep -f -- "-jar $DIR/ZenneLio.jar"); do
    kill "$PID"
done
exit 0
