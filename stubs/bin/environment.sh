# Sourced by build.sh and start.sh: the environment the program needs under Mono here (not a stand-in itself).
# - a Latin-1 locale, so that Encoding.Default is Windows-1252 as on Windows and protocol bytes survive;
# - MONO_IOMAP=all, so the program's backslash paths (Application.StartupPath & "\Images\...") work;
# - stubs/bin first on PATH, for the stand-ins of the Windows commands the PLC jobs start.
ZL_ROOT="$(cd "$(dirname "${BASH_SOURCE[0]}")/../.." && pwd)"
ZL_LOCALE="$ZL_ROOT/obj/locale"
if [ ! -d "$ZL_LOCALE/en_US.ISO-8859-1" ]; then
    mkdir -p "$ZL_LOCALE"
    localedef -i en_US -f ISO-8859-1 "$ZL_LOCALE/en_US.ISO-8859-1" 2>/dev/null || true
fi
export LOCPATH="$ZL_LOCALE"
export LANG=en_US.ISO-8859-1 LC_ALL=en_US.ISO-8859-1 2>/dev/null
export MONO_IOMAP=all
# The forms are laid out for Microsoft Sans Serif (AutoScaleDimensions 6, 13): fontconfig would give DejaVu Sans,
# which Mono measures at 7x14 and so scales every form up past the sizes the code sets; Liberation Sans has its metrics.
export FONTCONFIG_FILE="$ZL_ROOT/stubs/bin/fonts.conf"
export PATH="$ZL_ROOT/stubs/bin:$PATH"
# Mono keeps the registry in files: the program looks for HKCR\Excel.Application before it exports to Excel,
# so the Excel stand-in (stubs/Office) is registered there as an install would.
export MONO_REGISTRY_PATH="$ZL_ROOT/obj/registry"
mkdir -p "$MONO_REGISTRY_PATH/ClassesRoot/excel.application"
# The Windows API functions the program declares (user32, kernel32.dll) come from the stand-in in stubs/win32.
ZL_WIN32="$ZL_ROOT/obj/libwin32stand.so"
if [ ! -f "$ZL_WIN32" ] || [ "$ZL_ROOT/stubs/win32/win32.c" -nt "$ZL_WIN32" ]; then
    mkdir -p "$ZL_ROOT/obj" && gcc -shared -fPIC -O2 -o "$ZL_WIN32" "$ZL_ROOT/stubs/win32/win32.c"
fi
sed "s#</configuration>#<dllmap dll=\"user32\" target=\"$ZL_WIN32\"/><dllmap dll=\"kernel32.dll\" target=\"$ZL_WIN32\"/></configuration>#" \
    /etc/mono/config > "$ZL_ROOT/obj/mono-config"
export MONO_CONFIG="$ZL_ROOT/obj/mono-config"
# Mono's SerialPort fails on a pseudo-terminal (no modem lines) and blocks on a read with nothing waiting:
# the shim of stubs/plc (built by stubs/plc/build.sh) lets the serial link to the PLC stand-in work.
[ -f "$ZL_ROOT/stubs/plc/build/libmonoserial.so" ] && export LD_PRELOAD="$ZL_ROOT/stubs/plc/build/libmonoserial.so${LD_PRELOAD:+:$LD_PRELOAD}"
