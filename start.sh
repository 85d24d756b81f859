#!/usr/bin/env bash
# Builds and starts the editor on this machine: the login stand-in on 127.0.0.1:8025 as the login
# address, and a display from Xvfb when none is set.
set -e
cd "$(dirname "$0")"
dotnet build src -nologo -v q
dotnet build stubs/LoginService -nologo -v q
out=src/bin/Debug/net48
sed -i 's|https://login.example/|http://127.0.0.1:8025/|' $out/EarthDefenseForce2025OnlineModeE.exe.config
mono stubs/LoginService/bin/Debug/net48/LoginService.exe 8025 & login=$!
if [ -z "$DISPLAY" ]; then
    Xvfb :99 -screen 0 1024x768x24 -nolisten tcp & xvfb=$!
    export DISPLAY=:99
    sleep 1
fi
trap 'kill $login ${xvfb:-} 2>/dev/null' EXIT
MONO_IOMAP=all mono $out/EarthDefenseForce2025OnlineModeE.exe
