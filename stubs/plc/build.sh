#!/bin/bash
# Builds the PLC stand-in (src/*.java) into build/ZenneLio.jar with the JDK alone (javac + jar, no
# downloads); the program embeds that jar as My.Resources.Simulator and My.Resources.Raspberry.
# Where a C compiler is there, also build/libmonoserial.so (see monoserial.c).
set -euo pipefail
cd "$(dirname "$0")"
rm -rf build/classes
mkdir -p build/classes
javac -nowarn --release 11 -d build/classes src/*.java
# Written beside and then renamed, so that a stand-in running from the old jar keeps its file.
jar --create --file build/ZenneLio.jar.new --main-class Main -C build/classes .
mv -f build/ZenneLio.jar.new build/ZenneLio.jar
rm -rf build/classes
if command -v cc >/dev/null; then
    cc -shared -fPIC -O2 -o build/libmonoserial.so.new monoserial.c -ldl
    mv -f build/libmonoserial.so.new build/libmonoserial.so
else
    echo "stubs/plc: no C compiler, build/libmonoserial.so not built (the program's serial jobs need it under Mono)" >&2
fi
