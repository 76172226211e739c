#!/usr/bin/env bash
# README's start command: builds, starts the web service stand-in on 127.0.0.1:8731 and the
# program on the display (on a new Xvfb display :99 where there is none).
set -euo pipefail
cd "$(dirname "$0")"
sudo=$([ "$(id -u)" = 0 ] || echo sudo)
dotnet build src -v q -nologo
dotnet build stubs/Service1 -v q -nologo
$sudo mkdir -p "/program files/LorbeNix"
[ -e "/Program Files" ] || $sudo ln -s "/program files" "/Program Files"
store="$HOME/.lorbenix-store"
mkdir -p "$store"
cp -n stubs/Service1/data/*.xml "$store"/
mono stubs/Service1/bin/Debug/net48/Service1.exe "$store" 8731 &
svc=$!
trap 'kill $svc ${xvfb:-} 2>/dev/null' EXIT
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :99 -screen 0 800x600x24 >/dev/null 2>&1 &
  xvfb=$!
  export DISPLAY=:99
  echo "LorbeNix runs on DISPLAY=:99 (screenshot: DISPLAY=:99 import -window root shot.png)"
  sleep 1
fi
MONO_IOMAP=all mono src/bin/Debug/net48/LorbeNix.exe
