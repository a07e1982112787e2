#!/bin/bash
# Stands in for the Raspberry Pi's shell as the firmware form (FirmwareUpdate) reaches it over SSH: the stand-in's
# sshd (start.sh) runs it for every command of the user pi (ForceCommand; the command is in SSH_ORIGINAL_COMMAND)
# and for SFTP, in start.sh's mount namespace where /home is the sandbox's. The stand-ins of bin/ (sudo, nice,
# ps, update-rc.d, reboot, java) come first on PATH, so that the commands act on the sandbox alone. While the Pi
# reboots (bin/reboot) it takes no commands.
#   pi-shell.sh <PLC port>
[ -e /tmp/zl-pi-down ] && exit 255
export ZL_PI_ROOT="$(cd "$(dirname "$0")/.." && pwd)" ZL_PI_PLC_PORT=$1
export PATH="$(cd "$(dirname "$0")" && pwd)/bin:$PATH"
case "$SSH_ORIGINAL_COMMAND" in
*/sftp-server) exec /usr/lib/openssh/sftp-server ;;
esac
exec /bin/bash -c "$SSH_ORIGINAL_COMMAND"
