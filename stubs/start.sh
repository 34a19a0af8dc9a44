#!/usr/bin/env bash
# Starts the draw server stand-in on 127.0.0.1:8808 and the program against it (on its own Xvfb
# display when no DISPLAY is set); the stand-in stops when the program, or the one that Update
# software started in its place, ends.
set -e
cd "$(dirname "$0")/.."
root=$PWD
dotnet build src/GAMEbat.vbproj -nologo -v q
dotnet build stubs/DrawServer/DrawServer.vbproj -nologo -v q
app=src/bin/Debug/net48
cp stubs/GAME.bat.exe.config "$app/GAME.bat.exe.config"
mono stubs/DrawServer/bin/Debug/net48/DrawServer.exe 8808 "$PWD/$app/GAME.bat.exe" &
pids=$!
if [ -z "$DISPLAY" ]; then
  Xvfb :99 -screen 0 1024x768x24 &
  pids="$pids $!"
  export DISPLAY=:99
fi
trap 'kill $pids 2>/dev/null' EXIT
cd "$app"
export FONTCONFIG_FILE="$root/stubs/fonts.conf"
mono GAME.bat.exe || true
while pgrep -f "^[^ ]*mono[^ ]* [^ ]*GAME\.bat\.exe$" >/dev/null; do sleep 1; done
