#!/usr/bin/env bash
# Starts the draw server stand-in on 127.0.0.1:8808 and the program against it (under Xvfb when no
# display is set); the stand-in stops when the program ends.
set -e
cd "$(dirname "$0")/.."
dotnet build src/GAMEbat.vbproj -nologo -v q
dotnet build stubs/DrawServer/DrawServer.vbproj -nologo -v q
app=src/bin/Debug/net48
cp stubs/GAME.bat.exe.config "$app/GAME.bat.exe.config"
mono stubs/DrawServer/bin/Debug/net48/DrawServer.exe 8808 "$PWD/$app/GAME.bat.exe" &
server=$!
trap 'kill $server 2>/dev/null' EXIT
cd "$app"
export MONO_IOMAP=all
if [ -n "$DISPLAY" ]; then mono GAME.bat.exe; else xvfb-run -a -s "-screen 0 1024x768x24" mono GAME.bat.exe; fi
