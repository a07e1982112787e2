#!/bin/bash
# Stands in for update-rc.d on the Raspberry Pi stand-in (stubs/raspberry): makes the start and stop links of an
# /etc/init.d script in the sandbox's etc/rcN.d from its Default-Start and Default-Stop lines, or removes them.
#   update-rc.d <name> defaults|remove
ETC="$ZL_PI_ROOT/etc" NAME=$1
case "$2" in
defaults)
    [ -r "$ETC/init.d/$NAME" ] || { echo "update-rc.d: error: unable to read /etc/init.d/$NAME" >&2; exit 1; }
    for k in Start:S Stop:K; do
        for level in $(sed -n "s/^# Default-${k%:*}://p" "$ETC/init.d/$NAME"); do
            mkdir -p "$ETC/rc$level.d" && ln -sfn "../init.d/$NAME" "$ETC/rc$level.d/${k#*:}01$NAME"
        done
    done ;;
remove)
    rm -f "$ETC"/rc?.d/[SK][0-9][0-9]"$NAME" ;;
*)
    echo "usage: update-rc.d <name> defaults|remove" >&2
    exit 1 ;;
esac
