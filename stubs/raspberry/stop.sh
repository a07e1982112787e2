#!/bin/bash
# Stops the Raspberry Pi stand-in of start.sh: its sshd and the Pi's processes (those of the user pi in its mount
# namespace: the runtime, the SSH sessions). With the last stand-in the user pi that start.sh made is deleted.
# The sandbox stays, to look at what the firmware form left there.
#   stop.sh <sandbox>                                  (as root)
STATE="$1/.stand-in"
PID=$(cat "$STATE/sshd.pid" 2>/dev/null)
rm -f "$STATE/sshd.pid"
if [ -n "$PID" ] && NS=$(readlink "/proc/$PID/ns/mnt"); then
    for p in $PID $(pgrep -u pi 2>/dev/null); do
        [ "$(readlink "/proc/$p/ns/mnt")" = "$NS" ] && kill "$p" 2>/dev/null
    done
fi
[ "$(getent passwd pi | cut -d: -f5)" = "ZenneLio Raspberry Pi stand-in" ] || exit 0
sleep 0.5
pgrep -f "sshd -D -e -f /mnt/.stand-in/sshd_config" >/dev/null && exit 0
pkill -KILL -u pi
sleep 0.2
userdel pi
