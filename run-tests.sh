#!/usr/bin/env bash
# README's test command: installs what is needed, builds, and runs the tests under their own Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
sudo=$([ "$(id -u)" = 0 ] || echo sudo)
if ! command -v mono >/dev/null || ! command -v xvfb-run >/dev/null || [ ! -e /usr/lib/mono/4.5/Mono.Data.Sqlite.dll ]; then
  $sudo apt-get update -qq
  DEBIAN_FRONTEND=noninteractive $sudo apt-get install -y -qq mono-complete libmono-sqlite4.0-cil xvfb xauth fonts-droid-fallback >/dev/null
fi
dotnet build tests -v q -nologo
# The code names \program files\LorbeNix (database) and \Program Files\LorbeNix (log): one folder
# on the handheld, so one folder here under both spellings.
$sudo mkdir -p "/program files/LorbeNix"
[ -e "/Program Files" ] || $sudo ln -s "/program files" "/Program Files"
runner=$(dotnet nuget locals global-packages --list | sed 's/^[^:]*: *//')/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
MONO_IOMAP=all xvfb-run -a -s "-screen 0 800x600x24" mono "$runner" tests/bin/Debug/net48/LorbeNix.Tests.dll -parallel none
