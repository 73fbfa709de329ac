#!/bin/bash
# Starts SSolver under Mono: window mode with no arguments, batch mode with "sim FILE" or "syn FILE"
# (the report goes to SSolver/bin/Temp/SYN_Out.txt).
here="$(cd "$(dirname "$0")" && pwd)"
reg="$HOME/.mono/registry/CurrentUser/software/lantetro/ssolver"
mkdir -p "$reg"
echo "<values><value name=\"InstallPath\" type=\"string\">$here</value></values>" > "$reg/values.xml"
export MONO_IOMAP=all
export FONTCONFIG_FILE="$here/stubs/fonts.conf"
exec mono "$here/src/bin/Debug/net48/SSolver.exe" "$@"
