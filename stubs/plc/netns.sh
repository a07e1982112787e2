#!/bin/bash
# Sets up and tears down the network namespaces in which the PLC jobs that leave the loopback
# interface run: the device list's ping sweep (PlcSearch pings .1-.254 of every IPv4 address of
# the machine, then reads the MAC with "arp -a") and the Remote-IO module's multicast
# (230.230.230.230:8000). Two namespaces joined by one veth pair and linked to nothing else, so no
# packet reaches the machine's own network:
#   zl-pc   the program's side,  10.77.0.1/24
#   zl-plc  the stand-in's side, 10.77.0.10/24, MAC 1e:30:6c:00:00:00 (the stand-in's D0 MAC)
# Usage (as root):
#   netns.sh up                 create them
#   netns.sh plc [OPTIONS]      run the stand-in in zl-plc (all addresses, Remote-IO module on)
#   netns.sh pc COMMAND...      run a command in zl-pc, e.g. the program's start command
#   netns.sh down               remove them (their processes end with them)
set -euo pipefail
JAR="$(cd "$(dirname "$0")" && pwd)/build/ZenneLio.jar"
PC=zl-pc PLC=zl-plc

case "${1:-}" in
up)
    ip netns add $PC
    ip netns add $PLC
    ip link add zl0 netns $PC type veth peer name zl0 netns $PLC
    ip -n $PLC link set zl0 address 1e:30:6c:00:00:00
    ip -n $PC addr add 10.77.0.1/24 dev zl0
    ip -n $PLC addr add 10.77.0.10/24 dev zl0
    for ns in $PC $PLC; do
        ip -n $ns link set lo up
        ip -n $ns link set zl0 up
        ip -n $ns route add 224.0.0.0/4 dev zl0
    done
    ;;
down)
    for ns in $PC $PLC; do
        ip netns pids $ns 2>/dev/null | xargs -r kill 2>/dev/null || true
        ip netns del $ns 2>/dev/null || true
    done
    ;;
plc)
    shift
    exec ip netns exec $PLC java -jar "$JAR" --host 0.0.0.0 --remote-io "$@"
    ;;
pc)
    shift
    exec ip netns exec $PC "$@"
    ;;
*)
    sed -n '2,13p' "$0"
    exit 2
    ;;
esac
