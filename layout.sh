#!/usr/bin/env bash
# Lays a built program folder out where the program lives at run time. Under Mono the code's
# ProgramFiles is "", so its ProgramFiles & "\Bratetec\VectorPro" is /Bratetec/VectorPro; the
# program is run from there, as on Windows, so that Application.StartupPath and those paths agree.
# Usage: layout.sh [built folder]   (default: the main program's build output)
set -e
cd "$(dirname "$0")"
src=${1:-VectorPro/bin/Debug/net48}
dest=/Bratetec/VectorPro
# The engine is not part of the layout (README: the camera engine): one left by a run goes.
rm -rf "$dest" /Bratetec/vpProcess
mkdir -p "$dest"
cp -a "$src"/. "$dest"/
# MONO_IOMAP maps "\" but not letter case: the code spells some names in two ways.
[ -d "$dest/images" ] && ln -sfn images "$dest/Images"
[ -f "$dest/cProfile.dll" ] && ln -sfn cProfile.dll "$dest/cProFile.dll"
ln -sfn Bratetec /BrateTec
echo "$dest"
