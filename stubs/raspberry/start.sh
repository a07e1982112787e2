#!/bin/bash
# Starts the Raspberry Pi stand-in that the firmware form (menu: Raspberry Pi firmware, FirmwareUpdate) talks to
# over SSH and SFTP: Debian's OpenSSH server (package openssh-server), not the machine's service but a daemon of
# its own on 127.0.0.1:<ssh port>, for the user pi with the password pi (the form's defaults).
#   start.sh <sandbox> <ssh port> [<PLC port>]        (as root; stop.sh <sandbox> stops it)
# <sandbox> stands for the Pi's file system. The daemon runs in a mount namespace of its own, in which the sandbox
# is at /mnt and /home is <sandbox>/home (the form's /home/pi/ZenneLio is <sandbox>/home/pi/ZenneLio), and the
# temp folders are empty ones of the namespace: the user pi may write into the sandbox alone. Every command and the
# SFTP session run through pi-shell.sh (ForceCommand) with the stand-ins of bin/; the Pi's /etc is <sandbox>/etc.
# The Pi's runtime (the PLC stand-in jar that Update uploads and Run starts) answers on 127.0.0.1:<PLC port>
# (default 5020): it runs as the user pi, who may not take port 502.
# sshd takes passwords of system accounts only: the user pi is made here (marked by its comment) when there is
# none, and stop.sh deletes it. A user pi that this script did not make is left alone, and nothing starts.
set -euo pipefail
[ $# -ge 2 ] || { echo "usage: $0 <sandbox> <ssh port> [<PLC port>]" >&2; exit 2; }
HERE="$(cd "$(dirname "$0")" && pwd)"
mkdir -p "$1"
ROOT="$(cd "$1" && pwd)" PORT=$2 PLC_PORT=${3:-5020}
STATE="$ROOT/.stand-in" MARK="ZenneLio Raspberry Pi stand-in"
[ -f "$STATE/sshd.pid" ] && kill -0 "$(cat "$STATE/sshd.pid")" 2>/dev/null && { echo "start.sh: already running for $ROOT" >&2; exit 1; }
if ! getent passwd pi >/dev/null; then
    useradd --system --user-group --no-create-home --home-dir /home/pi --shell /bin/bash --comment "$MARK" pi
elif [ "$(getent passwd pi | cut -d: -f5)" != "$MARK" ]; then
    echo "start.sh: this machine has a user pi of its own; the stand-in leaves it alone and does not start" >&2
    exit 1
fi
echo pi:pi | chpasswd
mkdir -p "$ROOT/home/pi" "$ROOT/etc/init.d" "$STATE"
chown -R pi:pi "$ROOT/home/pi" "$ROOT/etc"
rm -rf "$STATE/bin"
cp -r "$HERE/bin" "$HERE/pi-shell.sh" "$STATE/"
[ -f "$STATE/host_key" ] || ssh-keygen -q -t ed25519 -N "" -f "$STATE/host_key"
cat > "$STATE/sshd_config" <<CONF
ListenAddress 127.0.0.1:$PORT
HostKey /mnt/.stand-in/host_key
PidFile /mnt/.stand-in/sshd.pid
UsePAM no
PasswordAuthentication yes
KbdInteractiveAuthentication no
PubkeyAuthentication no
AuthorizedKeysFile none
PermitRootLogin no
AllowUsers pi
AllowTcpForwarding no
AllowAgentForwarding no
X11Forwarding no
PermitTunnel no
PermitUserRC no
PrintMotd no
PrintLastLog no
Subsystem sftp /usr/lib/openssh/sftp-server
ForceCommand /mnt/.stand-in/pi-shell.sh $PLC_PORT
CONF
# The namespace: the sandbox at /mnt and its home at /home, an empty /run for sshd's privilege separation folder,
# empty temp folders; none of the caller's environment.
env -i PATH=/usr/sbin:/usr/bin:/sbin:/bin setsid unshare --mount --propagation private /bin/sh -c '
    mount --bind "$1" /mnt && mount --bind /mnt/home /home || exit 1
    mount -t tmpfs -o mode=755 tmpfs /run && mkdir /run/sshd || exit 1
    for d in /tmp /var/tmp /dev/shm; do mount -t tmpfs -o mode=1777 tmpfs $d || exit 1; done
    exec /usr/sbin/sshd -D -e -f /mnt/.stand-in/sshd_config' sh "$ROOT" </dev/null >>"$STATE/sshd.log" 2>&1 &
for _ in $(seq 50); do
    (exec 3<>"/dev/tcp/127.0.0.1/$PORT") 2>/dev/null && break
    sleep 0.1
done
(exec 3<>"/dev/tcp/127.0.0.1/$PORT") 2>/dev/null || { echo "start.sh: sshd did not start, see $STATE/sshd.log" >&2; exit 1; }
echo "Raspberry Pi stand-in: 127.0.0.1 port $PORT, user pi, password pi; sandbox $ROOT; its PLC answers on port $PLC_PORT"
