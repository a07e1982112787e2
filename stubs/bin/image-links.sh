#!/bin/bash
# Not a stand-in: the program opens its pictures with Image.FromFile on Windows paths ("Images\Slot.png" relative
# to the working folder, or "<StartupPath>\Images\SimulationOn.png"); MONO_IOMAP does not reach libgdiplus, which
# opens the name as it is. This links each picture of an output folder under those literal names.
# Usage: image-links.sh <output folder>
set -e
OUT="$(cd "$1" && pwd)"; PARENT="$(dirname "$OUT")"; BASE="$(basename "$OUT")"
for f in "$OUT"/Images/*.png; do
    n="$(basename "$f")"
    ln -sfn "Images/$n" "$OUT/Images\\$n"
    ln -sfn "$BASE/Images/$n" "$PARENT/$BASE\\Images\\$n"
done
