#!/usr/bin/env bash
# Builds and starts dalleno. Its database (data.sdf) and settings file go into the current folder.
# Where no display is set, it runs under Xvfb.
set -e
root=$(cd "$(dirname "$0")" && pwd)
dotnet build "$root/src/dalleno.vbproj" -c Release -nologo -v q
export FONTCONFIG_FILE="$root/src/fonts.conf"
exe="$root/src/bin/Release/net48/dalleno.exe"
if [ -n "${DISPLAY:-}" ]; then exec mono "$exe"; else exec xvfb-run -a mono "$exe"; fi
