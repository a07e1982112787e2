#!/bin/bash
# Starts the ZenneLio PLC runtime (ZenneLio.jar, uploaded by the Raspberry Pi firmware update) in the
# background. The runtime writes its own ZenneLio.log, the file that "Get Log File" downloads.
DIR=/home/pi/ZenneLio
cd "$DIR" || exit 1
if pgrep -f -- "-jar $DIR/ZenneLio.jar" > /dev/null; then
    echo "ZenneLio is already running."
    exit 0
fi
nohup nice -n -20 java -XX:MaxGCPauseMillis=5 -XX:ParallelGCThreads=4 -jar "$DIR/ZenneLio.jar" > /dev/null 2>&1 &
exit 0
