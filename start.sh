#!/bin/bash
# Starts ZenneLio under Mono (build it first: bash build.sh). Without a DISPLAY it opens a virtual one (Xvfb :99).
cd "$(dirname "$0")"
source stubs/bin/environment.sh
if [ -z "${DISPLAY:-}" ]; then
    Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 &
    export DISPLAY=:99
    sleep 1
fi
export MONO_HELP_VIEWER="${MONO_HELP_VIEWER:-chmview}"
# The help files and the pictures are opened relative to the working folder.
stubs/bin/image-links.sh src/bin/Debug/net48
cd src/bin/Debug/net48
# My.Computer.Info.OSVersion is the Linux kernel's version under Mono, which the OS check reads as an unsupported
# Windows: setarch makes the kernel report 2.6 to this process alone.
exec setarch "$(uname -m)" --uname-2.6 mono ZenneLio.exe "$@"
